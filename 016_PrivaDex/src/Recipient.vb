' Wraps one payee record, held in an internal clsRc object, behind a set of properties typed with
' ppxEnum, and loads or lists those records from the open company's aRc table. Every entry point
' first checks go_Company.IsOpen and throws CompanyNotOpenException when it is false. A caller
' either lists rows with the shared GetRecipients, or builds an instance with one of three
' constructors: a new record seeded from per-form-type settings, an existing one by Id, or one
' found by SSAN or federal EIN. The caller then sets properties and calls Save. Setters cut
' strings to fixed widths or reformat them before passing them to clsRc, and enum properties
' translate between ppxEnum and cEnum or Form1099Type values.
Option Strict On
Option Explicit On
Imports PrivaDex.RenbeTix.Support
Imports PrivaDex.RenbeTix.Support.cEnum
''' <summary>
''' All state lives in mo_Rc, and each property reads or writes straight through to it, so nothing
''' is persisted until Save calls mo_Rc.Save.
''' </summary>
Public Class Recipient
    ' Ancestor of Employee class as of 6/06/05
    ' Contains attributes common to both employees and recipients
    Dim mo_Rc As clsRc
    ''' <summary>
    ''' Returns a DataSet with one table named "Recipient" holding the Id, tax numbers and name
    ''' parts of active and inactive rows only, in ListPosition order.
    ''' </summary>
    Public Shared Function GetRecipients() As DataSet
        Dim oCmd As OleDb.OleDbCommand
        Dim oDa As OleDb.OleDbDataAdapter
        Dim oDs As DataSet
        If go_Company.IsOpen Then
            oCmd = New OleDb.OleDbCommand
            oCmd.Connection = go_Company.Connection
            ' The enum members concatenate as their numbers, giving "WHERE Status = 1 OR Status =
            ' 2", so rows marked Modified (4), Deleted (5) or Voided (7) are left out.
            oCmd.CommandText = "SELECT Id, FederalEIN, SSAN, LastName, FirstName, MiddleName" & _
                               " FROM aRc" & _
                               " WHERE Status = " & ppxEnum.Status.Active & _
                               " OR Status = " & ppxEnum.Status.Inactive & _
                               " ORDER BY ListPosition"

            oDa = New OleDb.OleDbDataAdapter
            oDa.SelectCommand = oCmd
            oDs = New DataSet
            ' Fill opens the connection itself if it is closed and closes it again afterwards, and
            ' leaves an already open connection open.
            oDa.Fill(oDs, "Recipient")
        Else
            Throw New CompanyNotOpenException
        End If
        Return oDs
    End Function
    ''' <summary>
    ''' Starts a new, unsaved record for the given form type, seeded with a default Id read from the
    ''' company settings and with the company's own state.
    ''' </summary>
    Public Sub New(ByVal FormType As ppxEnum.FormType)
        Dim I As Integer
        Dim oFormType As Form1099Type
        If go_Company.IsOpen Then
            Select Case FormType
                Case ppxEnum.FormType.MISC
                    I = CInt(go_Company.GetSetting("Recipients", "Id Default MISC", "0"))
                    oFormType = Form1099Type.MISC
                Case ppxEnum.FormType.DIV
                    I = CInt(go_Company.GetSetting("Recipients", "Id Default DIV", "0"))
                    oFormType = Form1099Type.DIV
                Case ppxEnum.FormType.INT
                    I = CInt(go_Company.GetSetting("Recipients", "Id Default INT", "0"))
                    oFormType = Form1099Type.INT
                Case ppxEnum.FormType.R
                    I = CInt(go_Company.GetSetting("Recipients", "Id Default R", "0"))
                    oFormType = Form1099Type.R
            End Select

            ' The company's address state is passed in as the new record's starting state; an
            ' absent setting gives "".
            Dim State As String = go_Company.GetSetting("Address", "State", "")
            mo_Rc = New clsRc(oFormType, I, State)

        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    ''' <summary>
    ''' Loads an existing record after first confirming that a row with this Id exists.
    ''' </summary>
    Public Sub New(ByVal Id As Integer)
        If go_Company.IsOpen Then
            Dim oCmd As New OleDb.OleDbCommand
            oCmd.Connection = go_Company.Connection
            oCmd.CommandText = "SELECT Id FROM aRc WHERE Id = " & CStr(Id)
            ' ExecuteScalar returns Nothing when the query yields no row, so a missing Id raises
            ' EmployeeNotFoundException and no clsRc is built.
            If IsNothing(oCmd.ExecuteScalar) Then
                Throw New EmployeeNotFoundException("Id: " & CStr(Id) & " not found")
            Else
                mo_Rc = New clsRc(Id)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    ''' <summary>
    ''' Finds a record by a tax number without knowing which kind of number it is.
    ''' </summary>
    Public Sub New(ByVal SSANorFEIN As String)
        ' Note: Number can be either an SSAN or FEIN
        Dim oCmd As OleDb.OleDbCommand
        Dim I As Integer
        ' The same input is formatted both ways so that it can match either column.
        Dim SSAN As String = cGen.FormatString(SSANorFEIN, ValidateDataType.SSAN, False)
        Dim FEIN As String = cGen.FormatString(SSANorFEIN, ValidateDataType.EIN, False)
        If go_Company.IsOpen Then
            oCmd = New OleDb.OleDbCommand
            oCmd.Connection = go_Company.Connection
            ' OleDb binds ? placeholders by position, not by name, so the SSAN value must be added
            ' first and the FEIN value second.
            oCmd.CommandText = "SELECT Id FROM aRc WHERE SSAN = ? OR FederalEIN = ?"
            ' If(..., "") turns a Nothing result from FormatString into an empty string, so each
            ' parameter always has a value.
            oCmd.Parameters.AddWithValue("@SSAN", If(SSAN, ""))
            oCmd.Parameters.AddWithValue("@FEIN", If(FEIN, ""))
            If IsNothing(oCmd.ExecuteScalar) Then
                Throw New RecipientNotFoundException("Number: " & SSANorFEIN & " not found")
            Else
                ' When several rows match, ExecuteScalar yields the Id from the first row
                ' returned.
                I = CInt(oCmd.ExecuteScalar)
                mo_Rc = New clsRc(I)
            End If
            oCmd = Nothing
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    ''' <summary>
    ''' Requires a last name that is not blank before persisting. A value of only spaces, such as "
    ''' ", trims to length 0 and throws NoLastNameException, and nothing is written.
    ''' </summary>
    Public Sub Save()
        If go_Company.IsOpen Then
            If mo_Rc.Name.Last.Trim.Length = 0 Then Throw New NoLastNameException
            mo_Rc.Save()
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    ''''''''''''''''''''''''''''''
    ' Properties
    ''''''''''''''''''''''''''''''
    ReadOnly Property Id() As Integer
        Get
            Return mo_Rc.Id
        End Get
    End Property
    ''' <summary>
    ''' Maps the stored Form1099Type onto ppxEnum.FormType. A stored value outside the four cases
    ''' falls through to oFormType, which is 0 and not a named member.
    ''' </summary>
    ReadOnly Property FormType() As ppxEnum.FormType
        Get
            Dim oFormType As ppxEnum.FormType
            Select Case mo_Rc.FormType
                Case Form1099Type.MISC
                    Return ppxEnum.FormType.MISC
                Case Form1099Type.DIV
                    Return ppxEnum.FormType.DIV
                Case Form1099Type.INT
                    Return ppxEnum.FormType.INT
                Case Form1099Type.R
                    Return ppxEnum.FormType.R
            End Select
            Return oFormType
        End Get

    End Property
    ''' <summary>
    ''' Only Active and Inactive round-trip. Any other stored status reads back as Active, and any
    ''' other assigned value is stored as Active.
    ''' </summary>
    Property Status() As ppxEnum.Status
        Get
            Select Case mo_Rc.Status
                Case cEnum.Status.Active
                    Return ppxEnum.Status.Active
                Case cEnum.Status.Inactive
                    Return ppxEnum.Status.Inactive
                Case Else
                    Return ppxEnum.Status.Active    ' Just use this for now
            End Select
        End Get
        Set(ByVal Value As ppxEnum.Status)
            Select Case Value
                Case ppxEnum.Status.Active
                    mo_Rc.Status = cEnum.Status.Active
                Case ppxEnum.Status.Inactive
                    mo_Rc.Status = cEnum.Status.Inactive
                Case Else
                    mo_Rc.Status = cEnum.Status.Active    ' Just use this for now
            End Select
        End Set
    End Property
    Property FEIN() As String
        Get
            Return mo_Rc.FederalEIN
        End Get
        Set(ByVal Value As String)
            ' The value is stored already formatted as an EIN, with no length cut, and the getter
            ' returns that formatted form.
            mo_Rc.FederalEIN = cGen.FormatString(Value, ValidateDataType.EIN, False)
        End Set
    End Property
    Property SSAN() As String
        Get
            Return mo_Rc.SSAN
        End Get
        Set(ByVal Value As String)
            ' Works like FEIN but formats the value as an SSAN.
            mo_Rc.SSAN = cGen.FormatString(Value, ValidateDataType.SSAN, False)
        End Set
    End Property
    Property Notes() As String
        Get
            Return mo_Rc.Notes
        End Get
        Set(ByVal Value As String)
            mo_Rc.Notes = Value
        End Set
    End Property
    ''' <summary>
    ''' Each string setter from here on cuts the value to a fixed width before storing it; for
    ''' example, Prefix "Professor" (9 characters) becomes "Profe". The widths are 5 for prefix and
    ''' suffix, 25 for name parts, 30 for streets, country, contract, account and reason, 20 for
    ''' city, spouse and contact, 2 for state, 16 for phones and race, and 50 for email. The value
    ''' must not be Nothing, since reading .Length on it throws NullReferenceException.
    ''' </summary>
    Property Prefix() As String
        Get
            Return mo_Rc.Name.Prefix
        End Get
        Set(ByVal Value As String)
            If Value.Length > 5 Then
                mo_Rc.Name.Prefix = Value.Substring(0, 5)
            Else
                mo_Rc.Name.Prefix = Value
            End If
        End Set
    End Property
    Property FirstName() As String
        Get
            Return mo_Rc.Name.First
        End Get
        Set(ByVal Value As String)
            If Value.Length > 25 Then
                mo_Rc.Name.First = Value.Substring(0, 25)
            Else
                mo_Rc.Name.First = Value
            End If
        End Set
    End Property
    Property MiddleName() As String
        Get
            Return mo_Rc.Name.Middle
        End Get
        Set(ByVal Value As String)
            If Value.Length > 25 Then
                mo_Rc.Name.Middle = Value.Substring(0, 25)
            Else
                mo_Rc.Name.Middle = Value
            End If
        End Set
    End Property
    Property LastName() As String
        Get
            Return mo_Rc.Name.Last
        End Get
        Set(ByVal Value As String)
            If Value.Length > 25 Then
                mo_Rc.Name.Last = Value.Substring(0, 25)
            Else
                mo_Rc.Name.Last = Value
            End If
        End Set
    End Property
    Property Suffix() As String
        Get
            Return mo_Rc.Name.Suffix
        End Get
        Set(ByVal Value As String)
            If Value.Length > 5 Then
                mo_Rc.Name.Suffix = Value.Substring(0, 5)
            Else
                mo_Rc.Name.Suffix = Value
            End If
        End Set
    End Property
    Property Street1() As String
        Get
            Return mo_Rc.Address.Street1
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                mo_Rc.Address.Street1 = Value.Substring(0, 30)
            Else
                mo_Rc.Address.Street1 = Value
            End If
        End Set
    End Property
    Property Street2() As String
        Get
            Return mo_Rc.Address.Street2
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                mo_Rc.Address.Street2 = Value.Substring(0, 30)
            Else
                mo_Rc.Address.Street2 = Value
            End If
        End Set
    End Property
    Property City() As String
        Get
            Return mo_Rc.Address.City
        End Get
        Set(ByVal Value As String)
            If Value.Length > 20 Then
                mo_Rc.Address.City = Value.Substring(0, 20)
            Else
                mo_Rc.Address.City = Value
            End If
        End Set
    End Property
    Property State() As String
        Get
            Return mo_Rc.Address.State
        End Get
        Set(ByVal Value As String)
            ' Only the first two characters are kept, so "Ohio" would be stored as "Oh".
            If Value.Length > 2 Then
                mo_Rc.Address.State = Value.Substring(0, 2)
            Else
                mo_Rc.Address.State = Value
            End If
        End Set
    End Property
    Property PostalCode() As String
        Get
            Return mo_Rc.Address.PostalCode
        End Get
        Set(ByVal Value As String)
            ' Empty input skips FormatString and is stored as "". Otherwise the formatted result
            ' is cut to 10 characters, which a form such as "12345-6789" fits exactly.
            Dim sZipCode As String
            If Value.Length > 0 Then
                sZipCode = cGen.FormatString(Value, ValidateDataType.PostalCode, False)
            Else
                sZipCode = ""
            End If
            If sZipCode.Length > 10 Then
                mo_Rc.Address.PostalCode = sZipCode.Substring(0, 10)
            Else
                mo_Rc.Address.PostalCode = sZipCode
            End If
        End Set
    End Property
    Property Country() As String
        Get
            Return mo_Rc.Address.Country
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                mo_Rc.Address.Country = Value.Substring(0, 30)
            Else
                mo_Rc.Address.Country = Value
            End If
        End Set
    End Property
    Property HomePhone() As String
        Get
            Return mo_Rc.HomePhone
        End Get
        Set(ByVal Value As String)
            If Value.Length > 16 Then
                mo_Rc.HomePhone = Value.Substring(0, 16)
            Else
                mo_Rc.HomePhone = Value
            End If
        End Set
    End Property
    Property SpouseName() As String
        Get
            Return mo_Rc.SpouseName
        End Get
        Set(ByVal Value As String)
            If Value.Length > 20 Then
                mo_Rc.SpouseName = Value.Substring(0, 20)
            Else
                mo_Rc.SpouseName = Value
            End If
        End Set
    End Property
    Property EmergencyPhone() As String
        Get
            Return mo_Rc.EmergencyPhone
        End Get
        Set(ByVal Value As String)
            If Value.Length > 16 Then
                mo_Rc.EmergencyPhone = Value.Substring(0, 16)
            Else
                mo_Rc.EmergencyPhone = Value
            End If
        End Set
    End Property
    Property ContactName() As String
        Get
            Return mo_Rc.ContactName
        End Get
        Set(ByVal Value As String)
            If Value.Length > 20 Then
                mo_Rc.ContactName = Value.Substring(0, 20)
            Else
                mo_Rc.ContactName = Value
            End If
        End Set
    End Property
    Property MobilePhone() As String
        Get
            Return mo_Rc.MobilePhone
        End Get
        Set(ByVal Value As String)
            If Value.Length > 16 Then
                mo_Rc.MobilePhone = Value.Substring(0, 16)
            Else
                mo_Rc.MobilePhone = Value
            End If
        End Set
    End Property
    Property EmailAddress() As String
        Get
            Return mo_Rc.EMailAddress
        End Get
        Set(ByVal Value As String)
            If Value.Length > 50 Then
                mo_Rc.EMailAddress = Value.Substring(0, 50)
            Else
                mo_Rc.EMailAddress = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stored as one letter, "M" or "F". Any other stored text reads back as Unknown, and assigning
    ''' Unknown stores "".
    ''' </summary>
    Property Sex() As ppxEnum.Sex
        Get
            Select Case mo_Rc.Sex
                Case "M" : Return ppxEnum.Sex.Male
                Case "F" : Return ppxEnum.Sex.Female
                Case Else : Return ppxEnum.Sex.Unknown
            End Select
        End Get
        Set(ByVal Value As ppxEnum.Sex)
            Select Case Value
                Case ppxEnum.Sex.Male : mo_Rc.Sex = "M"
                Case ppxEnum.Sex.Female : mo_Rc.Sex = "F"
                Case Else : mo_Rc.Sex = ""
            End Select
        End Set
    End Property
    Property Race() As String
        Get
            Return mo_Rc.Race
        End Get
        Set(ByVal Value As String)
            If Value.Length > 16 Then
                mo_Rc.Race = Value.Substring(0, 16)
            Else
                mo_Rc.Race = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Dates pass through unchanged, with no range check here.
    ''' </summary>
    Property DateOfBirth() As DateTime
        Get
            Return mo_Rc.DateOfBirth
        End Get
        Set(ByVal Value As DateTime)
            mo_Rc.DateOfBirth = Value
        End Set
    End Property
    Property Contract() As String
        Get
            Return mo_Rc.Contract
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                mo_Rc.Contract = Value.Substring(0, 30)
            Else
                mo_Rc.Contract = Value
            End If
        End Set
    End Property
    Property Account() As String
        Get
            Return mo_Rc.Account
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                mo_Rc.Account = Value.Substring(0, 30)
            Else
                mo_Rc.Account = Value
            End If
        End Set
    End Property
    Property DateStarted() As DateTime
        Get
            Return mo_Rc.DateStart
        End Get
        Set(ByVal Value As DateTime)
            mo_Rc.DateStart = Value
        End Set
    End Property
    ''' <summary>
    ''' IsTerminated and DateTerminated are stored separately, and setting one does not change the
    ''' other.
    ''' </summary>
    Property IsTerminated() As Boolean
        Get
            Return mo_Rc.IsTerminated
        End Get
        Set(ByVal value As Boolean)
            mo_Rc.IsTerminated = value
        End Set
    End Property
    Property DateTerminated() As DateTime
        Get
            Return mo_Rc.DateTerminated
        End Get
        Set(ByVal Value As DateTime)
            mo_Rc.DateTerminated = Value
        End Set
    End Property
    Property ReasonForTermnation() As String
        Get
            Return mo_Rc.TerminationReason
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                mo_Rc.TerminationReason = Value.Substring(0, 30)
            Else
                mo_Rc.TerminationReason = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Maps seven cEnum frequencies onto ppxEnum. A stored value outside those seven reads back as
    ''' oFrequency, which is 0 and not a named member.
    ''' </summary>
    Property Frequency() As ppxEnum.Frequency
        Get
            Dim oFrequency As ppxEnum.Frequency
            Select Case mo_Rc.Frequency
                Case cEnum.Frequency.Weekly : Return ppxEnum.Frequency.Weekly
                Case cEnum.Frequency.Biweekly : Return ppxEnum.Frequency.Biweekly
                Case cEnum.Frequency.Semimonthly : Return ppxEnum.Frequency.Semimonthly
                Case cEnum.Frequency.Monthly : Return ppxEnum.Frequency.Monthly
                Case cEnum.Frequency.Quarterly : Return ppxEnum.Frequency.Quarterly
                Case cEnum.Frequency.Semiannually : Return ppxEnum.Frequency.Semiannually
                Case cEnum.Frequency.Annually : Return ppxEnum.Frequency.Annually
            End Select
            Return oFrequency
        End Get
        Set(ByVal Value As ppxEnum.Frequency)
            ' ppxEnum.Frequency.Daily has no case here, so assigning it leaves the stored
            ' frequency unchanged.
            Select Case Value
                Case ppxEnum.Frequency.Weekly : mo_Rc.Frequency = cEnum.Frequency.Weekly
                Case ppxEnum.Frequency.Biweekly : mo_Rc.Frequency = cEnum.Frequency.Biweekly
                Case ppxEnum.Frequency.Semimonthly : mo_Rc.Frequency = cEnum.Frequency.Semimonthly
                Case ppxEnum.Frequency.Monthly : mo_Rc.Frequency = cEnum.Frequency.Monthly
                Case ppxEnum.Frequency.Quarterly : mo_Rc.Frequency = cEnum.Frequency.Quarterly
                Case ppxEnum.Frequency.Semiannually : mo_Rc.Frequency = cEnum.Frequency.Semiannually
                Case ppxEnum.Frequency.Annually : mo_Rc.Frequency = cEnum.Frequency.Annually
            End Select
        End Set
    End Property
End Class
