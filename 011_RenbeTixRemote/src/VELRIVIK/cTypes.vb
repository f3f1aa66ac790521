' Defines user categories and combinable permission bits as enums in the service's XML namespace
' for serialization.
Option Strict On
Option Explicit On 

Imports System.Web.Services
Imports System.Xml.Serialization

Namespace VELRIVIK
#Region " UserType "
    <XmlTypeAttribute(Namespace:="http://www.vendor.example/")> _
    Public Enum UserType As Integer
        Administrator = 0
        RenbeTixSupport = 1
        Customer = 2
        ServiceAdministrator = 3
        Client = 4
    End Enum
#End Region
#Region " UserPermissionType "
    <XmlTypeAttribute(Namespace:="http://www.vendor.example/"), _
    System.Flags()> _
    Public Enum UserPermissionType As Integer
        ''' <summary>
        ''' Each member is a distinct power of two, so several can be OR'ed into one value; for
        ''' example, AddUsers Or DeleteUsers gives &amp;H5.
        ''' </summary>
        AddUsers = &H1
        ModifyUsers = &H2
        DeleteUsers = &H4
        AddCompanies = &H8
        ModifyCompanies = &H10
        DeleteCompanies = &H20
        AssignUsers = &H40
    End Enum

#End Region
End Namespace
