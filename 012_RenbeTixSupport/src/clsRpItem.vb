' Models one item placed at a line and column of a report layout, stored as a row of table aRpItem
' through an OleDb connection. An object comes from one of three constructors: a blank one, one
' built in memory from a report identifier, family and item id, or one loaded by Id. The loading
' constructor can also build a short display abbreviation by looking the item up in the table its
' family points to. Save then writes the row or deletes it, depending only on Status. The loading
' constructor sets Status to Active and the other two set IsNew, so callers must set Status to
' Active before Save if the row is to be kept. Strict typing is off so that the Object values from
' readers and ExecuteScalar convert implicitly to the Integer, enum and String fields.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Public Class clsRpItem
#Region "Class Level Declarations"
    ''' <summary>
    ''' Database key of the aRpItem row; Save treats 0 as a row that has not been inserted yet.
    ''' </summary>
    Private mi_Id As Integer
    Private me_RpIdentifier As cEnumR.RpIdentifier
    ''' <summary>
    ''' Chooses which lookup table and which label format the loading constructor uses to build
    ''' Abbreviation.
    ''' </summary>
    Private me_Family As cEnumB.RpItemFamily
    ''' <summary>
    ''' Meaning depends on the family: a row Id in a lookup table, a FieldNumber for the custom
    ''' families, or an enum value for the predefined, label and management families.
    ''' </summary>
    Private mi_IdItem As Integer
    ''' <summary>
    ''' LinNumber and ColNumber are the item's grid position and are the only layout values Save
    ''' writes back, along with identifier, family and IdItem.
    ''' </summary>
    Private mi_LinNumber As Integer
    Private mi_ColNumber As Integer
    ''' <summary>
    ''' Title, Abbreviation and Index live only in memory; Save does not write them, and none of the
    ''' constructors reads Title from the database.
    ''' </summary>
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mi_Index As Integer
    ''' <summary>
    ''' Save inserts or updates when this is Active and deletes the row for any other value.
    ''' </summary>
    Private me_Status As cEnum.Status
#End Region
#Region "Constructors"
    ''' <summary>
    ''' Builds an empty, unsaved item with every value zeroed, both strings empty and Status IsNew.
    ''' </summary>
    Public Sub New()
        Me.mi_Id = 0
        Me.me_RpIdentifier = CType(0, cEnumR.RpIdentifier)
        Me.me_Family = cEnumB.RpItemFamily.None
        Me.mi_IdItem = 0
        Me.mi_LinNumber = 0
        Me.mi_ColNumber = 0
        Me.ms_Title = ""
        Me.ms_Abbreviation = ""
        Me.mi_Index = 0
        Me.me_Status = cEnum.Status.IsNew
    End Sub
    ''' <summary>
    ''' Builds an unsaved item for a given family and item id. Only the Label family gets an
    ''' Abbreviation here; for every other family Abbreviation and Title are left as Nothing rather
    ''' than empty strings.
    ''' </summary>
    Public Sub New(ByVal ae_rpIdentifier As cEnumR.RpIdentifier, ByVal ae_Family As cEnumB.RpItemFamily, ByVal ai_IdItem As Integer)
        Me.mi_Id = 0
        Me.me_RpIdentifier = ae_rpIdentifier
        Me.me_Family = ae_Family
        Me.mi_IdItem = ai_IdItem
        Me.mi_LinNumber = 0
        Me.mi_ColNumber = 0
        Select Case ae_Family
            Case cEnumB.RpItemFamily.Label
                ms_Abbreviation = cGenB.LabelItemAsString(ai_IdItem)
        End Select
        Me.mi_Index = 0
        Me.me_Status = cEnum.Status.IsNew
    End Sub
    ''' <summary>
    ''' Loads the aRpItem row with the given Id. The row must exist, because the result of Read is
    ''' not checked and reading its columns with no current row throws. When ab_WithText is True,
    ''' the constructor reuses the same command to fetch the display abbreviation.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDb.OleDbConnection, ByVal ai_Id As Integer, Optional ByVal ab_WithText As Boolean = False)
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Rdr As OleDb.OleDbDataReader
        With lo_Cmd
            .Connection = ao_CNN
            ' The Id is concatenated directly into the SQL text as an integer.
            .CommandText = "SELECT * FROM aRpItem WHERE Id = " & ai_Id
            lo_Rdr = .ExecuteReader
            lo_Rdr.Read()
            Me.mi_Id = lo_Rdr.Item("Id")
            Me.me_RpIdentifier = lo_Rdr.Item("RpIdentifier")
            Me.me_Family = lo_Rdr.Item("Family")
            Me.mi_IdItem = lo_Rdr.Item("IdItem")
            Me.mi_LinNumber = lo_Rdr.Item("LinNumber")
            Me.mi_ColNumber = lo_Rdr.Item("ColNumber")
            ' The reader must be closed here because the command and connection are reused below
            ' for further queries, and an OleDb connection allows only one open reader at a time.
            lo_Rdr.Close()
            Me.ms_Title = ""
            ' Both strings start empty, so any branch below that matches no case leaves an empty
            ' abbreviation.
            Me.ms_Abbreviation = ""
            ' Items with IdItem 0 get text only when they belong to one of the custom families,
            ' because for those families IdItem is a field number that may be 0. All other zero-id
            ' items keep an empty abbreviation.
            If Me.mi_IdItem > 0 Or Me.me_Family = cEnumB.RpItemFamily.CustomEm Or Me.me_Family = cEnumB.RpItemFamily.WSCustomEm _
              Or Me.me_Family = cEnumB.RpItemFamily.WSCustomEmRate Or Me.me_Family = cEnumB.RpItemFamily.CustomRc Or Me.me_Family = cEnumB.RpItemFamily.WSCustomRc _
              Or Me.me_Family = cEnumB.RpItemFamily.WSCustomRcRate Then
                If ab_WithText = True Then
                    Dim ls_Sql As String
                    Select Case Me.me_Family
                        Case cEnumB.RpItemFamily.Income
                            .CommandText = "SELECT Abbreviation FROM aCoInc WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar
                        Case cEnumB.RpItemFamily.Compensation
                            .CommandText = "SELECT Abbreviation FROM aCoCmp WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar
                        Case cEnumB.RpItemFamily.IncomeHours
                            .CommandText = "SELECT Abbreviation, Calculation FROM aCoInc WHERE Id = " & Me.mi_IdItem
                            lo_Rdr = .ExecuteReader
                            If lo_Rdr.HasRows = True Then
                                lo_Rdr.Read()
                                Select Case CInt(lo_Rdr.Item("Calculation"))
                                    Case cEnumB.IncomeCalculation.HoursTimesRate, cEnumB.IncomeCalculation.HoursTimesFactor, cEnumB.IncomeCalculation.HoursTimesTimes
                                        ls_Sql = lo_Rdr.Item("Abbreviation")
                                        ' Keeps at most the first three characters so the prefix
                                        ' stays short; for example "Overtime" with an hours
                                        ' calculation becomes "Hrs: Ove". A calculation value not
                                        ' listed leaves the abbreviation empty.
                                        If ls_Sql.Length > 3 Then ls_Sql = ls_Sql.Substring(0, 3)
                                        Me.ms_Abbreviation = "Hrs: " & ls_Sql
                                    Case cEnumB.IncomeCalculation.PiecesTimesRate
                                        ls_Sql = lo_Rdr.Item("Abbreviation")
                                        If ls_Sql.Length > 3 Then ls_Sql = ls_Sql.Substring(0, 3)
                                        Me.ms_Abbreviation = "Pcs: " & ls_Sql
                                    Case cEnumB.IncomeCalculation.SalesTimesRate
                                        ls_Sql = lo_Rdr.Item("Abbreviation")
                                        If ls_Sql.Length > 3 Then ls_Sql = ls_Sql.Substring(0, 3)
                                        Me.ms_Abbreviation = "Sls: " & ls_Sql
                                End Select
                            Else
                                Me.ms_Abbreviation = ""
                            End If
                            lo_Rdr.Close()
                        Case cEnumB.RpItemFamily.CompensationHours
                            If Me.mi_IdItem = 0 Then
                                Me.ms_Abbreviation = ""
                            Else
                                .CommandText = "SELECT Abbreviation, Calculation FROM aCoCmp WHERE Id = " & Me.mi_IdItem
                                lo_Rdr = .ExecuteReader
                                If lo_Rdr.HasRows = True Then
                                    lo_Rdr.Read()
                                    Select Case CInt(lo_Rdr.Item("Calculation"))
                                        Case cEnumB.CompensationCalculation.HoursTimesRate
                                            ' Left trims to three characters the same way the
                                            ' Substring branches do, and returns shorter values
                                            ' whole.
                                            Me.ms_Abbreviation = "Hrs: " & Left(CStr(lo_Rdr.Item("Abbreviation")), 3)
                                        Case cEnumB.CompensationCalculation.PiecesTimesRate
                                            Me.ms_Abbreviation = "Pcs: " & Left(CStr(lo_Rdr.Item("Abbreviation")), 3)
                                        Case cEnumB.CompensationCalculation.SalesTimesRate
                                            Me.ms_Abbreviation = "Sls: " & Left(CStr(lo_Rdr.Item("Abbreviation")), 3)
                                    End Select
                                Else
                                    Me.ms_Abbreviation = ""
                                End If
                                lo_Rdr.Close()
                            End If
                        ' These families build a two-line header, with the abbreviation on the
                        ' first line and the measure on the second, for example "Reg" then
                        ' "Hours". Income calculations not listed below fall through to "Amount".
                        Case cEnumB.RpItemFamily.WSIncome, cEnumB.RpItemFamily.BatchIncomeAmount, cEnumB.RpItemFamily.BatchIncomeHours _
                          , cEnumB.RpItemFamily.BatchIncomePieces, cEnumB.RpItemFamily.BatchIncomeSales
                            .CommandText = "SELECT Abbreviation, Calculation FROM aCoInc WHERE Id = " & Me.mi_IdItem
                            lo_Rdr = .ExecuteReader
                            If lo_Rdr.HasRows = True Then
                                lo_Rdr.Read()
                                Select Case CInt(lo_Rdr.Item("Calculation"))
                                    Case cEnumB.IncomeCalculation.HoursTimesRate, cEnumB.IncomeCalculation.HoursTimesFactor, cEnumB.IncomeCalculation.HoursTimesTimes
                                        Me.ms_Abbreviation = lo_Rdr.Item("Abbreviation") & ControlChars.NewLine & "Hours"
                                    Case cEnumB.IncomeCalculation.PiecesTimesRate
                                        Me.ms_Abbreviation = lo_Rdr.Item("Abbreviation") & ControlChars.NewLine & "Pieces"
                                    Case cEnumB.IncomeCalculation.SalesTimesRate
                                        Me.ms_Abbreviation = lo_Rdr.Item("Abbreviation") & ControlChars.NewLine & "Sales"
                                    Case Else
                                        Me.ms_Abbreviation = lo_Rdr.Item("Abbreviation") & ControlChars.NewLine & "Amount"
                                End Select
                            Else
                                Me.ms_Abbreviation = ""
                            End If
                            lo_Rdr.Close()
                        Case cEnumB.RpItemFamily.WSCompensation, cEnumB.RpItemFamily.BatchCompensationAmount, cEnumB.RpItemFamily.BatchCompensationHours
                            .CommandText = "SELECT Abbreviation, Calculation FROM aCoCmp WHERE Id = " & Me.mi_IdItem
                            lo_Rdr = .ExecuteReader
                            If lo_Rdr.HasRows = True Then
                                lo_Rdr.Read()
                                Select Case CInt(lo_Rdr.Item("Calculation"))
                                    Case cEnumB.CompensationCalculation.HoursTimesRate
                                        Me.ms_Abbreviation = lo_Rdr.Item("Abbreviation") & ControlChars.NewLine & "Hours"
                                    Case cEnumB.CompensationCalculation.PiecesTimesRate
                                        Me.ms_Abbreviation = lo_Rdr.Item("Abbreviation") & ControlChars.NewLine & "Pieces"
                                    Case cEnumB.CompensationCalculation.SalesTimesRate
                                        Me.ms_Abbreviation = lo_Rdr.Item("Abbreviation") & ControlChars.NewLine & "Sales"
                                    ' Compensation calculations not listed above show only the
                                    ' abbreviation, with no second line, unlike the income branch,
                                    ' which adds "Amount".
                                    Case Else
                                        Me.ms_Abbreviation = lo_Rdr.Item("Abbreviation")
                                End Select
                            Else
                                Me.ms_Abbreviation = ""
                            End If
                            lo_Rdr.Close()
                        Case cEnumB.RpItemFamily.WSIncomeRate, cEnumB.RpItemFamily.BatchIncomeRate
                            .CommandText = "SELECT Abbreviation FROM aCoInc WHERE Id = " & Me.mi_IdItem
                            ' If no row matches, ExecuteScalar returns Nothing and the
                            ' concatenation yields just a newline followed by "Rate".
                            Me.ms_Abbreviation = .ExecuteScalar & ControlChars.NewLine & "Rate"
                        Case cEnumB.RpItemFamily.WSCompensationRate, cEnumB.RpItemFamily.BatchCompensationRate
                            ls_Sql = "SELECT Abbreviation FROM aCocmp WHERE Id = " & Me.mi_IdItem
                            ' This branch builds a separate command on the same connection instead
                            ' of setting CommandText on the command held by the With block.
                            lo_Cmd = New OleDb.OleDbCommand(ls_Sql, ao_CNN)
                            Me.ms_Abbreviation = lo_Cmd.ExecuteScalar & ControlChars.NewLine & "Rate"
                        ' Taxes, deductions and their batch forms all read the same aCoDed table;
                        ' only the 1099 families and the WS tax families read aCoTax.
                        Case cEnumB.RpItemFamily.Tax, cEnumB.RpItemFamily.Deduction, cEnumB.RpItemFamily.WSDeduction _
                          , cEnumB.RpItemFamily.BatchTaxAmount, cEnumB.RpItemFamily.BatchDeductionAmount
                            .CommandText = "SELECT Abbreviation FROM aCoDed WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar
                        Case cEnumB.RpItemFamily.Tax1099, cEnumB.RpItemFamily.Deduction1099
                            .CommandText = "SELECT Abbreviation FROM aCoTax WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar
                        Case cEnumB.RpItemFamily.Pot
                            .CommandText = "SELECT Abbreviation FROM aCoDed WHERE Id = " & Me.mi_IdItem
                            ' Pot items are shown wrapped in square brackets, for example "[X]"
                            ' for abbreviation X.
                            Me.ms_Abbreviation = "[" & .ExecuteScalar & "]"
                        Case cEnumB.RpItemFamily.WSDeductionRate, cEnumB.RpItemFamily.BatchTaxRate, cEnumB.RpItemFamily.BatchDeductionRate
                            .CommandText = "SELECT Abbreviation FROM aCoDed WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar & ControlChars.NewLine & "Rate"
                        Case cEnumB.RpItemFamily.WSTax
                            .CommandText = "SELECT Abbreviation FROM aCoTax WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar
                        Case cEnumB.RpItemFamily.WSTaxRate
                            .CommandText = "SELECT Abbreviation FROM aCoTax WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar & ControlChars.NewLine & "Rate"
                        Case cEnumB.RpItemFamily.LeaveType
                            ' Leave types use the ShortTitle column, while the earned, used and
                            ' rate leave families use Abbreviation and add a suffix.
                            .CommandText = "SELECT ShortTitle FROM aCoLv WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar
                        Case cEnumB.RpItemFamily.LeaveEarned
                            .CommandText = "SELECT Abbreviation FROM aCoLv WHERE Id = " & Me.mi_IdItem
                            ' The plain leave families add their suffix after a space on one line,
                            ' while the WS and Batch leave families put it on a second line.
                            Me.ms_Abbreviation = .ExecuteScalar & " Earn"
                        Case cEnumB.RpItemFamily.WSLeaveEarned, cEnumB.RpItemFamily.BatchLeaveEarned
                            .CommandText = "SELECT Abbreviation FROM aCoLv WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar & ControlChars.NewLine & "Earned"
                        Case cEnumB.RpItemFamily.LeaveUsed
                            .CommandText = "SELECT Abbreviation FROM aCoLv WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar & " Used"
                        Case cEnumB.RpItemFamily.WSLeaveUsed, cEnumB.RpItemFamily.BatchLeaveUsed
                            .CommandText = "SELECT Abbreviation FROM aCoLv WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar & ControlChars.NewLine & "Used"
                        Case cEnumB.RpItemFamily.WSLeaveRate
                            .CommandText = "SELECT Abbreviation FROM aCoLv WHERE Id = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar & ControlChars.NewLine & "Rate"
                        Case cEnumB.RpItemFamily.Management
                            Me.ms_Abbreviation = cGenB.ManagementAbbreviation(Me.mi_IdItem)
                        Case cEnumB.RpItemFamily.Contribution
                            Me.ms_Abbreviation = cGenB.ContributionAbbreviation(Me.mi_IdItem)
                        Case cEnumB.RpItemFamily.Predefined
                            ' Predefined items use fixed text keyed by the enum value in IdItem.
                            ' Both TotalIncome variants share "Tot Inc", and any value not listed
                            ' leaves the abbreviation empty.
                            Select Case Me.mi_IdItem
                                Case cEnumB.RpPredefinedItem.TotalIncome
                                    Me.ms_Abbreviation = "Tot Inc"
                                Case cEnumB.RpPredefinedItem.TotalIncomeWdf, cEnumB.RpPredefinedItem.TotalIncomeUc
                                    Me.ms_Abbreviation = "Tot Inc"
                                Case cEnumB.RpPredefinedItem.NetPay
                                    Me.ms_Abbreviation = "Net Pay"
                                Case cEnumB.RpPredefinedItem.TotalHours
                                    Me.ms_Abbreviation = "Tot Hrs"
                                Case cEnumB.RpPredefinedItem.TotalPieces
                                    Me.ms_Abbreviation = "Tot Pcs"
                                Case cEnumB.RpPredefinedItem.TotalSales
                                    Me.ms_Abbreviation = "Tot Sls"
                                Case cEnumB.RpPredefinedItem.LeaveEarned
                                    Me.ms_Abbreviation = "Lv Earn"
                                Case cEnumB.RpPredefinedItem.LeaveUsed
                                    Me.ms_Abbreviation = "Lv Used"
                                Case cEnumB.RpPredefinedItem.TotalTax
                                    Me.ms_Abbreviation = "Tot Tax"
                                Case cEnumB.RpPredefinedItem.TotalDeductions
                                    Me.ms_Abbreviation = "Tot Ded"
                                Case cEnumB.RpPredefinedItem.TaxDeductions
                                    Me.ms_Abbreviation = "Tax/Ded"
                                Case cEnumB.RpPredefinedItem.TotalCompensation
                                    Me.ms_Abbreviation = "Tot Cmp"
                                Case cEnumB.RpPredefinedItem.MISCCompensation
                                    Me.ms_Abbreviation = "MISC Cmp"
                                Case cEnumB.RpPredefinedItem.DividendCompensation
                                    Me.ms_Abbreviation = "DIV Cmp"
                                Case cEnumB.RpPredefinedItem.InterestCompensation
                                    Me.ms_Abbreviation = "INT Cmp"
                                Case cEnumB.RpPredefinedItem.RCompensation
                                    Me.ms_Abbreviation = "R Cmp"
                                Case cEnumB.RpPredefinedItem.EmployeeTaxes
                                    Me.ms_Abbreviation = "Em Tax"
                                Case cEnumB.RpPredefinedItem.CoEmTaxes
                                    Me.ms_Abbreviation = "Co Tax"
                            End Select
                        Case cEnumB.RpItemFamily.PredefinedText
                            ' Predefined text items use fixed labels the same way; values not
                            ' listed stay empty.
                            Select Case Me.mi_IdItem
                                Case cEnumB.RpPredefinedTextItem.CheckNumber
                                    Me.ms_Abbreviation = "Chk Num"
                                Case cEnumB.RpPredefinedTextItem.PayDate
                                    Me.ms_Abbreviation = "Pay Date"
                                Case cEnumB.RpPredefinedTextItem.Begin
                                    Me.ms_Abbreviation = "Begin"
                                Case cEnumB.RpPredefinedTextItem.EndDate
                                    Me.ms_Abbreviation = "End"
                            End Select
                        Case cEnumB.RpItemFamily.Box1099
                            Me.ms_Abbreviation = cGenB.Form1099BoxAbbreviation(Me.mi_IdItem)
                        ' Custom fields are looked up by their type and FieldNumber instead of by
                        ' Id. Employee families use the Employee type and the Rc families use the
                        ' General type.
                        Case cEnumB.RpItemFamily.CustomEm, cEnumB.RpItemFamily.WSCustomEm
                            .CommandText = "SELECT Abbreviation FROM aCoCustom WHERE EmRc = " & cEnumC.CustomFieldType.Employee _
                                & " AND FieldNumber = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar
                        Case cEnumB.RpItemFamily.WSCustomEmRate
                            .CommandText = "SELECT Abbreviation FROM aCoCustom WHERE EmRc = " & cEnumC.CustomFieldType.Employee _
                                & " AND FieldNumber = " & Me.mi_IdItem
                            ' The rate variants of the custom fields add "(Filled-In)" on a second
                            ' line.
                            Me.ms_Abbreviation = .ExecuteScalar & ControlChars.NewLine & "(Filled-In)"
                        Case cEnumB.RpItemFamily.CustomRc, cEnumB.RpItemFamily.WSCustomRc
                            .CommandText = "SELECT Abbreviation FROM aCoCustom WHERE EmRc = " & cEnumC.CustomFieldType.General _
                                & " AND FieldNumber = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar
                        Case cEnumB.RpItemFamily.WSCustomRcRate
                            .CommandText = "SELECT Abbreviation FROM aCoCustom WHERE EmRc = " & cEnumC.CustomFieldType.General _
                                & " AND FieldNumber = " & Me.mi_IdItem
                            Me.ms_Abbreviation = .ExecuteScalar & ControlChars.NewLine & "(Filled-In)"
                        Case cEnumB.RpItemFamily.Label
                            Me.ms_Abbreviation = cGenB.LabelItemAsString(Me.mi_IdItem)
                        Case cEnumB.RpItemFamily.Blank
                            Me.ms_Abbreviation = ""
                        Case cEnumB.RpItemFamily.WSOther
                            ' Only the management items listed here get text; each one passes the
                            ' same constant that IdItem already equals, so other values leave an
                            ' empty abbreviation.
                            Select Case Me.mi_IdItem
                                Case cEnumB.RpManagementItem.Frequency
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Frequency)
                                Case cEnumB.RpManagementItem.DateHired
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DateHired)
                                Case cEnumB.RpManagementItem.DefaultDepartment
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DefaultDepartment)
                                Case cEnumB.RpManagementItem.DefaultJobCode
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DefaultJobCode)
                                Case cEnumB.RpManagementItem.DefaultJobClass
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DefaultJobClass)
                                Case cEnumB.RpManagementItem.DefaultJobCategory
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DefaultJobCategory)
                                Case cEnumB.RpManagementItem.NoPay
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.NoPay)
                                Case cEnumB.RpManagementItem.Blank
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Blank)
                            End Select
                        Case cEnumB.RpItemFamily.WSOtherRate
                            ' The second-line suffix is shared by every listed management item in
                            ' the rate form. This list also covers SSAN, EmNumber, FederalEIN and
                            ' Badge, which the plain WSOther branch does not.
                            Dim ls_Filler As String = ControlChars.NewLine & "(Filled-In)"
                            Select Case Me.mi_IdItem
                                Case cEnumB.RpManagementItem.SSAN
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.SSAN) & ls_Filler
                                Case cEnumB.RpManagementItem.EmNumber
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EmNumber) & ls_Filler
                                Case cEnumB.RpManagementItem.FederalEIN
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.FederalEIN) & ls_Filler
                                Case cEnumB.RpManagementItem.Badge
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Badge) & ls_Filler
                                Case cEnumB.RpManagementItem.Frequency
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Frequency) & ls_Filler
                                Case cEnumB.RpManagementItem.DateHired
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DateHired) & ls_Filler
                                Case cEnumB.RpManagementItem.DefaultDepartment
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DefaultDepartment) & ls_Filler
                                Case cEnumB.RpManagementItem.DefaultJobCode
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DefaultJobCode) & ls_Filler
                                Case cEnumB.RpManagementItem.DefaultJobClass
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DefaultJobClass) & ls_Filler
                                Case cEnumB.RpManagementItem.DefaultJobCategory
                                    Me.ms_Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DefaultJobCategory) & ls_Filler
                            End Select
                        ' Families with no branch above show no abbreviation.
                        Case Else
                            Me.ms_Abbreviation = ""
                    End Select
                Else
                    Me.ms_Abbreviation = ""
                End If
            End If
            Me.mi_Index = 0
            ' A loaded item is marked Active so a later Save updates its row instead of deleting
            ' it.
            Me.me_Status = cEnum.Status.Active
        End With
    End Sub
#End Region
#Region "Save Method"
    ''' <summary>
    ''' Writes this item to aRpItem or removes it from there, as Status decides. Only the
    ''' identifier, family, item id and grid position are written.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDb.OleDbConnection)
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Row As DataRow
        Dim lo_CnnBld As OleDb.OleDbCommandBuilder
        With lo_Cmd
            .Connection = ao_CNN
            If Me.me_Status = cEnum.Status.Active Then
                ' Fetching the row by Id gives the adapter both the table schema and the current
                ' row. When Id is 0 the query is expected to return no rows and serves only to
                ' supply the columns for a new one.
                .CommandText = "SELECT TOP 1 * FROM aRpItem WHERE Id = " & Me.mi_Id
                Dim lo_Dad As New OleDb.OleDbDataAdapter
                Dim lo_Tbl As New DataTable
                lo_Dad.SelectCommand = lo_Cmd
                ' The command builder derives the insert and update commands from this select,
                ' which lo_Dad.Update needs; it must be created before Update runs.
                lo_CnnBld = New OleDb.OleDbCommandBuilder(lo_Dad)
                lo_Dad.Fill(lo_Tbl)
                If mi_Id = 0 Then
                    lo_Row = lo_Tbl.NewRow
                Else
                    ' A nonzero Id must match an existing row, or Rows(0) throws.
                    lo_Row = lo_Tbl.Rows(0)
                End If
                ' Id is never assigned, so the database supplies the key on insert; the new key is
                ' not read back, and this object keeps Id 0 afterwards.
                lo_Row.Item("RpIdentifier") = Me.me_RpIdentifier
                lo_Row.Item("Family") = Me.me_Family
                lo_Row.Item("IdItem") = Me.mi_IdItem
                lo_Row.Item("LinNumber") = Me.mi_LinNumber
                lo_Row.Item("ColNumber") = Me.mi_ColNumber
                ' Only a new row is added to the table, so Update runs an insert for Id 0 and an
                ' update for an existing Id.
                If mi_Id = 0 Then lo_Tbl.Rows.Add(lo_Row)
                lo_Dad.Update(lo_Tbl)
            Else
                ' Every status other than Active, including IsNew from the first two constructors,
                ' takes this branch and deletes the row with this Id; with Id 0 the delete affects
                ' only a row whose Id is 0.
                .CommandText = "DELETE FROM aRpItem WHERE Id = " & Me.mi_Id
                .ExecuteNonQuery()
            End If
        End With
    End Sub
#End Region
#Region "Property Set and Get"
    ''' <summary>
    ''' Setting Id to a nonzero value makes the next Save update that row instead of inserting a new
    ''' one.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return Me.mi_Id
        End Get
        Set(ByVal Value As Integer)
            Me.mi_Id = Value
        End Set
    End Property
    Public Property RpIdentifier() As cEnumR.RpIdentifier
        Get
            Return Me.me_RpIdentifier
        End Get
        Set(ByVal Value As cEnumR.RpIdentifier)
            Me.me_RpIdentifier = Value
        End Set
    End Property
    ''' <summary>
    ''' Changing Family after loading does not rebuild Abbreviation; only the loading and in-memory
    ''' constructors derive it.
    ''' </summary>
    Public Property Family() As cEnumB.RpItemFamily
        Get
            Return Me.me_Family
        End Get
        Set(ByVal Value As cEnumB.RpItemFamily)
            Me.me_Family = Value
        End Set
    End Property
    Public Property IdItem() As Integer
        Get
            Return Me.mi_IdItem
        End Get
        Set(ByVal Value As Integer)
            Me.mi_IdItem = Value
        End Set
    End Property
    Public Property LinNumber() As Integer
        Get
            Return Me.mi_LinNumber
        End Get
        Set(ByVal Value As Integer)
            Me.mi_LinNumber = Value
        End Set
    End Property
    Public Property ColNumber() As Integer
        Get
            Return Me.mi_ColNumber
        End Get
        Set(ByVal Value As Integer)
            Me.mi_ColNumber = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return Me.ms_Title
        End Get
        Set(ByVal Value As String)
            Me.ms_Title = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds the text built by the constructors, which may span two lines for the WS and Batch
    ''' families; Save does not store it.
    ''' </summary>
    Public Property Abbreviation() As String
        Get
            Return Me.ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            Me.ms_Abbreviation = Value
        End Set
    End Property
    Public Property Index() As Integer
        Get
            Return Me.mi_Index
        End Get
        Set(ByVal Value As Integer)
            Me.mi_Index = Value
        End Set
    End Property
    ''' <summary>
    ''' Set this to Active before calling Save on a new or blank item, or Save will run the delete
    ''' branch.
    ''' </summary>
    Public Property Status() As cEnum.Status
        Get
            Return Me.me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            Me.me_Status = Value
        End Set
    End Property
#End Region
End Class
