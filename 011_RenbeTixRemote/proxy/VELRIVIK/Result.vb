' Operation outcome codes sent as XML names; an unset Result is zero, which is OK.
Namespace VELRIVIK
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/")> _
Public Enum Result
    OK
    Failed
    BadSignIn
    DuplicateUserName
    DuplicateCustomer
    AddedOK
    ModifiedOK
    NotFound
    DuplicateGUID
    DeletionFail
End Enum
End Namespace
