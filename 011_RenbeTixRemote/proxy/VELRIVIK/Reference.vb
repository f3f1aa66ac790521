' Data shapes exchanged with a web service, each serialized by XmlSerializer under the XML type
' namespace named on its attribute. Every class is a plain container of public fields with no
' methods, and XmlSerializer writes each public field as a child element named after the field.
' Several classes repeat the Result, Status, CustomerNo and CoGUID fields, so the same values can
' travel with users, bills and posted settings.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace VELRIVIK

    ''' <summary>
    ''' If this namespace differs from the one in the service's messages, XmlSerializer will not
    ''' match the incoming elements, and the fields keep their default values.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.payrollhub.example/")> _
    Public Class cUser

        Public Result As Result

        Public Id As Integer

        Public Status As Status

        ''' <summary>
        ''' Date is a value type, so XmlSerializer always writes it; an unset stamp goes out as the
        ''' minimum date instead of being left out.
        ''' </summary>
        Public Stamp As Date

        Public RenbeTixName As String

        Public IdParent As Integer

        Public UserType As UserType

        Public CustomerNo As Integer

        Public CoGUID As System.Guid

        Public Permissions As UserPermissionType

        Public UserName As String

        Public Password As String

        Public ForceChange As Boolean

        Public Prefix As String

        Public FirstName As String

        Public LastName As String

        Public Organization As String

        Public Telephone As String

        Public Email As String

        Public AccountNum As String

        Public ACHNum As String

        Public TransactionCode As TransactionCode

        Public RateId As Integer
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.payrollhub.example/")> _
    Public Class cPayment

        Public PaymentID As Integer

        Public PaymentDate As Date

        Public CustomerNo As Integer

        Public BankACH As String

        Public AccountNo As String

        ''' <summary>
        ''' TransCode is a plain Integer here, unlike the TransactionCode enum field on cUser.
        ''' </summary>
        Public TransCode As Integer

        Public Amount As Decimal
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.payrollhub.example/")> _
    Public Class cRate

        Public Result As Result

        Public Id As Integer

        Public ItemTitle As String

        Public ItemRate As Decimal

        Public ItemType As ItemType
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.payrollhub.example/")> _
    Public Class cBill

        Public Result As Result

        Public Id As Integer

        Public CoGUID As System.Guid

        Public CoName As String

        Public CustomerNo As Integer

        ''' <summary>
        ''' ItemType is an Integer on bills but an ItemType enum on cRate.
        ''' </summary>
        Public ItemType As Integer

        Public ItemCount As Integer

        Public HasBeenEmailed As Boolean

        Public IdPayment As Integer

        Public ItemRate As Decimal

        Public AccountNum As String

        Public ACHNum As String

        Public TotalBillAmount As Decimal

        Public TransactionCode As Integer

        Public Email As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.payrollhub.example/")> _
    Public Class cEmSet

        Public Result As Result

        Public Id As Integer

        Public CoGUID As System.Guid

        Public CustomerNo As Integer

        Public DatePosted As Date

        Public Availability As Availability

        Public Status As Status

        Public Name As String

        ''' <summary>
        ''' An XmlNode field holds an arbitrary XML fragment, which XmlSerializer writes inline as
        ''' the element's content without mapping it to any type.
        ''' </summary>
        Public XMLDoc As System.Xml.XmlNode
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.payrollhub.example/")> _
    Public Class cPySet

        Public Result As Result

        Public Id As Integer

        Public CoGUID As System.Guid

        Public CoName As String

        Public CustomerNo As Integer

        Public DatePosted As Date

        Public PayDate As Date

        Public Availability As Availability

        Public Status As Status

        Public Title As String

        ''' <summary>
        ''' PyDoc is handled the same way as XMLDoc on cEmSet.
        ''' </summary>
        Public PyDoc As System.Xml.XmlNode
    End Class

End Namespace
