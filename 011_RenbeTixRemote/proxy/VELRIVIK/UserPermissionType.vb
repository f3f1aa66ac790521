' Permission bits meant to be combined, each a distinct power of two.
Namespace VELRIVIK
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/")> _
<Flags()> _
Public Enum UserPermissionType
    ''' <summary>
    ''' For example, AddUsers Or DeleteUsers is 5.
    ''' </summary>
    AddUsers = 1
    ModifyUsers = 2
    DeleteUsers = 4
    AddCompanies = 8
    ModifyCompanies = 16
    DeleteCompanies = 32
    AssignUsers = 64
End Enum
End Namespace
