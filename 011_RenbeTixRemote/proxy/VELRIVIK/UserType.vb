' Kinds of user, sent as XML names; an unset UserType is Supervisor, value zero.
Namespace VELRIVIK
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/")> _
Public Enum UserType
    Supervisor
    Administrator
    RenbeTixSupport
    Customer
    Client
End Enum
End Namespace
