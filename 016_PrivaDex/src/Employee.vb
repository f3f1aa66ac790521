' Wraps one clsEm record and exposes its fields as properties, converting between the internal
' cEnum values and the public ppxEnum values and cutting string input to fixed column widths. The
' three constructors and Save check go_Company.IsOpen before touching the database and throw
' CompanyNotOpenException when it is false. The parameterless constructor starts a new record from
' company settings, while the Id and SSAN constructors confirm a matching aEm row with
' ExecuteScalar before loading through clsEm. Incomes, Taxes and Deductions build a new one-table
' DataSet from the record's lists on every read, and the shared GetEmployees queries the open
' connection directly.
Imports PrivaDex.RenbeTix.Support

''' <summary>
''' Every instance property reads or writes through mo_Em; each constructor either assigns it or
''' throws, so a constructed Employee always has one.
''' </summary>
Public Class Employee

    '*****************************************************************
    '  PRIVATE DATA
    '*****************************************************************

    Private mo_Em As clsEm

    '*****************************************************************
    '  CONSTRUCTORS
    '*****************************************************************
#Region "Constructors"

    ''' <summary>
    ''' Builds an unsaved employee from company settings: the Employees "Id Default" entry becomes
    ''' the default-state value, the company's own address state becomes the starting State, and the
    ''' employee number stays empty unless auto increment is switched on.
    ''' </summary>
    Public Sub New()

        Dim li_DefState As Integer
        Dim ls_State As String

        ' Do we have a valid company open ?
        If go_Company.IsOpen Then
            ' CInt on the setting text means a non-numeric stored value raises
            ' InvalidCastException here rather than falling back to 0.
            li_DefState = CInt(go_Company.GetSetting("Employees", "Id Default", "0"))
            ls_State = go_Company.GetSetting("Address", "State", "")
            ' Auto increment employee number
            Dim ls_EmNumber As String = ""
            ' CBool accepts numeric text, so "0" reads as False and any other number as True; the
            ' "0" fallback keeps auto increment off.
            If CBool(go_Company.GetSetting("Employees", "Auto Increment Em Number", "0")) = True Then
                ' The last issued number is only read here; nothing in this constructor writes the
                ' incremented value back to the setting.
                ls_EmNumber = go_Company.GetSetting("Employees", "Last Em Number", "0")
                If IsNumeric(ls_EmNumber) = True Then
                    ' Going through CDbl drops any leading zeros, which is why the padding step
                    ' follows: "000041" becomes 41, then "42".
                    ls_EmNumber = CStr(CDbl(ls_EmNumber) + 1)
                    ' Do we pad with 0 ?
                    If CBool(go_Company.GetSetting("Employees", "Auto Pad Em Number", "0")) = True Then
                        ' Yes we do
                        Dim li_NumberOfDigits As Integer
                        ' The third argument "6" is the fallback passed to GetSetting, in the same
                        ' way the other calls pass theirs.
                        li_NumberOfDigits = CInt(go_Company.GetSetting("Employees", "Digits in Em Number", "6"))
                        ' With 6 digits, "42" becomes "000042"; PadLeft leaves a number that
                        ' already has 6 or more digits unchanged, so this step never truncates.
                        ls_EmNumber = ls_EmNumber.PadLeft(li_NumberOfDigits, "0"c)
                    End If
                End If
            End If
            ' The number goes to clsEm directly, not through the Number setter, so the
            ' 10-character cut in that setter is not applied to it.
            Me.mo_Em = New clsEm(ls_EmNumber, li_DefState, ls_State)
        Else
            ' No, throw exception
            Throw New CompanyNotOpenException()
        End If

    End Sub

    ''' <summary>
    ''' Loads an existing employee by primary key and fails with EmployeeNotFoundException when no
    ''' aEm row has that Id, so clsEm is only asked to load a row that existed at the time of the
    ''' check.
    ''' </summary>
    Public Sub New(ByVal Id As Integer)

        ' Do we have a valid company open ?
        If go_Company.IsOpen Then
            ' Yes, test if id is valid
            Dim loCmd As New System.Data.OleDb.OleDbCommand
            ' The command borrows go_Company.Connection and never opens or closes it itself.
            loCmd.Connection = go_Company.Connection
            ' Look for record in aEm table with specified id
            loCmd.CommandText = "SELECT Id FROM aEm WHERE Id = " & Id.ToString()
            ' Does record exist
            If IsNothing(loCmd.ExecuteScalar()) Then
                ' No, raise exception
                Throw New EmployeeNotFoundException("Id: " + Id.ToString() + " not found")
            End If
            ' Yes, get data
            Me.mo_Em = New clsEm(Id, True)
        Else
            ' No, throw exception
            Throw New CompanyNotOpenException()
        End If

    End Sub

    ''' <summary>
    ''' Loads an employee by SSAN. The input is run through cGen.FormatString first, so the lookup
    ''' compares against the same form the SSAN setter stores. Formatting happens before the IsOpen
    ''' check, so it runs even when no company is open.
    ''' </summary>
    Public Sub New(ByVal SSAN As String)

        ' Format SSAN as it would be found in the database
        Dim ls_SSAN As String = cGen.FormatString(SSAN, cEnum.ValidateDataType.SSAN, False)

        ' Do we have a valid company open ?
        If go_Company.IsOpen Then
            ' Yes, test if SSAN is valid
            Dim loCmd As New System.Data.OleDb.OleDbCommand
            loCmd.Connection = go_Company.Connection
            ' Look for record in aEm table with specified SSAN
            loCmd.CommandText = "SELECT Id FROM aEm WHERE SSAN = ?"
            ' OleDb binds ? placeholders by position, so the "@SSAN" name is only a label. If()
            ' sends an empty string when FormatString returns Nothing, and an empty string matches
            ' only rows whose SSAN is empty.
            loCmd.Parameters.AddWithValue("@SSAN", If(ls_SSAN, ""))
            ' Does record exist
            If IsNothing(loCmd.ExecuteScalar()) Then
                ' No, raise exception
                Throw New EmployeeNotFoundException("SSAN: " + ls_SSAN + " not found")
            End If
            ' Yes, get data
            Dim li_ID As Integer = CInt(loCmd.ExecuteScalar())
            ' li_ID comes from a second ExecuteScalar run of the same query. When several rows
            ' share the SSAN, ExecuteScalar yields the first row the database returns, and the
            ' query has no ORDER BY to fix which one that is.
            Me.mo_Em = New clsEm(li_ID, True)
            ' clean up
            loCmd = Nothing
        Else
            ' No, throw exception
            Throw New CompanyNotOpenException()
        End If

    End Sub

#End Region
    '*****************************************************************
    '*  PUBLIC METHODS
    '*****************************************************************
#Region "Public Properties"

    ''' <summary>
    ''' The only check before writing is a non-blank last name: Trim makes "   " count as empty and
    ''' raise NoLastNameException. All other fields are handed to clsEm.Save as they stand.
    ''' </summary>
    Public Sub Save()

        ' Do we have a valid company open ?
        If go_Company.IsOpen Then
            ' Yes , then validate
            If Me.mo_Em.Name.Last.Trim().Length = 0 Then
                ' No last name, raise exception
                Throw New NoLastNameException()
            End If
            ' Validation OK
            Me.mo_Em.Save()
        Else
            ' No, raise exception
            Throw New CompanyNotOpenException()
        End If

    End Sub

    '------------------------------------------------------------------

    Public ReadOnly Property Id() As Integer
        Get
            Return Me.mo_Em.Id
        End Get
    End Property

    ''' <summary>
    ''' Maps Active and Inactive one-to-one between cEnum.Status and ppxEnum.Status and treats any
    ''' other value as Active in both directions. So a record with another internal status reads as
    ''' Active, and assigning what the getter returned stores Active.
    ''' </summary>
    Public Property Status() As ppxEnum.Status
        Get
            Select Case Me.mo_Em.Status
                Case cEnum.Status.Active
                    Return ppxEnum.Status.Active
                Case cEnum.Status.Inactive
                    Return ppxEnum.Status.Inactive
                ' Reached for any internal status besides the two above; such records are also
                ' left out of GetEmployees, which selects only Active or Inactive.
                Case Else
                    Return ppxEnum.Status.Active
            End Select
        End Get
        Set(ByVal Value As ppxEnum.Status)
            Select Case Value
                Case ppxEnum.Status.Active
                    Me.mo_Em.Status = cEnum.Status.Active
                Case ppxEnum.Status.Inactive
                    Me.mo_Em.Status = cEnum.Status.Inactive
                ' Any ppxEnum value other than Active or Inactive, including one cast from an
                ' out-of-range integer, stores Active.
                Case Else
                    Me.mo_Em.Status = cEnum.Status.Active
            End Select
        End Set
    End Property

    '------------------------------------------------------------------

    Public Property Number() As String
        Get
            Return Me.mo_Em.EmNumber
        End Get
        Set(ByVal Value As String)
            ' Values longer than 10 characters keep their first 10, e.g. "EMP-0000012345" becomes
            ' "EMP-000001". Value must not be Nothing, because reading Length on it throws
            ' NullReferenceException; the same holds for every setter here that checks Length.
            If Value.Length > 10 Then
                ' Trim to size
                Me.mo_Em.EmNumber = Value.Substring(0, 10)
            Else
                Me.mo_Em.EmNumber = Value
            End If
        End Set
    End Property

    '------------------------------------------------------------------

    Public Property SSAN() As String
        Get
            ' Returns the stored form. For values set through this class, that is the output of
            ' cGen.FormatString with the same arguments the SSAN constructor uses for its lookup.
            ' The setter applies no length cut.
            Return Me.mo_Em.SSAN
        End Get
        Set(ByVal Value As String)
            ' Format as required by database
            Me.mo_Em.SSAN = cGen.FormatString(Value, cEnum.ValidateDataType.SSAN, False)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other string properties, Notes has no length cut and no Length call, so Nothing
    ''' passes straight through to clsEm.
    ''' </summary>
    Public Property Notes() As String
        Get
            Return Me.mo_Em.Notes
        End Get
        Set(ByVal Value As String)
            Me.mo_Em.Notes = Value
        End Set
    End Property

    '------------------------------------------------------------------

    Public Property Prefix() As String
        Get
            Return Me.mo_Em.Name.Prefix
        End Get
        Set(ByVal Value As String)
            ' Like every cut string setter here, values longer than the column width keep only
            ' their first characters. The widths are 5 for Prefix and Suffix, 25 for each name
            ' part, and 30 for streets, country, job title, badge and termination reason. They are
            ' 20 for city, spouse and contact names, 2 for state, 10 for number and postal code,
            ' 16 for phones and race, and 50 for email.
            If Value.Length > 5 Then
                ' Trim to size
                Me.mo_Em.Name.Prefix = Value.Substring(0, 5)
            Else
                Me.mo_Em.Name.Prefix = Value
            End If
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return Me.mo_Em.Name.First
        End Get
        Set(ByVal Value As String)
            If Value.Length > 25 Then
                ' Trim to size
                Me.mo_Em.Name.First = Value.Substring(0, 25)
            Else
                Me.mo_Em.Name.First = Value
            End If
        End Set
    End Property

    Public Property MiddleName() As String
        Get
            Return Me.mo_Em.Name.Middle
        End Get
        Set(ByVal Value As String)
            If Value.Length > 25 Then
                ' Trim to size
                Me.mo_Em.Name.Middle = Value.Substring(0, 25)
            Else
                Me.mo_Em.Name.Middle = Value
            End If
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return Me.mo_Em.Name.Last
        End Get
        Set(ByVal Value As String)
            ' Save rejects a blank last name but this setter does not; an empty or whitespace
            ' value is accepted here and only fails at Save.
            If Value.Length > 25 Then
                ' Trim to size
                Me.mo_Em.Name.Last = Value.Substring(0, 25)
            Else
                Me.mo_Em.Name.Last = Value
            End If
        End Set
    End Property

    ' (Jr / Sr / II / III / IV / ...)
    Public Property Suffix() As String
        Get
            Return Me.mo_Em.Name.Suffix
        End Get
        Set(ByVal Value As String)
            If Value.Length > 5 Then
                ' Trim to size
                Me.mo_Em.Name.Suffix = Value.Substring(0, 5)
            Else
                Me.mo_Em.Name.Suffix = Value
            End If
        End Set
    End Property

    '------------------------------------------------------------------

    Public Property Street1() As String
        Get
            Return Me.mo_Em.Address.Street1
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                ' Trim to size
                Me.mo_Em.Address.Street1 = Value.Substring(0, 30)
            Else
                Me.mo_Em.Address.Street1 = Value
            End If
        End Set
    End Property

    Public Property Street2() As String
        Get
            Return Me.mo_Em.Address.Street2
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                ' Trim to size
                Me.mo_Em.Address.Street2 = Value.Substring(0, 30)
            Else
                Me.mo_Em.Address.Street2 = Value
            End If
        End Set
    End Property

    Public Property City() As String
        Get
            Return Me.mo_Em.Address.City
        End Get
        Set(ByVal Value As String)
            If Value.Length > 20 Then
                ' Trim to size
                Me.mo_Em.Address.City = Value.Substring(0, 20)
            Else
                Me.mo_Em.Address.City = Value
            End If
        End Set
    End Property

    Public Property State() As String
        Get
            Return Me.mo_Em.Address.State
        End Get
        Set(ByVal Value As String)
            ' The cut is by characters, not a lookup: "Ohio" becomes "Oh", so callers must pass
            ' the two-letter code themselves.
            If Value.Length > 2 Then
                ' Trim to size
                Me.mo_Em.Address.State = Value.Substring(0, 2)
            Else
                Me.mo_Em.Address.State = Value
            End If
        End Set
    End Property

    Public Property PostalCode() As String
        Get
            Return Me.mo_Em.Address.PostalCode
        End Get
        Set(ByVal Value As String)
            ' Format to database spec
            Dim ls_ZIP As String
            ' Empty input skips formatting and stores ""; anything else is formatted first and
            ' then cut.
            If Value.Length > 0 Then
                ls_ZIP = cGen.FormatString(Value, cEnum.ValidateDataType.PostalCode, False)
            Else
                ls_ZIP = ""
            End If
            ' The 10-character limit is measured on the formatted text, not on the caller's input.
            If ls_ZIP.Length > 10 Then
                ' Trim to size
                Me.mo_Em.Address.PostalCode = ls_ZIP.Substring(0, 10)
            Else
                Me.mo_Em.Address.PostalCode = ls_ZIP
            End If
        End Set
    End Property

    Public Property Country() As String
        Get
            Return Me.mo_Em.Address.Country
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                ' Trim to size
                Me.mo_Em.Address.Country = Value.Substring(0, 30)
            Else
                Me.mo_Em.Address.Country = Value
            End If
        End Set
    End Property
    '------------------------------------------------------------------

    Public Property HomePhone() As String
        Get
            Return Me.mo_Em.HomePhone
        End Get
        Set(ByVal Value As String)
            If Value.Length > 16 Then
                ' Trim to size
                Me.mo_Em.HomePhone = Value.Substring(0, 16)
            Else
                Me.mo_Em.HomePhone = Value
            End If
        End Set
    End Property


    '------------------------------------------------------------------

    Public Property SpouseName() As String
        Get
            Return Me.mo_Em.SpouseName
        End Get
        Set(ByVal Value As String)
            If Value.Length > 20 Then
                ' Trim to size
                Me.mo_Em.SpouseName = Value.Substring(0, 20)
            Else
                Me.mo_Em.SpouseName = Value
            End If
        End Set
    End Property

    Public Property EmergencyPhone() As String
        Get
            Return Me.mo_Em.EmergencyPhone
        End Get
        Set(ByVal Value As String)
            If Value.Length > 16 Then
                ' Trim to size
                Me.mo_Em.EmergencyPhone = Value.Substring(0, 16)
            Else
                Me.mo_Em.EmergencyPhone = Value
            End If
        End Set
    End Property

    Public Property ContactName() As String
        Get
            Return Me.mo_Em.ContactName
        End Get
        Set(ByVal Value As String)
            If Value.Length > 20 Then
                ' Trim to size
                Me.mo_Em.ContactName = Value.Substring(0, 20)
            Else
                Me.mo_Em.ContactName = Value
            End If
        End Set
    End Property

    Public Property MobilePhone() As String
        Get
            Return Me.mo_Em.MobilePhone
        End Get
        Set(ByVal Value As String)
            If Value.Length > 16 Then
                ' Trim to size
                Me.mo_Em.MobilePhone = Value.Substring(0, 16)
            Else
                Me.mo_Em.MobilePhone = Value
            End If
        End Set
    End Property

    '------------------------------------------------------------------

    Public Property EmailAddress() As String
        Get
            Return Me.mo_Em.EMailAddress
        End Get
        Set(ByVal Value As String)
            If Value.Length > 50 Then
                ' Trim to size
                Me.mo_Em.EMailAddress = Value.Substring(0, 50)
            Else
                Me.mo_Em.EMailAddress = Value
            End If
        End Set
    End Property

    '-------------------------------------------------------------------

    Public Property Sex() As ppxEnum.Sex
        Get
            ' The record stores a one-letter code and the match is exact. "M" and "F" map to Male
            ' and Female, while lowercase, empty or any other text reads as Unknown.
            Select Case Me.mo_Em.Sex
                Case "M"
                    Return ppxEnum.Sex.Male
                Case "F"
                    Return ppxEnum.Sex.Female
                Case Else
                    Return ppxEnum.Sex.Unknown
            End Select
        End Get
        Set(ByVal Value As ppxEnum.Sex)
            Select Case Value
                Case ppxEnum.Sex.Male
                    Me.mo_Em.Sex = "M"
                Case ppxEnum.Sex.Female
                    Me.mo_Em.Sex = "F"
                ' Unknown and any unlisted value store an empty string, which the getter reads
                ' back as Unknown, so the round trip is stable.
                Case Else
                    Me.mo_Em.Sex = ""
            End Select
        End Set
    End Property

    '------------------------------------------------------------------

    Public Property Race() As String
        Get
            Return Me.mo_Em.Race
        End Get
        Set(ByVal Value As String)
            If Value.Length > 16 Then
                ' Trim to size
                Me.mo_Em.Race = Value.Substring(0, 16)
            Else
                Me.mo_Em.Race = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This and the other date properties pass values through without range or order checks; for
    ''' example, a DateTerminated earlier than DateHired is accepted.
    ''' </summary>
    Public Property DateOfBirth() As DateTime
        Get
            Return Me.mo_Em.DateOfBirth
        End Get
        Set(ByVal Value As DateTime)
            Me.mo_Em.DateOfBirth = Value
        End Set
    End Property

    '------------------------------------------------------------------

    Public Property JobTitle() As String
        Get
            Return Me.mo_Em.JobTitle
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                ' Trim to size
                Me.mo_Em.JobTitle = Value.Substring(0, 30)
            Else
                Me.mo_Em.JobTitle = Value
            End If
        End Set
    End Property

    Public Property Badge() As String
        Get
            Return Me.mo_Em.Badge
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                ' Trim to size
                Me.mo_Em.Badge = Value.Substring(0, 30)
            Else
                Me.mo_Em.Badge = Value
            End If
        End Set
    End Property

    Public Property DateHired() As DateTime
        Get
            Return Me.mo_Em.DateHired
        End Get
        Set(ByVal Value As DateTime)
            Me.mo_Em.DateHired = Value
        End Set
    End Property

    Public Property DateRehired() As DateTime
        Get
            Return Me.mo_Em.DateRehired
        End Get
        Set(ByVal Value As DateTime)
            Me.mo_Em.DateRehired = Value
        End Set
    End Property

    Public Property DateOfLastEvaluation() As DateTime
        Get
            Return Me.mo_Em.DateEval
        End Get
        Set(ByVal Value As DateTime)
            Me.mo_Em.DateEval = Value
        End Set
    End Property

    Public Property DateOfLastRaise() As DateTime
        Get
            Return Me.mo_Em.DateRaise
        End Get
        Set(ByVal Value As DateTime)
            Me.mo_Em.DateRaise = Value
        End Set
    End Property

    ''' <summary>
    ''' IsTerminated and DateTerminated are stored separately; setting one here does not change the
    ''' other.
    ''' </summary>
    Public Property IsTerminated() As Boolean
        Get
            Return Me.mo_Em.IsTerminated
        End Get
        Set(ByVal Value As Boolean)
            Me.mo_Em.IsTerminated = Value
        End Set
    End Property

    Public Property DateTerminated() As DateTime
        Get
            Return Me.mo_Em.DateTerminated
        End Get
        Set(ByVal Value As DateTime)
            Me.mo_Em.DateTerminated = Value
        End Set
    End Property

    Public Property ReasonForTermnation() As String
        Get
            Return Me.mo_Em.TerminationReason
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                Me.mo_Em.TerminationReason = Value.Substring(0, 30)
            Else
                Me.mo_Em.TerminationReason = Value
            End If
        End Set
    End Property

    Public Property Frequency() As ppxEnum.Frequency
        Get
            ' The getter has no Case Else. An internal frequency outside these seven makes the
            ' property end without a Return, so it yields ppxEnum.Frequency's zero value.
            Select Case Me.mo_Em.Frequency
                Case cEnum.Frequency.Weekly
                    Return ppxEnum.Frequency.Weekly
                Case cEnum.Frequency.Biweekly
                    Return ppxEnum.Frequency.Biweekly
                Case cEnum.Frequency.Semimonthly
                    Return ppxEnum.Frequency.Semimonthly
                Case cEnum.Frequency.Monthly
                    Return ppxEnum.Frequency.Monthly
                Case cEnum.Frequency.Quarterly
                    Return ppxEnum.Frequency.Quarterly
                Case cEnum.Frequency.Semiannually
                    Return ppxEnum.Frequency.Semiannually
                Case cEnum.Frequency.Annually
                    Return ppxEnum.Frequency.Annually
            End Select
        End Get
        Set(ByVal Value As ppxEnum.Frequency)
            ' An unlisted value matches no Case and leaves the stored frequency unchanged, unlike
            ' Status, which falls back to Active.
            Select Case Value
                Case ppxEnum.Frequency.Weekly
                    Me.mo_Em.Frequency = cEnum.Frequency.Weekly
                Case ppxEnum.Frequency.Biweekly
                    Me.mo_Em.Frequency = cEnum.Frequency.Biweekly
                Case ppxEnum.Frequency.Semimonthly
                    Me.mo_Em.Frequency = cEnum.Frequency.Semimonthly
                Case ppxEnum.Frequency.Monthly
                    Me.mo_Em.Frequency = cEnum.Frequency.Monthly
                Case ppxEnum.Frequency.Quarterly
                    Me.mo_Em.Frequency = cEnum.Frequency.Quarterly
                Case ppxEnum.Frequency.Semiannually
                    Me.mo_Em.Frequency = cEnum.Frequency.Semiannually
                Case ppxEnum.Frequency.Annually
                    Me.mo_Em.Frequency = cEnum.Frequency.Annually
            End Select
        End Set
    End Property

    Public Property DefaultDepartment() As String
        Get
            ' The record keeps only the department id; the title is looked up through clsCoJob on
            ' each read.
            Return clsCoJob.GetTitle(Me.mo_Em.IdDp, cEnum.JobType.Department)
        End Get
        Set(ByVal Value As String)
            Dim li_Id As Integer = clsCoJob.GetIdFromTitle(Value, cEnum.JobType.Department)
            ' Comparing an Integer with Nothing compares it with 0. So when GetIdFromTitle returns
            ' 0, the current id is kept and the assignment is skipped without any error. The three
            ' job properties below follow the same rule with IdJ1, IdJ2 and IdJ3.
            If li_Id <> Nothing Then
                Me.mo_Em.IdDp = li_Id
            End If
        End Set
    End Property

    Public Property DefaultJobCode() As String
        Get
            Return clsCoJob.GetTitle(Me.mo_Em.IdJ1, cEnum.JobType.JobCode)
        End Get
        Set(ByVal Value As String)
            Dim li_Id As Integer = clsCoJob.GetIdFromTitle(Value, cEnum.JobType.JobCode)
            If li_Id <> Nothing Then
                Me.mo_Em.IdJ1 = li_Id
            End If
        End Set
    End Property


    Public Property DefaultJobClass() As String
        Get
            Return clsCoJob.GetTitle(Me.mo_Em.IdJ2, cEnum.JobType.JobClass)
        End Get
        Set(ByVal Value As String)
            Dim li_Id As Integer = clsCoJob.GetIdFromTitle(Value, cEnum.JobType.JobClass)
            If li_Id <> Nothing Then
                Me.mo_Em.IdJ2 = li_Id
            End If
        End Set
    End Property

    Public Property DefaultJobCategory() As String
        Get
            Return clsCoJob.GetTitle(Me.mo_Em.IdJ3, cEnum.JobType.JobCategory)
        End Get
        Set(ByVal Value As String)
            Dim li_Id As Integer = clsCoJob.GetIdFromTitle(Value, cEnum.JobType.JobCategory)
            If li_Id <> Nothing Then
                Me.mo_Em.IdJ3 = li_Id
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds a new DataSet with one "Income" table on every read, one row per entry in IncAL;
    ''' edits to the returned rows are not written back to the record.
    ''' </summary>
    Public ReadOnly Property Incomes() As DataSet
        Get
            ' Create Income table
            Dim lo_IncomeTable As New DataTable("Income")

            ' Add columns
            lo_IncomeTable.Columns.Add(New DataColumn("Id", Type.GetType("System.Int32")))
            lo_IncomeTable.Columns.Add(New DataColumn("Title", Type.GetType("System.String")))
            lo_IncomeTable.Columns.Add(New DataColumn("Calculation", Type.GetType("System.Int32")))
            lo_IncomeTable.Columns.Add(New DataColumn("Rate", Type.GetType("System.Decimal")))

            ' Create DataSet to hold table
            Dim lo_IncomeDataSet As New DataSet
            ' Add table to dataset
            lo_IncomeDataSet.Tables.Add(lo_IncomeTable)

            Dim lo_Inc As clsEmInc
            Dim lo_Row As DataRow
            ' For each income for employee
            For Each lo_Inc In Me.mo_Em.IncAL()

                ' Create row based on table's structure
                lo_Row = lo_IncomeTable.NewRow()

                ' Put data into row based on column name
                lo_Row.Item("Id") = lo_Inc.IdCoInc
                lo_Row.Item("Title") = lo_Inc.Title
                lo_Row.Item("Calculation") = lo_Inc.Calculation
                ' Rate holds the entry's Rate for the five rate-based calculations and its Basis
                ' for every other one, so the same column carries a rate or an amount depending on
                ' Calculation. For example, an Hourly income shows its Rate and a type outside
                ' this list shows its Basis.
                Select Case lo_Inc.Calculation
                    Case cEnum.IncCalculation.Hourly, _
                         cEnum.IncCalculation.Piece, _
                         cEnum.IncCalculation.PercentOfSales, _
                         cEnum.IncCalculation.HourlyNoCount, _
                         cEnum.IncCalculation.HoursAndAmount
                        lo_Row.Item("Rate") = lo_Inc.Rate
                    Case Else
                        lo_Row.Item("Rate") = lo_Inc.Basis
                End Select

                ' Add row to table
                lo_IncomeTable.Rows.Add(lo_Row)

            Next lo_Inc

            Return lo_IncomeDataSet

        End Get
    End Property

    ''' <summary>
    ''' Taxes and Deductions walk the same DedAL list and split it on TaxDed. Only entries marked
    ''' Tax land here, and an entry marked neither Tax nor Deduction appears in neither DataSet.
    ''' </summary>
    Public ReadOnly Property Taxes() As DataSet
        Get
            ' Create Taxes table
            Dim lo_TaxTable As New DataTable("Tax")

            ' Add columns
            lo_TaxTable.Columns.Add(New DataColumn("Id", Type.GetType("System.Int32")))
            lo_TaxTable.Columns.Add(New DataColumn("Title", Type.GetType("System.String")))
            lo_TaxTable.Columns.Add(New DataColumn("Calculation", Type.GetType("System.Int32")))
            lo_TaxTable.Columns.Add(New DataColumn("Rate", Type.GetType("System.Decimal")))

            ' Create Dataset to hold table
            Dim lo_TaxDataSet As New DataSet
            ' Add table to dataset
            lo_TaxDataSet.Tables.Add(lo_TaxTable)

            Dim lo_Ded As clsEmDed
            Dim lo_Row As DataRow
            ' For each deduction for employee
            For Each lo_Ded In Me.mo_Em.DedAL()
                If lo_Ded.TaxDed = cEnum.TaxDed.Tax Then

                    ' Create row based on table's structure
                    lo_Row = lo_TaxTable.NewRow()

                    ' Put data into row based on column name
                    lo_Row.Item("Id") = lo_Ded.IdCoDed
                    lo_Row.Item("Title") = lo_Ded.Title()
                    lo_Row.Item("Calculation") = lo_Ded.Calculation()
                    ' The seven rate-style calculations report Rate, and Annual, Fixed and
                    ' Variable report Basis. Any other calculation reports 0, so a 0 here does not
                    ' mean the stored amount is 0.
                    Select Case lo_Ded.Calculation
                        Case cEnum.DedCalculation.Hourly, _
                             cEnum.DedCalculation.IN_County, _
                             cEnum.DedCalculation.OH_School, _
                             cEnum.DedCalculation.Percent, _
                             cEnum.DedCalculation.Piece, _
                             cEnum.DedCalculation.PercentAfterTax, _
                             cEnum.DedCalculation.PercentDeduction
                            lo_Row.Item("Rate") = lo_Ded.Rate
                        Case cEnum.DedCalculation.Annual, _
                             cEnum.DedCalculation.Fixed, _
                             cEnum.DedCalculation.Variable
                            lo_Row.Item("Rate") = lo_Ded.Basis
                        Case Else
                            lo_Row.Item("Rate") = 0
                    End Select

                    ' Add row to table
                    lo_TaxTable.Rows.Add(lo_Row)

                End If
            Next lo_Ded

            Return lo_TaxDataSet

        End Get
    End Property

    ''' <summary>
    ''' Uses the same columns and Rate rules as Taxes but keeps only entries whose TaxDed is
    ''' Deduction, in a table named "Deduction".
    ''' </summary>
    Public ReadOnly Property Deductions() As DataSet
        Get
            ' Create Deductions table
            Dim lo_DedTable As New DataTable("Deduction")

            ' Add columns
            lo_DedTable.Columns.Add(New DataColumn("Id", Type.GetType("System.Int32")))
            lo_DedTable.Columns.Add(New DataColumn("Title", Type.GetType("System.String")))
            lo_DedTable.Columns.Add(New DataColumn("Calculation", Type.GetType("System.Int32")))
            lo_DedTable.Columns.Add(New DataColumn("Rate", Type.GetType("System.Decimal")))

            ' Create Dataset to hold table
            Dim lo_DedDataSet As New DataSet
            ' Add table to dataset
            lo_DedDataSet.Tables.Add(lo_DedTable)

            Dim lo_Ded As clsEmDed
            Dim lo_Row As DataRow
            ' For each deduction for employee
            For Each lo_Ded In Me.mo_Em.DedAL()
                If lo_Ded.TaxDed = cEnum.TaxDed.Deduction Then

                    ' Create row based on table's structure
                    lo_Row = lo_DedTable.NewRow()

                    ' Put data into row based on column name
                    lo_Row.Item("Id") = lo_Ded.IdCoDed
                    lo_Row.Item("Title") = lo_Ded.Title()
                    lo_Row.Item("Calculation") = lo_Ded.Calculation()
                    ' This Select must stay in step with the one in Taxes; the two lists of
                    ' calculations match case for case.
                    Select Case lo_Ded.Calculation
                        Case cEnum.DedCalculation.Hourly, _
                             cEnum.DedCalculation.IN_County, _
                             cEnum.DedCalculation.OH_School, _
                             cEnum.DedCalculation.Percent, _
                             cEnum.DedCalculation.Piece, _
                             cEnum.DedCalculation.PercentAfterTax, _
                             cEnum.DedCalculation.PercentDeduction
                            lo_Row.Item("Rate") = lo_Ded.Rate
                        Case cEnum.DedCalculation.Annual, _
                             cEnum.DedCalculation.Fixed, _
                             cEnum.DedCalculation.Variable
                            lo_Row.Item("Rate") = lo_Ded.Basis
                        Case Else
                            lo_Row.Item("Rate") = 0
                    End Select

                    ' Add row to table
                    lo_DedTable.Rows.Add(lo_Row)

                End If
            Next lo_Ded

            Return lo_DedDataSet

        End Get
    End Property

    '*****************************************************************
    '*  PUBLIC METHODS
    '*****************************************************************

#End Region

    ''' <summary>
    ''' Returns all Active and Inactive employees in ListPosition order, as a table named "Employee"
    ''' with Id, SSAN and name columns; rows with any other Status value are left out. Being Shared,
    ''' it needs no Employee instance, only an open company.
    ''' </summary>
    Public Shared Function GetEmployees() As DataSet

        ' Do we have a valid company open ?
        If go_Company.IsOpen Then
            ' yes, get all employees, active/inactive
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            ' The status numbers are written into the SQL text from the cEnum values, so the
            ' filter follows that enum if its values change.
            lo_Cmd.CommandText = "SELECT Id, SSAN, LastName, FirstName, MiddleName " & _
                                 "FROM aEm WHERE Status = " & CInt(cEnum.Status.Active).ToString() & _
                                 " OR Status = " & CInt(cEnum.Status.Inactive).ToString() & _
                                 " ORDER BY ListPosition"
            Dim lo_Da As New System.Data.OleDb.OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd
            Dim lo_Ds As New System.Data.DataSet
            ' Fill opens the connection if it is closed and returns it to that state afterwards,
            ' and the filled DataSet stays usable without the connection.
            lo_Da.Fill(lo_Ds, "Employee")
            Return lo_Ds
        Else
            ' No, throw exception
            Throw New CompanyNotOpenException()
        End If

    End Function

End Class
