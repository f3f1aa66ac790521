' Lock states an item can have, carried in XML by member name.
Namespace VELRIVIK
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/")> _
Public Enum Availability
    Unknown
    Unlocked
    LockedByProcessor
    LockedByClient
End Enum
End Namespace
