' Kinds of item, exchanged as XML names; an unset ItemType is PayrollRecord, value zero.
Namespace VELRIVIK
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/")> _
Public Enum ItemType
    PayrollRecord
    Check
    Report
End Enum
End Namespace
