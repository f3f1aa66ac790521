' Declares the outcome, account status and logged-action codes, and a cUser record that carries a
' user's fields, a Result code among them, through XML serialization in the service namespace. All
' its members are public fields, so the serializer reads and writes each one directly.
Option Strict On
Option Explicit On 

Imports System.Web.Services
Imports System.Xml.Serialization

Namespace VELRIVIK
    <XmlTypeAttribute(Namespace:="http://www.vendor.example/")> _
    Public Enum Result As Integer
        ''' <summary>
        ''' Explicit values keep each code's integer fixed regardless of member order.
        ''' </summary>
        OK = 0
        Failed = 1
        BadSignIn = 2
        DuplicateUserName = 3
        DuplicateCustomer = 4
        AddedOK = 5
        ModifiedOK = 6
        NotFound = 7
        DuplicateGUID = 8
    End Enum

    <XmlTypeAttribute(Namespace:="http://www.vendor.example/")> _
    Public Enum Status As Integer
        Active = 0
        Suspended = 1
        Registered = 2
        Unregistered = 3
    End Enum

    <XmlTypeAttribute(Namespace:="http://www.vendor.example/")> _
    Public Enum LogAction As Integer
        SignIn = 0
        AddUser = 1
        ModifyUser = 2
        DeleteUser = 3
        ResetPassword = 4
        ChangePassword = 5
        SuspendUser = 6
        ActivateUser = 7
        AddCompany = 8
        ModifyCompany = 9
        DeleteCompany = 10
        AddEmployee = 11
    End Enum
    ' All the User Table information
    <XmlTypeAttribute(Namespace:="http://www.vendor.example/")> _
    Public Class cUser
        ''' <summary>
        ''' Holds a Result code that travels with the record's data.
        ''' </summary>
        Public Result As Result
        Public Id As Integer
        Public Status As Status
        Public Stamp As Date
        Public RenbeTixName As String
        Public IdParent As Integer
        Public UserType As UserType
        Public CustomerNo As Integer
        Public CoGUID As System.Guid
        ''' <summary>
        ''' Holds UserPermissionType bits OR'ed together; ModifyUsers plus AssignUsers stores
        ''' &amp;H42, that is 66.
        ''' </summary>
        Public Permissions As UserPermissionType
        Public UserName As String
        Public Password As String
        Public Prefix As String
        Public FirstName As String
        Public MiddleName As String
        Public LastName As String
        Public Suffix As String
        Public Organization As String
        Public Telephone As String
        Public Email As String

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create instances while reading
        ''' XML.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

End Namespace
