Option Strict Off
Option Explicit On
Imports System.Math
Imports RenbeTix.Support
Imports System.text
Partial Public Class clsEx_Expand

    '============================================================================
    Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)

        '------------------------------------------------------------------------
        'Purpose: To provide the data and components to be exported

        'Accepts:
        '   ao_Ex          The particular export being processed
        '   ad_DateStart   The starting date for processing
        '   ad_DateEnd     The ending date for processing

        'Returns:
        '------------------------------------------------------------------------
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_DA As OleDb.OleDbDataAdapter
        Dim lo_DR As OleDb.OleDbDataReader
        Dim li_il As Integer
        Dim lb_YesNet As Boolean
        Dim lb_3Or7 As Boolean
        Dim lb_EmAcctOneJob As Boolean
        Dim lb_AllItems As Boolean
        Dim lb_YesHead As Boolean
        Dim lb_Match As Boolean
        Dim lb_ItemReversed As Boolean
        Dim lb_YesBOF As Boolean
        Dim lb_F1099Yes As Boolean
        Dim lt_DesiredAmount As Decimal
        Dim lt_Overage As Decimal
        Dim lt_TotalCreditSum As Decimal
        Dim lt_TotalDebitSum As Decimal
        Dim lt_TotalJobCreditSum As Decimal
        Dim lt_TotalJobDebitSum As Decimal
        Dim lt_SumNextPayItem As Decimal
        Dim lt_SumNextHourItem As Decimal
        ' Values of cEnumB.ppExpandExport serve several separate choices in this method:
        ' le_IncAdjustments holds AdjustToCheck or AdjustByLine, le_Sort holds items or col, and
        ' le_ByCoId holds SummaryJob, Summary or Detail for the one account currently being
        ' written.
        Dim le_IncAdjustments As cEnumB.ppExpandExport
        Dim le_Sort As cEnumB.ppExpandExport
        Dim le_ExportData As cEnumB.ExModifier
        Dim le_ByCoId As cEnumB.ppExpandExport
        Dim lc_TaxDedCalc As cEnum.TaxDed
        Dim li_CHJ3 As Integer
        Dim li_CHJ2 As Integer
        Dim li_CHJ1 As Integer
        Dim li_Entry As Integer
        Dim li_CkActive As Integer
        Dim li_JobAdj As Integer
        Dim li_JobNet As Integer
        Dim li_AdjMaxIndex As Integer
        Dim li_AdjMaxElement As Integer
        ' Next new check number for each checking account, indexed directly by the account Id. It
        ' starts with a single slot and is regrown once the Ids in aCkAct are known.
        Dim li_CheckStartArr(0) As Integer
        Dim lb_JobMatch As Boolean = False
        Dim li_index As Integer
        ' Serves first as the total handed to ProgressStart, then is reset and counts up as the
        ' position passed to ProgressUpdate.
        Dim li_ProgressColl As Integer
        Dim li_Counter As Integer
        Dim lo_BreakoutData As clsRpBreakout
        Dim lo_CoDpo As clsCoDpo
        Dim lo_Em As clsEm
        Dim lo_ExAcct As clsExAccount
        ' Id and Title lists for the active breakouts at list positions 0, 1 and 2. They are
        ' filled and read only when collected rows are written grouped by job in col mode.
        Dim lc_JobTempAL1 As New ArrayList
        Dim lc_JobTempAL2 As New ArrayList
        Dim lc_JobTempAL3 As New ArrayList
        Dim lo_Pa As clsPa
        Dim lo_Py As clsPy
        Dim lo_Pmt As clsPmt
        Dim lo_PmtLine As clsPmtLine
        Dim lo_Rc As clsRc
        Dim lo_DRow As DataRow
        Dim lo_DT As DataTable
        Dim ls_CheckNumber As String
        Dim ls_ChkCtl As String
        Dim ls_CHAR As String
        Dim ls_Op As String
        Dim ls_EmAcctTitlePa As String
        Dim ls_DpJb1JCTitlePa As String
        Dim ls_EmacctTitle As String
        Dim ls_UnallocNetPay As String
        Dim ls_ItemTitle As String
        Dim ls_OpParts() As String
        Dim ls_Sql As String
        Dim ls_File As String
        Dim ls_Name As String
        ' lv_JbFactor1 walks the modifier's own job list in mo_JbFactorAL. lv_JbFactor2,
        ' lv_JbFactor3 and lv_JbFactorX walk the first, second and third breakout lists, and
        ' lv_JbFactorTemp walks the per-record factors when net pay is split across jobs.
        Dim lv_JbFactorTemp As clsEx_Expand.JbFactorType
        Dim lv_JbFactor1 As clsEx_Expand.JbFactorType
        Dim lv_JbFactor2 As clsEx_Expand.JbFactorType
        Dim lv_JbFactor3 As clsEx_Expand.JbFactorType
        Dim lv_JbFactorX As clsEx_Expand.JbFactorType
        Dim lc_ParseInfo As clsEx_Expand.ParseInfoType
        ' lo_RowTemp is the row being stamped and written. lc_RowDataTemp keeps the last row that
        ' matched a group; its Amount and Hours are replaced by the group's sums and it is then
        ' written as the group's single summary line.
        Dim lo_RowTemp As clsEx_Expand.RowDataType
        Dim lc_RowDataTemp As clsEx_Expand.RowDataType

        ' Stays True only while neither the tax deposit nor the deduction payment section runs; at
        ' the end it decides whether the modifier label in ls_CHAR goes into the missing-account
        ' message.
        lb_F1099Yes = True
        lt_TotalCreditSum = 0
        lt_TotalDebitSum = 0
        lt_TotalJobCreditSum = 0
        lt_TotalJobDebitSum = 0
        ' These m-prefixed fields belong to the class, not to this call, so each one that a later
        ' step adds to, tests or counts is cleared here; otherwise totals and counters from an
        ' earlier export would carry on into this one.
        mo_FieldCounter = 0
        mo_Ex = ao_Ex
        mb_UseDefaultHeader = False
        md_DateStart = ad_DateStart
        md_DateEnd = ad_DateEnd
        mi_RecordNumber = 0
        lt_SumNextHourItem = 0
        lt_Overage = 0
        md_TotalCredit = 0
        md_TotalDebit = 0
        md_TotalJobCredit = 0
        md_TotalJobDebit = 0
        mb_ApplyPayroll = False
        mb_Apply1099 = False
        ' The wait cursor is put back to the default in the Finally block, so it is restored even
        ' when the export fails.
        Cursor.Current = Cursors.WaitCursor

        'Retrieve Option Settings
        mb_LeaveOneJobBlank = CBool(mo_Ex.GetSetting("Blank One JobPy", "0"))
        me_ExportJobsAs = CInt(mo_Ex.GetSetting("Export No Jobs AsPy", CStr(cEnumB.ppExpandExport.None)))
        ms_ExportNoJobsText = mo_Ex.GetSetting("Export No Jobs TextPy", "")
        ' In col mode, rows from every payroll record are added to this list and only written
        ' after all records are read, so it has to start empty for each export.
        mo_AllPayrollItemsAL.Clear()
        ' le_Sort decides, for every payroll row below, between writing the line at once (items)
        ' and adding the row to mo_AllPayrollItemsAL for the grouped pass (col).
        le_Sort = CInt(mo_Ex.GetSetting("Sort ItemsPy", CStr(cEnumB.ppExpandExport.items)))
        ' The controller's BreakoutAL supplies the job grouping breakouts (department and the
        ' three job levels) that decide the modifier and the grouping of summary lines.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PayrollTransactionsTable, "**", 0, Nothing)

        ' Numbers only the active breakouts, in list order: ListPosition runs 0, 1, 2 and Index
        ' runs 1, 2, 3, so mi_MaxIndex ends as the count of active breakouts. lb_3Or7 notes
        ' whether any J1, J2 or J3 breakout exists, active or not.
        lb_3Or7 = False
        mi_MaxIndex = 0
        li_index = 0
        li_il = 0
        For Each lo_BreakoutData In go_RpController.BreakoutAL
            Select Case lo_BreakoutData.Breakout
                Case cEnumB.Breakout.J1, cEnumB.Breakout.J2, cEnumB.Breakout.J3
                    lb_3Or7 = True
            End Select
            ' Example: with Dp active, J1 inactive and J2 active, Dp gets ListPosition 0 and Index
            ' 1, J2 gets ListPosition 1 and Index 2, J1 is left as it was, and mi_MaxIndex ends at
            ' 2.
            If lo_BreakoutData.Status = cEnum.Status.active Then
                lo_BreakoutData.ListPosition = li_index
                mi_MaxIndex += 1
                lo_BreakoutData.Index = mi_MaxIndex
                li_index += 1
            End If
        Next
        ' The modifier, which picks the table (aDp, aJ1, aJ2 or aJ3) that accounts and jobs are
        ' looked up in, comes from the active breakout whose Index equals mi_MaxIndex, that is the
        ' last active one in list order.
        lb_Match = False
        For Each lo_BreakoutData In go_RpController.BreakoutAL
            If (lo_BreakoutData.Status = cEnum.Status.active And lo_BreakoutData.Index = mi_MaxIndex) Then
                Select Case lo_BreakoutData.Breakout
                    Case cEnumB.Breakout.Dp
                        me_Modifier = cEnumB.ExModifier.dp
                        lb_Match = True
                    Case cEnumB.Breakout.J2
                        me_Modifier = cEnumB.ExModifier.j2
                        lb_Match = True
                    Case cEnumB.Breakout.J3
                        me_Modifier = cEnumB.ExModifier.j3
                        lb_Match = True
                    Case cEnumB.Breakout.J1
                        me_Modifier = cEnumB.ExModifier.j1
                        lb_Match = True
                End Select
            End If
        Next
        ' With no active breakout, mi_MaxIndex stays 0 and nothing matches, so the modifier falls
        ' back to j1; the same happens when the last active breakout is of some other Breakout
        ' kind.
        If lb_Match = False Then
            me_Modifier = cEnumB.ExModifier.j1
        End If
        '------------------------------------------------------------------------

        'Retrieve Export Options
        me_Sort = CInt(mo_Ex.GetSetting("Sort ItemsPy", CStr(cEnumB.ppExpandExport.items)))
        ' When True, each record's net pay is split across the record's job factors; when False,
        ' the whole net pay goes to the single net pay account chosen below.
        lb_YesNet = CBool(mo_Ex.GetSetting("Allocate Net PayPy", "0"))

        ' The label is used only in the missing-account message written to mu_Log at the end.
        Select Case me_Modifier
            Case cEnumB.ExModifier.dp
                ls_CHAR = "department"
            Case cEnumB.ExModifier.j1
                ls_CHAR = "job code"
            Case cEnumB.ExModifier.j2
                ls_CHAR = "job class"
            Case cEnumB.ExModifier.j3
                ls_CHAR = "job category"
        End Select

        'Retrieve From Company Settings
        Select Case CInt(mo_Ex.GetSetting("Date FormatPy", "1"))
            Case cEnum.DateFormat.YMD
                ms_DateFormat = "yyyyMMdd"
            Case cEnum.DateFormat.YYYY_MM_DD
                ms_DateFormat = "yyyy/MM/dd"
            Case cEnum.DateFormat.MM_DD_YYYY
                ms_DateFormat = "MM-dd-yyyy"
            Case cEnum.DateFormat.MM_DD_YY
                ms_DateFormat = "MM/dd/yy"
            Case Else
                ms_DateFormat = "MM/dd/yyyy"
        End Select

        'Retrieve From Application Settings (file)
        me_NameFormat = CInt(mo_Ex.GetSetting("Name FormatPy", CStr(cEnum.FormatName.FirstLast)))

        'Retrieve Global Settings (file)
        If CBool(mo_Ex.GetSetting("QuotesPy", "1")) Then
            ms_Quotes = """"
        Else
            ms_Quotes = ""
        End If
        ' The "other" choice takes the text of OtherDelPy, which may be empty; an unmatched
        ' setting also leaves the delimiter empty, and an empty delimiter is what allows fixed
        ' width below.
        Select Case CInt(mo_Ex.GetSetting("DelimiterPy", CStr(cEnumB.ExDelim.comma)))
            Case cEnumB.ExDelim.tab
                ms_Delimiter = Chr(9)
            Case cEnumB.ExDelim.comma
                ms_Delimiter = ","
            Case cEnumB.ExDelim.semicolon
                ms_Delimiter = ";"
            Case cEnumB.ExDelim.space
                ms_Delimiter = Chr(32)
            Case cEnumB.ExDelim.other
                ms_Delimiter = mo_Ex.GetSetting("OtherDelPy", "")
            Case Else
                ms_Delimiter = ""
        End Select

        'Determine if the fixed width option is checked
        mb_UseFixedWidth = CBool(mo_Ex.GetSetting("Use Fixed Width FilePy", "0"))

        'Determine the max record length
        mi_MaxRecord = CInt(mo_Ex.GetSetting("Max Record LengthPy", "1"))

        'Assign value to the mi_PreviousLength
        mi_PreviousLength = 0

        'Determine if the "No Carry Over" setting is checked
        mb_NoCarryOver = CBool(mo_Ex.GetSetting("No Carry OverPy", "0"))

        'Determine if the amount, hours and rates is aligned to the right
        mb_AlignRightAmounts = CBool(mo_Ex.GetSetting("Align Right AmtPy", "0"))
        mb_AlignRightHours = CBool(mo_Ex.GetSetting("Align Right HoursPy", "0"))
        mb_AlignRightRates = CBool(mo_Ex.GetSetting("Align Right RatesPy", "0"))

        'Determine the maximum amount, hours and rates length
        mi_AmountsAR = CInt(mo_Ex.GetSetting("Max Amt LengthPy", "11")) + 1
        mi_HoursAR = CInt(mo_Ex.GetSetting("Max Hour LengthPy", "11")) + 1
        mi_RatesAR = CInt(mo_Ex.GetSetting("Max Rate LengthPy", "11")) + 1

        ' A non-empty delimiter wins over the fixed-width option: for example, a tab delimiter
        ' with fixed width checked gives tab-delimited lines.
        If mb_UseFixedWidth = True And ms_Delimiter <> "" Then
            mb_UseFixedWidth = False
        End If
        'Get Header Fields and Counter
        mo_FieldCounter = CInt(mo_Ex.GetSetting("Header CounterPy", "-1"))
        If mo_FieldCounter = -1 Then
            mo_FieldCounter = 7
            mb_UseDefaultHeader = True
        End If
        ' Runs after the header counter and the default-header flag are settled. Every payroll
        ' line below is laid out by walking mo_ColHeaderPyAL, with one FieldExport call per entry.
        GetHeadingsPy()
        'Retrieve Adjustment option
        le_IncAdjustments = CInt(mo_Ex.GetSetting("Include AdjustmentsPy", CStr(cEnumB.ppExpandExport.AdjustByLine)))

        ' The same flag is used for every section, so with all sections on, a header line is
        ' written before each section that runs.
        lb_YesHead = CBool(mo_Ex.GetSetting("Include Header", "0"))

        ' Reused for the checking account list and the record queries; later steps replace it with
        ' new commands built on the same company connection.
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        ' Reset every counter and flag in the log, since mu_Log is a class field; each section
        ' raises its Is...Active flag and counts records as they are handled.
        mu_Log = New clsRpMC_ExLog.ExLogType
        mu_Log.Identifier = cEnumB.ExIdentifier.Expand
        mu_Log.ExportName = "Export to: " & mo_Ex.Title
        mu_Log.DateStart = md_DateStart
        mu_Log.DateEnd = md_DateEnd
        mu_Log.IdCkAct = 0
        mu_Log.IsPyActive = False
        mu_Log.PyCount = 0
        mu_Log.PyReversed = 0
        mu_Log.PySkipped = 0
        mu_Log.IsPmtTaxActive = False
        mu_Log.PmtTaxCount = 0
        mu_Log.PmtTaxReversed = 0
        mu_Log.PmtTaxSkipped = 0
        mu_Log.IsPmtDedActive = False
        mu_Log.PmtDedCount = 0
        mu_Log.PmtDedReversed = 0
        mu_Log.PmtDedSkipped = 0
        mu_Log.IsPaActive = False
        mu_Log.PaCount = 0
        mu_Log.PaReversed = 0
        mu_Log.PaSkipped = 0
        ' Cleared so that only accounts found missing in this run are reported; the list is handed
        ' to mu_Log.MissingAL in the Finally block.
        mo_Ex.MissingAccountAL.Clear()

        ' Any exception raised from here on, including a bad setting value that cannot be
        ' converted, ends the export with UnknownError and the exception's message in mu_Log.
        Try
            ' With Append Data on, the file is opened for appending; otherwise the StreamWriter
            ' creates or overwrites it. An empty or unusable path fails here and lands in the
            ' Catch blocks.
            ls_File = mo_Ex.GetSetting("Export File", "")
            If CBool(mo_Ex.GetSetting("Append Data", "0")) Then
                mo_Stream = New IO.StreamWriter(ls_File, True)
            Else
                mo_Stream = New IO.StreamWriter(ls_File)
            End If

            'Determine whether we need a BOF marker
            lb_YesBOF = CBool(mo_Ex.GetSetting("Use BOF File Marker", "0"))
            ms_SOR = mo_Ex.GetSetting("Start of RecordPy", "SOR")
            ms_EOR = mo_Ex.GetSetting("End of RecordPy", "EOR")
            If lb_YesBOF Then
                ms_BOF = mo_Ex.GetSetting("Beginning of File", "BOF")
                If CBool(mo_Ex.GetSetting("BOF Data New Line", "0")) Then
                    If mb_UseFixedWidth Then
                        ' Setting Length on a new StringBuilder pads it with null characters,
                        ' Insert pushes the marker in front, and setting Length again cuts the
                        ' text back. Example: length 10 and "BOF" give "BOF" followed by 7 null
                        ' characters; a marker longer than the length is cut.
                        ms_Line = New StringBuilder
                        ms_Line.Length = mi_MaxRecord
                        ms_Line.Insert(0, ms_BOF)
                        ms_Line.Length = mi_MaxRecord
                        mo_Stream.WriteLine(ms_Line)
                    Else
                        mo_Stream.WriteLine(ms_BOF)
                    End If
                Else
                    ' Write adds no line break, so the first header or record line continues on
                    ' the same line as the marker.
                    mo_Stream.Write(ms_BOF)
                End If
            End If

            'Retrieve the check account option
            li_CkActive = CInt(ao_Ex.GetSetting("Checking Account", "1"))

            'Retrieve the option to print checks or not
            ls_ChkCtl = mo_Ex.GetSetting("Check Number Option", "Existing")

            lo_Cmd.CommandText = "SELECT Id FROM aCkAct"

            ' Only the Ids are read here, to learn how large the per-account counter array must
            ' be.
            lo_DR = lo_Cmd.ExecuteReader
            Do While lo_DR.Read()
                li_Entry = CInt(lo_DR("Id"))
                ' li_CheckStartArr is indexed by checking-account Id, so it is sized to the
                ' largest Id, and index 0 and unused Ids get slots too. ReDim without
                ' Preserve is enough because every slot is filled in the next loop.
                If li_Entry > li_CheckStartArr.GetUpperBound(0) Then
                    ReDim li_CheckStartArr(li_Entry)
                End If
            Loop
            lo_DR.Close()
            ' Example: account Ids 1, 2 and 5 give slots 0 to 5, so six settings "Next Check
            ' Number: 0" to "Next Check Number: 5" are read, each defaulting to 0.
            For li_Counter = 0 To li_CheckStartArr.GetUpperBound(0)
                li_CheckStartArr(li_Counter) = CInt(mo_Ex.GetSetting("Next Check Number: " & li_Counter, "0"))
            Next

            ' When on, records that are not active are exported too, with mi_Reverser set to -1
            ' and counted as reversed.
            lb_ItemReversed = CBool(mo_Ex.GetSetting("Reversing", "0"))
            ' When on, active records that already carry the NoExport switch have it cleared in
            ' memory so they pass the skip test and are exported again.
            lb_AllItems = CBool(mo_Ex.GetSetting("Include All Items", "0"))

            ' Payroll is on unless the setting says otherwise; this default differs from the other
            ' three sections, which are off by default.
            If CBool(mo_Ex.GetSetting("Include Payroll", "1")) Then
                mu_Log.IsPyActive = True
                mb_ApplyPayroll = True
                mb_Apply1099 = False
                ' The list is cleared before Distinguish runs for the payroll category, so entries
                ' from an earlier run or an earlier category are not mixed in.
                mo_IsTaxDedIncRatesAL.Clear()
                Call Distinguish(cEnumB.ExCategory.Payroll)
                ' The header line uses the same column list and delimiter rules as the data lines,
                ' so its columns line up with them.
                If lb_YesHead Then
                    li_il = 0
                    ls_File = ms_Delimiter
                    If mb_UseFixedWidth Then
                        ms_Line = New StringBuilder
                        ms_Line.Length = mi_MaxRecord
                    End If
                    For Each ls_Op In mo_ColHeaderPyAL
                        ' For the last column the delimiter is blanked so the line ends without a
                        ' trailing delimiter; ls_File, no longer needed for the file path, holds
                        ' the real delimiter until it is restored after the loop. Example: columns
                        ' A, B, C with "," give A,B,C.
                        If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                        GetFileHeader(ls_Op)
                        li_il += 1
                    Next
                    ' Restoring ms_Delimiter here is needed because the next line's columns read
                    ' it again.
                    ms_Delimiter = ls_File
                    If mb_UseFixedWidth Then
                        ms_Line.Length = mi_MaxRecord
                        mo_Stream.WriteLine(ms_Line)
                    Else
                        mo_Stream.WriteLine()
                    End If
                End If

                ' Settings for distributing items across one or more jobs, kept in class fields
                ' for the job search routines that run for each record.
                ms_ValueAssign = mo_Ex.GetSetting("AssignOnePy", CStr(cEnumB.ExDistributeOne.EqualsOneJob) & ",1:")
                ms_ValueOne = mo_Ex.GetSetting("OneJobPy", "")
                ms_ValueMulti = mo_Ex.GetSetting("MultiJobPy", "")
                'Retrieve the option to not allocate deductions
                mb_NoAllocationDeductions = CBool(mo_Ex.GetSetting("No Allocation DeductionsPy", "0"))

                'Retrieve the account numbers for the adjustments
                li_AdjMaxIndex = 0
                li_AdjMaxElement = 0
                Select Case me_Modifier
                    Case cEnumB.ExModifier.dp
                        li_AdjMaxIndex = CInt(mo_Ex.GetSetting("Dp Adjust PyAcct", "1"))
                        li_AdjMaxElement = CInt(mo_Ex.GetSetting("Dp NetPay PyAcct", "1"))
                        ls_Sql = "SELECT Title FROM aDp " & "WHERE Id = " & CStr(li_AdjMaxIndex)
                    Case cEnumB.ExModifier.j1
                        li_AdjMaxIndex = CInt(mo_Ex.GetSetting("J1 Adjust PyAcct", "1"))
                        li_AdjMaxElement = CInt(mo_Ex.GetSetting("J1 NetPay PyAcct", "1"))
                        ls_Sql = "SELECT Title FROM aJ1 " & "WHERE Id = " & CStr(li_AdjMaxIndex)
                    Case cEnumB.ExModifier.j2
                        li_AdjMaxIndex = CInt(mo_Ex.GetSetting("J2 Adjust PyAcct", "1"))
                        li_AdjMaxElement = CInt(mo_Ex.GetSetting("J2 NetPay PyAcct", "1"))
                        ls_Sql = "SELECT Title FROM aJ2 " & "WHERE Id = " & CStr(li_AdjMaxIndex)
                    Case cEnumB.ExModifier.j3
                        li_AdjMaxIndex = CInt(mo_Ex.GetSetting("J3 Adjust PyAcct", "1"))
                        li_AdjMaxElement = CInt(mo_Ex.GetSetting("J3 NetPay PyAcct", "1"))
                        ls_Sql = "SELECT Title FROM aJ3 " & "WHERE Id = " & CStr(li_AdjMaxIndex)
                End Select
                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)

                ' ExecuteScalar returns Nothing when no row has that Id, and the title then
                ' becomes empty; the query is run a second time to read the value.
                If IsNothing(lo_Cmd.ExecuteScalar) Then
                    ls_EmacctTitle = ""
                Else
                    ls_EmacctTitle = CStr(lo_Cmd.ExecuteScalar)
                End If
                Select Case me_Modifier
                    Case cEnumB.ExModifier.dp
                        ls_Sql = "SELECT Title FROM aDp " & "WHERE Id = " & CStr(li_AdjMaxElement)
                    Case cEnumB.ExModifier.j1
                        ls_Sql = "SELECT Title FROM aJ1 " & "WHERE Id = " & CStr(li_AdjMaxElement)
                    Case cEnumB.ExModifier.j2
                        ls_Sql = "SELECT Title FROM aJ2 " & "WHERE Id = " & CStr(li_AdjMaxElement)
                    Case cEnumB.ExModifier.j3
                        ls_Sql = "SELECT Title FROM aJ3 " & "WHERE Id = " & CStr(li_AdjMaxElement)
                End Select
                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)

                ' Same lookup for the net pay account, whose title labels the unsplit net pay
                ' line.
                If IsNothing(lo_Cmd.ExecuteScalar) Then
                    ls_UnallocNetPay = ""
                Else
                    ls_UnallocNetPay = CStr(lo_Cmd.ExecuteScalar)
                End If

                ' Account 0 selects checks from every checking account. BETWEEN includes both end
                ' dates, and the dates enter the SQL as invariant text.
                ' Ordering by pay date, then employee position, sets the order in which new check
                ' numbers are handed out.
                If li_CkActive = 0 Then
                    lo_Cmd.CommandText = _
                    "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                    "WHERE PayDate BETWEEN " & DTCHAR & md_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND " & DTCHAR & md_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " ORDER BY aPy.PayDate, aEm.ListPosition"
                Else
                    lo_Cmd.CommandText = _
                    "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                    "WHERE PayDate BETWEEN " & DTCHAR & md_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND " & DTCHAR & md_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND aPy.IdCkAct = " & CStr(li_CkActive) & _
                    " ORDER BY aPy.PayDate, aEm.ListPosition"
                End If

                ' The full list of matching Ids is read into a DataTable before any record is
                ' loaded, so the connection is free for the record classes and check number saves
                ' inside the loop.
                lo_DA = New OleDb.OleDbDataAdapter
                lo_DA.SelectCommand = lo_Cmd
                lo_DT = New DataTable
                lo_DA.Fill(lo_DT)
                ' Only col mode needs the account list mo_Ex.PyAL, walked after all records are
                ' read. Example: 40 records and 12 accounts give a progress total of 54; in items
                ' mode the total is just the 40 records.
                If le_Sort = cEnumB.ppExpandExport.col Then
                    le_ExportData = CInt(mo_Ex.GetSetting("Export Data", CStr(cEnumB.ExModifier.BankAccount)))
                    mo_Ex.FillAccounts(cEnumB.ExCategory.Payroll, le_ExportData)
                    li_ProgressColl = mo_Ex.PyAL.Count + lo_DT.Rows.Count + 2
                Else
                    li_ProgressColl = lo_DT.Rows.Count
                End If
                fMain.ProgressStart("Exporting Payroll Data:", li_ProgressColl)
                ' From here li_ProgressColl counts steps; in col mode it keeps counting through
                ' the account pass after the record loop.
                li_ProgressColl = 0

                For Each lo_DRow In lo_DT.Rows
                    li_ProgressColl += 1
                    fMain.ProgressUpdate(li_ProgressColl, "")

                    ' Each Id is loaded as a full record object; the second argument is passed as
                    ' False.
                    lo_Py = New clsPy(CInt(lo_DRow("Id")), False)
                    ' Only active records have the NoExport switch lifted; a reversed record that
                    ' was already exported is still skipped below.
                    If lb_AllItems = True Then
                        If lo_Py.Status = cEnum.Status.active AndAlso cGen.BitCheck(lo_Py.Switches, cEnum.PySwitches.NoExport) = True Then
                            lo_Py.Switches = cGen.BitReset(lo_Py.Switches, cEnum.PySwitches.NoExport)
                        End If
                    End If
                    ' Records marked NoExport are skipped; an active one is counted as skipped in
                    ' the log, while a skipped reversed record is not counted anywhere.
                    If Not cGen.BitCheck(lo_Py.Switches, cEnum.PySwitches.NoExport) Then
                        ' Reversed records get through only when the Reversing option is on.
                        If lo_Py.Status = cEnum.Status.active Or lb_ItemReversed Then
                            ' mi_Reverser is a class field set before the job search routines run,
                            ' giving 1 for an active record and -1 for any other status.
                            Select Case lo_Py.Status
                                Case cEnum.Status.active
                                    mu_Log.PyCount += 1
                                    mi_Reverser = 1
                                Case Else
                                    mu_Log.PyReversed += 1
                                    mi_Reverser = -1
                            End Select

                            ' The employee is attached to every row of this record so the employee
                            ' columns can be filled when the line is written.
                            lo_Em = New clsEm(lo_Py.IdEm, False)

                            ' ls_CheckNumber keeps its value until the next record sets it, so
                            ' every row of this record, including adjustment lines, carries the
                            ' same number.
                            Select Case ls_ChkCtl
                                Case "Existing"
                                    ' Exit Select inside the single-line If skips the next line,
                                    ' so a negative stored number is exported as "0" while 0 and
                                    ' positive numbers are exported as stored.
                                    If lo_Py.CheckNumber < 0 Then ls_CheckNumber = "0" : Exit Select
                                    ls_CheckNumber = CStr(lo_Py.CheckNumber)
                                Case "To Be Printed"
                                    ls_CheckNumber = "PRINT"
                                Case Else
                                    ' The record takes the current counter of its own checking
                                    ' account, saves it and advances the counter. Example: account
                                    ' 2 at 1001 gives this record 1001 and leaves 1002 for the
                                    ' next one; deposit and Form 1099 records drawing from the
                                    ' same account continue the sequence.
                                    ls_CheckNumber = CStr(li_CheckStartArr(lo_Py.IdCkAct))
                                    lo_Py.CheckNumber = li_CheckStartArr(lo_Py.IdCkAct)
                                    lo_Py.SaveCheckNumber()
                                    li_CheckStartArr(lo_Py.IdCkAct) += 1
                            End Select

                            ' Records paid by job are split by the number of loaded jobs (several,
                            ' none or one), and records not paid by job use the no-job search. The
                            ' deduction search runs after the income search in every case.
                            If lo_Py.PayByJob Then
                                lo_Py.LoadJobs(False)
                                If lo_Py.JbAL.Count > 1 Then
                                    Call MultiJobSearchInc(lo_Py)
                                    Call JobSearchDed(lo_Py)
                                ElseIf lo_Py.JbAL.Count = 0 Then
                                    Call NoJobSearch(lo_Py)
                                    Call JobSearchDed(lo_Py)
                                Else
                                    Call OneJobSearch(lo_Py)
                                    Call JobSearchDed(lo_Py)
                                End If
                            Else
                                Call NoJobSearch(lo_Py)
                                Call JobSearchDed(lo_Py)
                            End If

                            ' Income rows left by the search routines are stamped with what they
                            ' share for this record. Rows whose Amount is 0 are neither written
                            ' nor collected.
                            For Each lo_RowTemp In mo_RowDataIncCmpAL
                                If lo_RowTemp.Amount <> 0 Then
                                    lo_RowTemp.Family = cEnum.ExFamily.Income
                                    lo_RowTemp.Category = cEnumB.ExCategory.Payroll
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Py.PayDate
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.Employee = lo_Em
                                    lo_RowTemp.Payroll = lo_Py
                                    ' In col mode the row is kept for the grouped pass after the
                                    ' loop; otherwise the line is written at once, so in items
                                    ' mode the file follows record order.
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        mo_AllPayrollItemsAL.Add(lo_RowTemp)
                                    Else
                                        ' Column loop: one FieldExport call per header entry, with
                                        ' the delimiter blanked for the last entry; in fixed width
                                        ' the line is then cut or padded to mi_MaxRecord and
                                        ' written from ms_Line.
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPyAL
                                            If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File
                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            Next
                            ' Clearing each list after use makes sure the next record starts with
                            ' only its own rows; the same applies to the three lists that follow.
                            mo_RowDataIncCmpAL.Clear()
                            ' Rows from mo_RowDataCoDedAL are stamped with the Deduction family;
                            ' otherwise they go through the same steps as the income rows.
                            For Each lo_RowTemp In mo_RowDataCoDedAL
                                If lo_RowTemp.Amount <> 0 Then
                                    lo_RowTemp.Family = cEnum.ExFamily.Deduction
                                    lo_RowTemp.Category = cEnumB.ExCategory.Payroll
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Py.PayDate
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.Employee = lo_Em
                                    lo_RowTemp.Payroll = lo_Py
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        mo_AllPayrollItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPyAL
                                            If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File
                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            Next
                            mo_RowDataCoDedAL.Clear()
                            ' Rows from mo_RowDataDedTaxAL go out under the EmployerTaxDeduction
                            ' family.
                            For Each lo_RowTemp In mo_RowDataDedTaxAL
                                If lo_RowTemp.Amount <> 0 Then
                                    lo_RowTemp.Family = cEnum.ExFamily.EmployerTaxDeduction
                                    lo_RowTemp.Category = cEnumB.ExCategory.Payroll
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Py.PayDate
                                    lo_RowTemp.Employee = lo_Em
                                    lo_RowTemp.Payroll = lo_Py
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        mo_AllPayrollItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPyAL
                                            If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File
                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            Next
                            mo_RowDataDedTaxAL.Clear()
                            ' Non-monetary rows are also filtered on Amount, so a row with hours
                            ' but a zero Amount is not written.
                            For Each lo_RowTemp In mo_RowDataNonMonetaryAL
                                If lo_RowTemp.Amount <> 0 Then
                                    lo_RowTemp.Family = cEnum.ExFamily.NonMonetary
                                    lo_RowTemp.Category = cEnumB.ExCategory.Payroll
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Py.PayDate
                                    lo_RowTemp.Employee = lo_Em
                                    lo_RowTemp.Payroll = lo_Py
                                    lo_RowTemp.NoEmInfo = False
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        mo_AllPayrollItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPyAL
                                            If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File
                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            Next
                            mo_RowDataNonMonetaryAL.Clear()
                            ' A record with zero net pay produces no net pay line, split or not.
                            If lo_Py.NetPay <> 0 Then
                                ' Each job factor left by the search routines for this record gets
                                ' its own net pay row; factors equal to 0 are skipped.
                                If lb_YesNet Then 'Allocate the net pay by job
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = "Net Pay"
                                    lo_RowTemp.CoId = 1
                                    lt_DesiredAmount = lo_Py.NetPay
                                    lo_RowTemp.Family = cEnum.ExFamily.Net
                                    lo_RowTemp.Category = cEnumB.ExCategory.Payroll
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Py.PayDate
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.Employee = lo_Em
                                    lo_RowTemp.Payroll = lo_Py
                                    For Each lv_JbFactorTemp In mo_JbFactorAL
                                        If lv_JbFactorTemp.JbFactor <> 0 Then
                                            lo_RowTemp.IdJob = lv_JbFactorTemp.IdJob
                                            lo_RowTemp.JobTitle = lv_JbFactorTemp.JobTitle
                                            ' Each share is rounded on its own, and
                                            ' md_TotalJobCredit sums the rounded shares for
                                            ' comparison with the full net pay. Example, if the
                                            ' rounding keeps two decimals: 100.00 split by three
                                            ' factors of one third gives 33.33 three times, a job
                                            ' credit of 99.99 and a gap of 0.01 that the balance
                                            ' adjustment picks up.
                                            lo_RowTemp.Amount = cGen.Round(lt_DesiredAmount * lv_JbFactorTemp.JbFactor, cEnum.Round.points)
                                            md_TotalJobCredit += lo_RowTemp.Amount
                                            lo_RowTemp.IdJobCHJ1 = lv_JbFactorTemp.IdJobCHJ1
                                            lo_RowTemp.IdJobCHJ2 = lv_JbFactorTemp.IdJobCHJ2
                                            lo_RowTemp.IdJobCHJ3 = lv_JbFactorTemp.IdJobCHJ3
                                            If le_Sort = cEnumB.ppExpandExport.col Then
                                                mo_AllPayrollItemsAL.Add(lo_RowTemp)
                                            Else
                                                li_il = 0
                                                ls_File = ms_Delimiter
                                                If mb_UseFixedWidth Then
                                                    ms_Line = New StringBuilder
                                                    ms_Line.Length = mi_MaxRecord
                                                End If
                                                For Each ls_Op In mo_ColHeaderPyAL
                                                    If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                                    FieldExport(ls_Op, lo_RowTemp)
                                                    li_il += 1
                                                Next
                                                ms_Delimiter = ls_File
                                                If mb_UseFixedWidth Then
                                                    ms_Line.Length = mi_MaxRecord
                                                    mo_Stream.WriteLine(ms_Line)
                                                Else
                                                    mo_Stream.WriteLine()
                                                End If
                                            End If
                                        End If
                                    Next
                                Else
                                    ' Without allocation, the whole net pay becomes one row on the
                                    ' net pay account li_AdjMaxElement, titled with
                                    ' ls_UnallocNetPay.
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = "Net Pay"
                                    lo_RowTemp.CoId = 1
                                    lo_RowTemp.Amount = lo_Py.NetPay
                                    lo_RowTemp.JobTitle = ls_UnallocNetPay
                                    lo_RowTemp.IdJob = li_AdjMaxElement
                                    lo_RowTemp.Family = cEnum.ExFamily.Net
                                    lo_RowTemp.Category = cEnumB.ExCategory.Payroll
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Py.PayDate
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.Employee = lo_Em
                                    lo_RowTemp.Payroll = lo_Py
                                    ' The account Id goes into the job level slot that matches the
                                    ' modifier and the other two slots get 1; with the dp modifier
                                    ' all three slots are 1.
                                    Select Case me_Modifier
                                        Case cEnumB.ExModifier.j1
                                            lo_RowTemp.IdJobCHJ1 = lo_RowTemp.IdJob
                                            lo_RowTemp.IdJobCHJ2 = 1
                                            lo_RowTemp.IdJobCHJ3 = 1
                                        Case cEnumB.ExModifier.j2
                                            lo_RowTemp.IdJobCHJ1 = 1
                                            lo_RowTemp.IdJobCHJ2 = lo_RowTemp.IdJob
                                            lo_RowTemp.IdJobCHJ3 = 1
                                        Case cEnumB.ExModifier.j3
                                            lo_RowTemp.IdJobCHJ1 = 1
                                            lo_RowTemp.IdJobCHJ2 = 1
                                            lo_RowTemp.IdJobCHJ3 = lo_RowTemp.IdJob
                                        Case Else
                                            lo_RowTemp.IdJobCHJ1 = 1
                                            lo_RowTemp.IdJobCHJ2 = 1
                                            lo_RowTemp.IdJobCHJ3 = 1
                                    End Select
                                    ' Adding the full amount keeps md_TotalJobCredit equal to what
                                    ' md_TotalCredit will gain, so an unsplit net pay line does
                                    ' not by itself cause a balance adjustment.
                                    md_TotalJobCredit += lo_RowTemp.Amount
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        mo_AllPayrollItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPyAL
                                            If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File
                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            End If
                            ' The job factors belong to the current record only and are cleared
                            ' before the next one is searched.
                            mo_JbFactorAL.Clear()
                            ' md_TotalCredit gains the net pay here. This method only resets
                            ' md_TotalDebit and md_TotalJobDebit, so any value they hold was set
                            ' by the calls made for this record since the last reset.
                            md_TotalCredit += lo_Py.NetPay
                            'signs must be modified if we are exporting with signs

                            If md_TotalDebit <> md_TotalCredit Then
                                lt_Overage = md_TotalDebit - md_TotalCredit
                                lt_Overage = lt_Overage * -1
                            End If

                            If le_IncAdjustments = cEnumB.ppExpandExport.AdjustToCheck Then

                                'Determine if the debit or credit total is off in the grouped allocations by job
                                If md_TotalDebit <> md_TotalJobDebit OrElse lt_Overage <> 0 Then

                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = "Adjustment for Rounding"
                                    lo_RowTemp.CoId = 1
                                    lo_RowTemp.Amount = (md_TotalDebit - md_TotalJobDebit) + lt_Overage
                                    lo_RowTemp.JobTitle = ls_EmacctTitle
                                    ' All three job level slots are 1 here, so the adjustment is
                                    ' tied only to the account in IdJob and not to any job
                                    ' grouping.
                                    lo_RowTemp.IdJob = li_AdjMaxIndex
                                    lo_RowTemp.Family = cEnum.ExFamily.Adjustments
                                    lo_RowTemp.Category = cEnumB.ExCategory.Payroll
                                    lo_RowTemp.IdJobCHJ1 = 1
                                    lo_RowTemp.IdJobCHJ2 = 1
                                    lo_RowTemp.IdJobCHJ3 = 1
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Py.PayDate
                                    lo_RowTemp.Employee = lo_Em
                                    lo_RowTemp.Payroll = lo_Py
                                    ' In col mode the adjustment row joins the collected rows; the
                                    ' matching family check after the account pass writes such
                                    ' rows.
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        lo_RowTemp.NoEmInfo = False
                                        mo_AllPayrollItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPyAL
                                            If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File
                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                                'Determine if the debit or credit total is off
                                If md_TotalCredit <> md_TotalJobCredit Then
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = "Adjustment for Rounding"
                                    lo_RowTemp.CoId = 1
                                    lo_RowTemp.Amount = md_TotalCredit - md_TotalJobCredit
                                    lo_RowTemp.JobTitle = ls_EmacctTitle
                                    lo_RowTemp.IdJob = li_AdjMaxIndex
                                    lo_RowTemp.Family = cEnum.ExFamily.Balance
                                    lo_RowTemp.Category = cEnumB.ExCategory.Payroll
                                    lo_RowTemp.IdJobCHJ1 = 1
                                    lo_RowTemp.IdJobCHJ2 = 1
                                    lo_RowTemp.IdJobCHJ3 = 1
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Py.PayDate
                                    lo_RowTemp.Employee = lo_Em
                                    lo_RowTemp.Payroll = lo_Py
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        lo_RowTemp.NoEmInfo = False
                                        mo_AllPayrollItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPyAL
                                            If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File
                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            ElseIf le_IncAdjustments = cEnumB.ppExpandExport.AdjustByLine Then
                                lt_TotalCreditSum += md_TotalCredit
                                lt_TotalDebitSum += md_TotalDebit
                                lt_TotalJobCreditSum += md_TotalJobCredit
                                lt_TotalJobDebitSum += md_TotalJobDebit
                            End If
                            ' Resetting the four totals and the overage here keeps each record's
                            ' comparison separate from the next record's.
                            md_TotalCredit = 0
                            md_TotalDebit = 0
                            md_TotalJobCredit = 0
                            md_TotalJobDebit = 0
                            lt_Overage = 0

                            ' Sets the NoExport switch that the skip test above reads, so the
                            ' record counts as exported; this also happens for reversed records.
                            lo_Py.ThrowSwitch(cEnum.PySwitches.NoExport, True)
                        End If
                    Else
                        ' Only active records are counted as skipped.
                        If lo_Py.Status = cEnum.Status.active Then
                            mu_Log.PySkipped += 1
                        End If
                    End If
                Next

                ' PyCount counts active records only, so when every exported record was reversed,
                ' the grouped pass and the by-line adjustments below do not run.
                If mu_Log.PyCount > 0 Then
                    ' Grouped pass: the collected rows are written per account of mo_Ex.PyAL
                    ' instead of per record.
                    If le_Sort = cEnumB.ppExpandExport.col Then
                        lv_JbFactor1 = Nothing
                        lv_JbFactor2 = Nothing
                        lv_JbFactor3 = Nothing
                        lv_JbFactorX = Nothing
                        lc_JobTempAL1.Clear()
                        lc_JobTempAL2.Clear()
                        lc_JobTempAL3.Clear()

                        ' Loads every job of the modifier's table in ListPosition order; these
                        ' entries carry only an Id and a Title, and their order sets the order of
                        ' the summary lines.
                        Select Case me_Modifier
                            Case cEnumB.ExModifier.dp
                                ls_Sql = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
                                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                lo_DR = lo_Cmd.ExecuteReader
                            Case cEnumB.ExModifier.j1
                                ls_Sql = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                lo_DR = lo_Cmd.ExecuteReader
                            Case cEnumB.ExModifier.j2
                                ls_Sql = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                lo_DR = lo_Cmd.ExecuteReader
                            Case cEnumB.ExModifier.j3
                                ls_Sql = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                lo_DR = lo_Cmd.ExecuteReader
                        End Select
                        ' lo_DR was set in one of the four cases above; the modifier can only hold
                        ' one of those four values at this point.
                        Do While lo_DR.Read()
                            lv_JbFactor1.IdJob = CInt(lo_DR("Id"))
                            lv_JbFactor1.JobTitle = CStr(lo_DR("Title"))
                            mo_JbFactorAL.Add(lv_JbFactor1)
                        Loop
                        lo_DR.Close()

                        'This is to tap into the Job Grouping Settings only if the 'Export Totals by Job Grouping settings' option is ON in an Export
                        For Each lo_BreakoutData In go_RpController.BreakoutAL
                            If (lo_BreakoutData.Status = cEnum.Status.active And lo_BreakoutData.ListPosition = 0) Then
                                lv_JbFactor2 = Nothing
                                Select Case lo_BreakoutData.Breakout
                                    Case cEnumB.Breakout.Dp
                                        ls_Sql = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor2.Breakout = cEnumB.Breakout.Dp
                                    Case cEnumB.Breakout.J2
                                        ls_Sql = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor2.Breakout = cEnumB.Breakout.J2
                                    Case cEnumB.Breakout.J3
                                        ls_Sql = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor2.Breakout = cEnumB.Breakout.J3
                                    Case Else
                                        ls_Sql = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor2.Breakout = cEnumB.Breakout.J1
                                End Select
                                Do While lo_DR.Read()
                                    lv_JbFactor2.IdJob = CInt(lo_DR("Id"))
                                    lv_JbFactor2.JobTitle = CStr(lo_DR("Title"))
                                    lc_JobTempAL1.Add(lv_JbFactor2)
                                Loop
                                lo_DR.Close()
                            End If
                            If (lo_BreakoutData.Status = cEnum.Status.active And lo_BreakoutData.ListPosition = 1) Then
                                lv_JbFactor3 = Nothing
                                Select Case lo_BreakoutData.Breakout
                                    Case cEnumB.Breakout.Dp
                                        ls_Sql = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor3.Breakout = cEnumB.Breakout.Dp
                                    Case cEnumB.Breakout.J2
                                        ls_Sql = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor3.Breakout = cEnumB.Breakout.J2
                                    Case cEnumB.Breakout.J3
                                        ls_Sql = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor3.Breakout = cEnumB.Breakout.J3
                                    Case Else
                                        ls_Sql = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor3.Breakout = cEnumB.Breakout.J1
                                End Select
                                Do While lo_DR.Read()
                                    lv_JbFactor3.IdJob = CInt(lo_DR("Id"))
                                    lv_JbFactor3.JobTitle = CStr(lo_DR("Title"))
                                    lc_JobTempAL2.Add(lv_JbFactor3)
                                Loop
                                lo_DR.Close()
                            End If
                            If (lo_BreakoutData.Status = cEnum.Status.active And lo_BreakoutData.ListPosition = 2) Then
                                lv_JbFactorX = Nothing
                                Select Case lo_BreakoutData.Breakout
                                    Case cEnumB.Breakout.Dp
                                        ls_Sql = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactorX.Breakout = cEnumB.Breakout.Dp
                                    Case cEnumB.Breakout.J2
                                        ls_Sql = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactorX.Breakout = cEnumB.Breakout.J2
                                    Case cEnumB.Breakout.J3
                                        ls_Sql = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactorX.Breakout = cEnumB.Breakout.J3
                                    Case Else
                                        ls_Sql = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactorX.Breakout = cEnumB.Breakout.J1
                                End Select
                                Do While lo_DR.Read()
                                    lv_JbFactorX.IdJob = CInt(lo_DR("Id"))
                                    lv_JbFactorX.JobTitle = CStr(lo_DR("Title"))
                                    lc_JobTempAL3.Add(lv_JbFactorX)
                                Loop
                                lo_DR.Close()
                            End If
                        Next
                        ' The running sums start at zero and are reset after each line written, so
                        ' each group begins with empty sums.
                        lt_SumNextPayItem = 0
                        lc_RowDataTemp = Nothing
                        ' Accounts are walked in the order of mo_Ex.PyAL, so that order sets the
                        ' order of the account groups in the file.
                        For Each lo_ExAcct In mo_Ex.PyAL
                            li_ProgressColl += 1
                            fMain.ProgressUpdate(li_ProgressColl, "")
                            ' ParseStrings supplies, for this account's family and item, whether
                            ' it was found, its summary-or-detail choice and the one-job flag.
                            lc_ParseInfo = ParseStrings(cEnumB.ExCategory.Payroll, lo_ExAcct.Family, lo_ExAcct.IdItem)
                            lb_EmAcctOneJob = lc_ParseInfo.EmAcctOneJob
                            lc_TaxDedCalc = lc_ParseInfo.TaxDedCalc
                            ' An account without parsed settings is written in detail, one line
                            ' per row.
                            If lc_ParseInfo.ItemFound = False Then
                                le_ByCoId = cEnumB.ppExpandExport.Detail
                            Else
                                le_ByCoId = lc_ParseInfo.SummaryDetail
                            End If
                            ' SummaryJob writes one total per job and grouping, Summary writes one
                            ' total per account, and anything else writes each matching row as its
                            ' own line.
                            Select Case le_ByCoId
                                Case cEnumB.ppExpandExport.SummaryJob
                                    ' The depth of grouping follows the number of active
                                    ' breakouts: with 0 or 1 the modifier's job list alone, with 2
                                    ' the first breakout times the jobs, with 3 the first two
                                    ' breakouts times the jobs, and with more, the first three
                                    ' breakouts times the jobs.
                                    Select Case mi_MaxIndex
                                        Case 0, 1
                                            ' For each job, rows of this account's item (CoId) and
                                            ' family on that job are summed and written as one
                                            ' line without employee details. Example: two records
                                            ' with 100.00 and 50.00 for the same item on job 7
                                            ' give one line of 150.00 for job 7.
                                            For Each lv_JbFactor1 In mo_JbFactorAL
                                                For Each lo_RowTemp In mo_AllPayrollItemsAL
                                                    If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family Then
                                                        If lo_RowTemp.IdJob = lv_JbFactor1.IdJob Then
                                                            lt_SumNextPayItem += lo_RowTemp.Amount
                                                            lt_SumNextHourItem += lo_RowTemp.Hours
                                                            lc_RowDataTemp = lo_RowTemp
                                                        End If
                                                    End If
                                                Next
                                                ' A group with no match, or whose amounts add up to
                                                ' 0, writes no line.
                                                If lt_SumNextPayItem <> 0 Then
                                                    lc_RowDataTemp.Amount = lt_SumNextPayItem
                                                    lc_RowDataTemp.Hours = lt_SumNextHourItem
                                                    lc_RowDataTemp.NoEmInfo = True
                                                    lc_RowDataTemp.SummaryByJob = True
                                                    li_il = 0
                                                    ls_File = ms_Delimiter
                                                    If mb_UseFixedWidth Then
                                                        ms_Line = New StringBuilder
                                                        ms_Line.Length = mi_MaxRecord
                                                    End If
                                                    For Each ls_Op In mo_ColHeaderPyAL
                                                        If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                                        FieldExport(ls_Op, lc_RowDataTemp)
                                                        li_il += 1
                                                    Next
                                                    ms_Delimiter = ls_File
                                                    If mb_UseFixedWidth Then
                                                        ms_Line.Length = mi_MaxRecord
                                                        mo_Stream.WriteLine(ms_Line)
                                                    Else
                                                        mo_Stream.WriteLine()
                                                    End If
                                                    lt_SumNextPayItem = 0
                                                    lt_SumNextHourItem = 0
                                                End If
                                            Next
                                        ' Each entry of the first breakout narrows the rows before
                                        ' the job totals: a Dp entry is compared with the record's
                                        ' IdDp, and J1, J2 or J3 entries with the row's matching
                                        ' IdJobCHJ slot.
                                        Case 2
                                            For Each lv_JbFactor2 In lc_JobTempAL1
                                                For Each lv_JbFactor1 In mo_JbFactorAL
                                                    For Each lo_RowTemp In mo_AllPayrollItemsAL
                                                        lb_JobMatch = False
                                                        Select Case lv_JbFactor2.Breakout
                                                            Case cEnumB.Breakout.Dp
                                                                If lv_JbFactor2.IdJob = lo_RowTemp.Payroll.IdDp Then lb_JobMatch = True
                                                            Case cEnumB.Breakout.J2
                                                                If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                            Case cEnumB.Breakout.J3
                                                                If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                            Case cEnumB.Breakout.J1
                                                                If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                        End Select
                                                        If lb_JobMatch = True Then
                                                            If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family Then
                                                                If lo_RowTemp.IdJob = lv_JbFactor1.IdJob Then
                                                                    lt_SumNextPayItem += lo_RowTemp.Amount
                                                                    lt_SumNextHourItem += lo_RowTemp.Hours
                                                                    lc_RowDataTemp = lo_RowTemp
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                    ' Lines come out in breakout order first and job
                                                    ' order within it, both following ListPosition.
                                                    If lt_SumNextPayItem <> 0 Then
                                                        lc_RowDataTemp.Amount = lt_SumNextPayItem
                                                        lc_RowDataTemp.Hours = lt_SumNextHourItem
                                                        lc_RowDataTemp.NoEmInfo = True
                                                        lc_RowDataTemp.SummaryByJob = True
                                                        li_il = 0
                                                        ls_File = ms_Delimiter
                                                        If mb_UseFixedWidth Then
                                                            ms_Line = New StringBuilder
                                                            ms_Line.Length = mi_MaxRecord
                                                        End If
                                                        For Each ls_Op In mo_ColHeaderPyAL
                                                            If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                                            FieldExport(ls_Op, lc_RowDataTemp)
                                                            li_il += 1
                                                        Next
                                                        ms_Delimiter = ls_File
                                                        If mb_UseFixedWidth Then
                                                            ms_Line.Length = mi_MaxRecord
                                                            mo_Stream.WriteLine(ms_Line)
                                                        Else
                                                            mo_Stream.WriteLine()
                                                        End If
                                                        lt_SumNextPayItem = 0
                                                        lt_SumNextHourItem = 0
                                                    End If
                                                Next
                                            Next
                                        ' A row must match both the first and the second breakout
                                        ' entry before it is summed for a job.
                                        Case 3
                                            For Each lv_JbFactor2 In lc_JobTempAL1
                                                For Each lv_JbFactor3 In lc_JobTempAL2
                                                    For Each lv_JbFactor1 In mo_JbFactorAL
                                                        For Each lo_RowTemp In mo_AllPayrollItemsAL
                                                            lb_JobMatch = False
                                                            Select Case lv_JbFactor2.Breakout
                                                                Case cEnumB.Breakout.Dp
                                                                    If lv_JbFactor2.IdJob = lo_RowTemp.Payroll.IdDp Then lb_JobMatch = True
                                                                Case cEnumB.Breakout.J2
                                                                    If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                                Case cEnumB.Breakout.J3
                                                                    If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                                Case cEnumB.Breakout.J1
                                                                    If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                            End Select
                                                            If lb_JobMatch = True Then
                                                                ' Clearing the flag before the second test makes the
                                                                ' result an AND of both tests; a row that matched
                                                                ' only the first breakout does not count.
                                                                lb_JobMatch = False
                                                                Select Case lv_JbFactor3.Breakout
                                                                    Case cEnumB.Breakout.Dp
                                                                        If lv_JbFactor3.IdJob = lo_RowTemp.Payroll.IdDp Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J2
                                                                        If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J3
                                                                        If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J1
                                                                        If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                                End Select
                                                            End If
                                                            If lb_JobMatch = True Then
                                                                If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family Then
                                                                    If lo_RowTemp.IdJob = lv_JbFactor1.IdJob Then
                                                                        lt_SumNextPayItem += lo_RowTemp.Amount
                                                                        lt_SumNextHourItem += lo_RowTemp.Hours
                                                                        lc_RowDataTemp = lo_RowTemp
                                                                    End If
                                                                End If
                                                            End If
                                                        Next
                                                        If lt_SumNextPayItem <> 0 Then
                                                            lc_RowDataTemp.Amount = lt_SumNextPayItem
                                                            lc_RowDataTemp.Hours = lt_SumNextHourItem
                                                            lc_RowDataTemp.NoEmInfo = True
                                                            lc_RowDataTemp.SummaryByJob = True
                                                            li_il = 0
                                                            ls_File = ms_Delimiter
                                                            If mb_UseFixedWidth Then
                                                                ms_Line = New StringBuilder
                                                                ms_Line.Length = mi_MaxRecord
                                                            End If
                                                            For Each ls_Op In mo_ColHeaderPyAL
                                                                If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                                                FieldExport(ls_Op, lc_RowDataTemp)
                                                                li_il += 1
                                                            Next
                                                            ms_Delimiter = ls_File
                                                            If mb_UseFixedWidth Then
                                                                ms_Line.Length = mi_MaxRecord
                                                                mo_Stream.WriteLine(ms_Line)
                                                            Else
                                                                mo_Stream.WriteLine()
                                                            End If
                                                            lt_SumNextPayItem = 0
                                                            lt_SumNextHourItem = 0
                                                        End If
                                                    Next
                                                Next
                                            Next
                                        ' Three breakout levels must all match; entries beyond
                                        ' list position 2 play no part in the match.
                                        Case Else
                                            For Each lv_JbFactor2 In lc_JobTempAL1
                                                For Each lv_JbFactor3 In lc_JobTempAL2
                                                    For Each lv_JbFactorX In lc_JobTempAL3
                                                        For Each lv_JbFactor1 In mo_JbFactorAL
                                                            For Each lo_RowTemp In mo_AllPayrollItemsAL
                                                                lb_JobMatch = False
                                                                Select Case lv_JbFactor2.Breakout
                                                                    Case cEnumB.Breakout.Dp
                                                                        If lv_JbFactor2.IdJob = lo_RowTemp.Payroll.IdDp Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J2
                                                                        If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J3
                                                                        If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J1
                                                                        If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                                End Select
                                                                If lb_JobMatch = True Then
                                                                    lb_JobMatch = False
                                                                    Select Case lv_JbFactor3.Breakout
                                                                        Case cEnumB.Breakout.Dp
                                                                            If lv_JbFactor3.IdJob = lo_RowTemp.Payroll.IdDp Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J2
                                                                            If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J3
                                                                            If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J1
                                                                            If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                                    End Select
                                                                End If
                                                                ' The third test again starts from a cleared flag,
                                                                ' so all three breakout entries must match the row.
                                                                If lb_JobMatch = True Then
                                                                    lb_JobMatch = False
                                                                    Select Case lv_JbFactorX.Breakout
                                                                        Case cEnumB.Breakout.Dp
                                                                            If lv_JbFactorX.IdJob = lo_RowTemp.Payroll.IdDp Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J2
                                                                            If lv_JbFactorX.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J3
                                                                            If lv_JbFactorX.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J1
                                                                            If lv_JbFactorX.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                                    End Select
                                                                End If
                                                                If lb_JobMatch = True Then
                                                                    If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family Then
                                                                        If lo_RowTemp.IdJob = lv_JbFactor1.IdJob Then
                                                                            lt_SumNextPayItem += lo_RowTemp.Amount
                                                                            lt_SumNextHourItem += lo_RowTemp.Hours
                                                                            lc_RowDataTemp = lo_RowTemp
                                                                        End If
                                                                    End If
                                                                End If
                                                            Next
                                                            If lt_SumNextPayItem <> 0 Then
                                                                lc_RowDataTemp.Amount = lt_SumNextPayItem
                                                                lc_RowDataTemp.Hours = lt_SumNextHourItem
                                                                lc_RowDataTemp.NoEmInfo = True
                                                                lc_RowDataTemp.SummaryByJob = True
                                                                li_il = 0
                                                                ls_File = ms_Delimiter
                                                                If mb_UseFixedWidth Then
                                                                    ms_Line = New StringBuilder
                                                                    ms_Line.Length = mi_MaxRecord
                                                                End If
                                                                For Each ls_Op In mo_ColHeaderPyAL
                                                                    If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                                                    FieldExport(ls_Op, lc_RowDataTemp)
                                                                    li_il += 1
                                                                Next
                                                                ms_Delimiter = ls_File
                                                                If mb_UseFixedWidth Then
                                                                    ms_Line.Length = mi_MaxRecord
                                                                    mo_Stream.WriteLine(ms_Line)
                                                                Else
                                                                    mo_Stream.WriteLine()
                                                                End If
                                                                lt_SumNextPayItem = 0
                                                                lt_SumNextHourItem = 0
                                                            End If
                                                        Next
                                                    Next
                                                Next
                                            Next
                                    End Select
                                ' Summary: every row of this item and family whose job is in the
                                ' modifier's list is added into one total for the whole account.
                                Case cEnumB.ppExpandExport.Summary
                                    For Each lo_RowTemp In mo_AllPayrollItemsAL
                                        For Each lv_JbFactor1 In mo_JbFactorAL
                                            If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family AndAlso lo_RowTemp.IdJob = lv_JbFactor1.IdJob Then
                                                ls_Name = lo_ExAcct.Title
                                                lt_SumNextPayItem += lo_RowTemp.Amount
                                                lt_SumNextHourItem += lo_RowTemp.Hours
                                                lc_RowDataTemp = lo_RowTemp
                                                ' The key part is the family's numeric value and the
                                                ' CoId joined by a colon, e.g. CoId 3 gives a key
                                                ' ending in ":3"; it names the per-item account
                                                ' setting read below.
                                                ls_ItemTitle = CStr(lo_RowTemp.Family) & ":" & CStr(lo_RowTemp.CoId)
                                            End If
                                        Next
                                    Next
                                    ' The summed row is moved onto the account chosen for the
                                    ' item: net pay uses the modifier's net pay account and every
                                    ' other family uses its per-item setting, defaulting to Id 1,
                                    ' with the title read back through clsCoJob.GetTitle.
                                    If lt_SumNextPayItem <> 0 Then
                                        lc_RowDataTemp.Amount = lt_SumNextPayItem
                                        lc_RowDataTemp.Hours = lt_SumNextHourItem
                                        Select Case me_Modifier
                                            Case cEnumB.ExModifier.dp
                                                If lc_RowDataTemp.Family = cEnum.ExFamily.Net Then
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("Dp NetPay PyAcct", "1"))
                                                Else
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("DpAcctPy:" & ls_ItemTitle, "1"))
                                                End If
                                                lc_RowDataTemp.JobTitle = clsCoJob.GetTitle(lc_RowDataTemp.IdJob, cEnum.JobType.Department)
                                            Case cEnumB.ExModifier.j1
                                                If lc_RowDataTemp.Family = cEnum.ExFamily.Net Then
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J1 NetPay PyAcct", "1"))
                                                Else
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J1AcctPy:" & ls_ItemTitle, "1"))
                                                End If
                                                lc_RowDataTemp.JobTitle = clsCoJob.GetTitle(lc_RowDataTemp.IdJob, cEnum.JobType.J1)
                                                lc_RowDataTemp.IdJobCHJ1 = lc_RowDataTemp.IdJob
                                            Case cEnumB.ExModifier.j2
                                                If lc_RowDataTemp.Family = cEnum.ExFamily.Net Then
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J2 NetPay PyAcct", "1"))
                                                Else
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J2AcctPy:" & ls_ItemTitle, "1"))
                                                End If
                                                lc_RowDataTemp.JobTitle = clsCoJob.GetTitle(lc_RowDataTemp.IdJob, cEnum.JobType.J2)
                                                lc_RowDataTemp.IdJobCHJ2 = lc_RowDataTemp.IdJob
                                            Case cEnumB.ExModifier.j3
                                                If lc_RowDataTemp.Family = cEnum.ExFamily.Net Then
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J3 NetPay PyAcct", "1"))
                                                Else
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J3AcctPy:" & ls_ItemTitle, "1"))
                                                End If
                                                lc_RowDataTemp.JobTitle = clsCoJob.GetTitle(lc_RowDataTemp.IdJob, cEnum.JobType.J3)
                                                lc_RowDataTemp.IdJobCHJ3 = lc_RowDataTemp.IdJob
                                        End Select
                                        ' Summary lines carry no employee details and are flagged
                                        ' as job summaries.
                                        lc_RowDataTemp.NoEmInfo = True
                                        lc_RowDataTemp.SummaryByJob = True

                                        ' The slots are set again after the lookup: the account Id
                                        ' goes in the modifier's slot and the others become 1,
                                        ' while the dp modifier puts 1 in all three.
                                        Select Case me_Modifier
                                            Case cEnumB.ExModifier.dp
                                                lc_RowDataTemp.IdJobCHJ1 = 1
                                                lc_RowDataTemp.IdJobCHJ2 = 1
                                                lc_RowDataTemp.IdJobCHJ3 = 1
                                            Case cEnumB.ExModifier.j1
                                                lc_RowDataTemp.IdJobCHJ1 = lc_RowDataTemp.IdJob
                                                lc_RowDataTemp.IdJobCHJ2 = 1
                                                lc_RowDataTemp.IdJobCHJ3 = 1
                                            Case cEnumB.ExModifier.j2
                                                lc_RowDataTemp.IdJobCHJ1 = 1
                                                lc_RowDataTemp.IdJobCHJ2 = lc_RowDataTemp.IdJob
                                                lc_RowDataTemp.IdJobCHJ3 = 1
                                            Case cEnumB.ExModifier.j3
                                                lc_RowDataTemp.IdJobCHJ1 = 1
                                                lc_RowDataTemp.IdJobCHJ2 = 1
                                                lc_RowDataTemp.IdJobCHJ3 = lc_RowDataTemp.IdJob
                                        End Select
                                        ' The flag is raised only while this summary line's
                                        ' columns are exported and is lowered right after the line
                                        ' is written.
                                        If mb_LeaveOneJobBlank Then
                                            mb_OKItemBlank = True
                                        End If
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPyAL
                                            If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lc_RowDataTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File
                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                        mb_OKItemBlank = False
                                        lt_SumNextPayItem = 0
                                        lt_SumNextHourItem = 0
                                    End If
                                ' Detail: each collected row of this item and family becomes its
                                ' own line, in the order the rows were collected.
                                Case Else
                                    For Each lo_RowTemp In mo_AllPayrollItemsAL
                                        ' Default File Details Export
                                        If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family Then
                                            li_il = 0
                                            ls_File = ms_Delimiter
                                            If mb_UseFixedWidth Then
                                                ms_Line = New StringBuilder
                                                ms_Line.Length = mi_MaxRecord
                                            End If
                                            For Each ls_Op In mo_ColHeaderPyAL
                                                If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                                ' With the one-job option, the row's job is replaced
                                                ' by the account set for the item, or the net pay
                                                ' account for net pay rows, in the same way as for
                                                ' summary lines; the replacement is worked out again
                                                ' for each column.
                                                If lb_EmAcctOneJob Then ' Apply One Job Check
                                                    ls_ItemTitle = CStr(lo_RowTemp.Family) & ":" & CStr(lo_RowTemp.CoId)
                                                    Select Case me_Modifier
                                                        Case cEnumB.ExModifier.dp
                                                            If lo_RowTemp.Family = cEnum.ExFamily.Net Then
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("Dp NetPay PyAcct", "1"))
                                                            Else
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("DpAcctPy:" & ls_ItemTitle, "1"))
                                                            End If
                                                            lo_RowTemp.JobTitle = clsCoJob.GetTitle(lo_RowTemp.IdJob, cEnum.JobType.Department)
                                                        Case cEnumB.ExModifier.j1
                                                            If lo_RowTemp.Family = cEnum.ExFamily.Net Then
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J1 NetPay PyAcct", "1"))
                                                            Else
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J1AcctPy:" & ls_ItemTitle, "1"))
                                                            End If
                                                            lo_RowTemp.JobTitle = clsCoJob.GetTitle(lo_RowTemp.IdJob, cEnum.JobType.J1)
                                                            lo_RowTemp.IdJobCHJ1 = lo_RowTemp.IdJob
                                                        Case cEnumB.ExModifier.j2
                                                            If lo_RowTemp.Family = cEnum.ExFamily.Net Then
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J2 NetPay PyAcct", "1"))
                                                            Else
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J2AcctPy:" & ls_ItemTitle, "1"))
                                                            End If
                                                            lo_RowTemp.JobTitle = clsCoJob.GetTitle(lo_RowTemp.IdJob, cEnum.JobType.J2)
                                                            lo_RowTemp.IdJobCHJ2 = lo_RowTemp.IdJob
                                                        Case cEnumB.ExModifier.j3
                                                            If lo_RowTemp.Family = cEnum.ExFamily.Net Then
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J3 NetPay PyAcct", "1"))
                                                            Else
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J3AcctPy:" & ls_ItemTitle, "1"))
                                                            End If
                                                            lo_RowTemp.JobTitle = clsCoJob.GetTitle(lo_RowTemp.IdJob, cEnum.JobType.J3)
                                                            lo_RowTemp.IdJobCHJ3 = lo_RowTemp.IdJob
                                                    End Select

                                                    ' Header entries are colon-separated with a number
                                                    ' first, so an entry whose first part is not a
                                                    ' number fails the conversion and ends the export
                                                    ' through the Catch blocks.
                                                    ls_OpParts = ls_Op.Split(":"c)
                                                    ' For columns with code 10, only the slot that
                                                    ' belongs to the modifier keeps its value and the
                                                    ' other slots read 1; with the dp modifier all three
                                                    ' read 1.
                                                    If CInt(ls_OpParts(0)) = 10 Then
                                                        li_CHJ1 = lo_RowTemp.IdJobCHJ1
                                                        li_CHJ2 = lo_RowTemp.IdJobCHJ2
                                                        li_CHJ3 = lo_RowTemp.IdJobCHJ3
                                                        Select Case me_Modifier
                                                            Case cEnumB.ExModifier.dp
                                                                lo_RowTemp.IdJobCHJ1 = 1
                                                                lo_RowTemp.IdJobCHJ2 = 1
                                                                lo_RowTemp.IdJobCHJ3 = 1
                                                            Case cEnumB.ExModifier.j1
                                                                lo_RowTemp.IdJobCHJ2 = 1
                                                                lo_RowTemp.IdJobCHJ3 = 1
                                                            Case cEnumB.ExModifier.j2
                                                                lo_RowTemp.IdJobCHJ1 = 1
                                                                lo_RowTemp.IdJobCHJ3 = 1
                                                            Case cEnumB.ExModifier.j3
                                                                lo_RowTemp.IdJobCHJ1 = 1
                                                                lo_RowTemp.IdJobCHJ2 = 1
                                                        End Select
                                                        FieldExport(ls_Op, lo_RowTemp)
                                                        ' The saved slot values are put back so the columns
                                                        ' that follow see the row's own job levels again.
                                                        lo_RowTemp.IdJobCHJ1 = li_CHJ1
                                                        lo_RowTemp.IdJobCHJ2 = li_CHJ2
                                                        lo_RowTemp.IdJobCHJ3 = li_CHJ3
                                                    Else
                                                        FieldExport(ls_Op, lo_RowTemp)
                                                    End If
                                                Else
                                                    FieldExport(ls_Op, lo_RowTemp)
                                                End If
                                                li_il += 1
                                            Next
                                            ms_Delimiter = ls_File
                                            If mb_UseFixedWidth Then
                                                ms_Line.Length = mi_MaxRecord
                                                mo_Stream.WriteLine(ms_Line)
                                            Else
                                                mo_Stream.WriteLine()
                                            End If
                                        End If
                                    Next
                            End Select
                        Next
                        ' With per-record adjustments in col mode, one more progress step is taken
                        ' and the collected rows whose family values are 500 and then 501 are
                        ' written after all account groups, each family in collection order.
                        If le_IncAdjustments = cEnumB.ppExpandExport.AdjustToCheck Then
                            li_ProgressColl += 1
                            fMain.ProgressUpdate(li_ProgressColl, "")
                            'Employer Taxes Adjustments
                            For Each lo_RowTemp In mo_AllPayrollItemsAL
                                ' The family is compared as its integer value.
                                If 500 = CInt(lo_RowTemp.Family) Then
                                    li_il = 0
                                    ls_File = ms_Delimiter
                                    If mb_UseFixedWidth Then
                                        ms_Line = New StringBuilder
                                        ms_Line.Length = mi_MaxRecord
                                    End If
                                    For Each ls_Op In mo_ColHeaderPyAL
                                        If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                        FieldExport(ls_Op, lo_RowTemp)
                                        li_il += 1
                                    Next
                                    ms_Delimiter = ls_File
                                    If mb_UseFixedWidth Then
                                        ms_Line.Length = mi_MaxRecord
                                        mo_Stream.WriteLine(ms_Line)
                                    Else
                                        mo_Stream.WriteLine()
                                    End If
                                End If
                            Next
                            'Net Pay
                            For Each lo_RowTemp In mo_AllPayrollItemsAL
                                If 501 = CInt(lo_RowTemp.Family) Then
                                    li_il = 0
                                    ls_File = ms_Delimiter
                                    If mb_UseFixedWidth Then
                                        ms_Line = New StringBuilder
                                        ms_Line.Length = mi_MaxRecord
                                    End If
                                    For Each ls_Op In mo_ColHeaderPyAL
                                        If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                        FieldExport(ls_Op, lo_RowTemp)
                                        li_il += 1
                                    Next
                                    ms_Delimiter = ls_File
                                    If mb_UseFixedWidth Then
                                        ms_Line.Length = mi_MaxRecord
                                        mo_Stream.WriteLine(ms_Line)
                                    Else
                                        mo_Stream.WriteLine()
                                    End If
                                End If
                            Next
                        End If
                    End If
                    ' By-line adjustments are written once for the whole payroll section, in
                    ' either sort mode, from the four sums built up over all records.
                    If le_IncAdjustments = cEnumB.ppExpandExport.AdjustByLine Then
                        ' The overage is recomputed from the section sums in the same way as for a
                        ' single record: credit sum minus debit sum.
                        If lt_TotalDebitSum <> lt_TotalCreditSum Then
                            lt_Overage = lt_TotalDebitSum - lt_TotalCreditSum
                            lt_Overage = lt_Overage * -1
                        End If
                        ' Example: debit sum 5000.00, job debit sum 4999.98 and credit sum 4990.00
                        ' give an overage of -10.00 and an amount of 0.02 - 10.00 = -9.98 on the
                        ' adjustment account.
                        If lt_TotalDebitSum <> lt_TotalJobDebitSum OrElse lt_Overage <> 0 Then
                            lo_RowTemp.ItemTitle = "Adjustment for Rounding"
                            lo_RowTemp.CoId = 1
                            lo_RowTemp.Amount = (lt_TotalDebitSum - lt_TotalJobDebitSum) + lt_Overage
                            lo_RowTemp.JobTitle = ls_EmacctTitle
                            lo_RowTemp.IdJob = li_AdjMaxIndex
                            lo_RowTemp.Family = cEnum.ExFamily.Adjustments
                            lo_RowTemp.Category = cEnumB.ExCategory.Payroll
                            lo_RowTemp.IdJobCHJ1 = 1
                            lo_RowTemp.IdJobCHJ2 = 1
                            lo_RowTemp.IdJobCHJ3 = 1
                            ' The check number and pay date are the ones left by the last records
                            ' handled in the loop, and the line has no employee details.
                            lo_RowTemp.CheckNumber = ls_CheckNumber
                            lo_RowTemp.PayDate = lo_Py.PayDate
                            lo_RowTemp.NoEmInfo = True
                            ' Cleared here so the credit-side test that follows is not affected by
                            ' this overage.
                            lt_Overage = 0
                            li_il = 0
                            ls_File = ms_Delimiter
                            If mb_UseFixedWidth Then
                                ms_Line = New StringBuilder
                                ms_Line.Length = mi_MaxRecord
                            End If
                            For Each ls_Op In mo_ColHeaderPyAL
                                If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                FieldExport(ls_Op, lo_RowTemp)
                                li_il += 1
                            Next
                            ms_Delimiter = ls_File
                            If mb_UseFixedWidth Then
                                ms_Line.Length = mi_MaxRecord
                                mo_Stream.WriteLine(ms_Line)
                            Else
                                mo_Stream.WriteLine()
                            End If
                        End If
                        ' The credit-side line carries the difference between the summed credits
                        ' and their job-allocated part, with the Balance family. Example: 4990.00
                        ' less 4989.99 gives 0.01.
                        If lt_TotalCreditSum <> lt_TotalJobCreditSum Then
                            lo_RowTemp.ItemTitle = "Adjustment for Rounding"
                            lo_RowTemp.CoId = 1
                            lo_RowTemp.Amount = lt_TotalCreditSum - lt_TotalJobCreditSum
                            lo_RowTemp.JobTitle = ls_EmacctTitle
                            lo_RowTemp.IdJob = li_AdjMaxIndex
                            lo_RowTemp.Family = cEnum.ExFamily.Balance
                            lo_RowTemp.Category = cEnumB.ExCategory.Payroll
                            lo_RowTemp.IdJobCHJ1 = 1
                            lo_RowTemp.IdJobCHJ2 = 1
                            lo_RowTemp.IdJobCHJ3 = 1
                            lo_RowTemp.CheckNumber = ls_CheckNumber
                            lo_RowTemp.PayDate = lo_Py.PayDate
                            lo_RowTemp.NoEmInfo = True
                            li_il = 0
                            ls_File = ms_Delimiter
                            If mb_UseFixedWidth Then
                                ms_Line = New StringBuilder
                                ms_Line.Length = mi_MaxRecord
                            End If
                            For Each ls_Op In mo_ColHeaderPyAL
                                If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                FieldExport(ls_Op, lo_RowTemp)
                                li_il += 1
                            Next
                            ms_Delimiter = ls_File
                            If mb_UseFixedWidth Then
                                ms_Line.Length = mi_MaxRecord
                                mo_Stream.WriteLine(ms_Line)
                            Else
                                mo_Stream.WriteLine()
                            End If
                        End If
                    End If
                End If
            Else
                ' With payroll off, the log records that the section was not active and none of
                ' its settings above the section apply to any rows.
                mu_Log.IsPyActive = False
            End If
            ' The progress bar is ended after each section.
            fMain.ProgressEnd()
            '============================================================================
            ' TAX DEPOSIT EXPORT CODE IS BELOW
            '============================================================================
            If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) Then
                ' Any run that includes deposits leaves the modifier label out of the
                ' missing-account message.
                lb_F1099Yes = False
                mu_Log.IsPmtTaxActive = True
                lb_YesHead = CBool(mo_Ex.GetSetting("Include Header", "0"))
                ' A separate header line opens the tax deposit section when headers are on.
                If lb_YesHead Then
                    li_il = 0
                    ls_File = ms_Delimiter
                    If mb_UseFixedWidth Then
                        ms_Line = New StringBuilder
                        ms_Line.Length = mi_MaxRecord
                    End If
                    For Each ls_Op In mo_ColHeaderPyAL
                        If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                        GetFileHeader(ls_Op)
                        li_il += 1
                    Next
                    ms_Delimiter = ls_File
                    If mb_UseFixedWidth Then
                        ms_Line.Length = mi_MaxRecord
                        mo_Stream.WriteLine(ms_Line)
                    Else
                        mo_Stream.WriteLine()
                    End If
                End If
                ' Selects payments whose deposit setup is of the Tax type. No ORDER BY is given,
                ' so records come in the order the provider returns them.
                If li_CkActive = 0 Then
                    lo_Cmd.CommandText = _
                    "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                    "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND aCoDpo.TaxDed = " & CInt(cEnum.TaxDeductionType.Tax)
                Else
                    lo_Cmd.CommandText = _
                    "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                    "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND aPmt.IdCkAct = " & CStr(li_CkActive) & _
                    " AND aCoDpo.TaxDed = " & CInt(cEnum.TaxDeductionType.Tax)
                End If
                lo_DA = New OleDb.OleDbDataAdapter
                lo_DA.SelectCommand = lo_Cmd
                lo_DT = New DataTable
                lo_DA.Fill(lo_DT)
                ' The progress total is the number of deposit payments found.
                fMain.ProgressStart("Exporting Tax Deposit Data:", lo_DT.Rows.Count)
                li_ProgressColl = 0
                For Each lo_DRow In lo_DT.Rows
                    li_ProgressColl += 1
                    fMain.ProgressUpdate(li_ProgressColl, "")
                    ' Payments are loaded with True as the second argument.
                    lo_Pmt = New clsPmt(CInt(lo_DRow("Id")), True)
                    ' The same re-export and skip rules as payroll apply: only active payments
                    ' have NoExport lifted, and reversed ones need the Reversing option.
                    If lb_AllItems = True Then
                        If (lo_Pmt.Status = cEnum.Status.active) AndAlso cGen.BitCheck(lo_Pmt.Switches, cEnum.PySwitches.NoExport) = True Then
                            lo_Pmt.Switches = cGen.BitReset(lo_Pmt.Switches, cEnum.PySwitches.NoExport)
                        End If
                    End If
                    If Not cGen.BitCheck(lo_Pmt.Switches, cEnum.PySwitches.NoExport) Then
                        If (lo_Pmt.Status = cEnum.Status.active) Or lb_ItemReversed Then
                            Select Case lo_Pmt.Status
                                Case cEnum.Status.active
                                    mu_Log.PmtTaxCount += 1
                                    mi_Reverser = 1
                                Case Else
                                    mu_Log.PmtTaxReversed += 1
                                    mi_Reverser = -1
                            End Select
                            ' The deposit setup supplies the payee name put on every line of this
                            ' payment.
                            lo_CoDpo = New clsCoDpo(lo_Pmt.IdCoDpo)

                            ' Payments share the per-account counters with payroll, so new numbers
                            ' keep rising within each checking account across sections.
                            Select Case ls_ChkCtl
                                Case "Existing"
                                    If lo_Pmt.CheckNumber < 0 Then ls_CheckNumber = "0" : Exit Select
                                    ls_CheckNumber = CStr(lo_Pmt.CheckNumber)
                                Case "To Be Printed"
                                    ls_CheckNumber = "PRINT"
                                Case Else
                                    ls_CheckNumber = CStr(li_CheckStartArr(lo_Pmt.IdCkAct))
                                    lo_Pmt.CheckNumber = li_CheckStartArr(lo_Pmt.IdCkAct)
                                    lo_Pmt.SaveCheckNumber()
                                    li_CheckStartArr(lo_Pmt.IdCkAct) += 1
                            End Select

                            ' Each nonzero payment line is written at once with the Taxes family
                            ' and the Deposits category; deposit rows are never collected for the
                            ' grouped pass, whatever the sort setting.
                            For Each lo_PmtLine In lo_Pmt.LineAL
                                If lo_PmtLine.Amount <> 0 Then
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = lo_PmtLine.Title
                                    ' CoId holds the line's IdCoDpoLine, and the job is fixed as
                                    ' "<None>" with Id 1 in every slot.
                                    lo_RowTemp.CoId = lo_PmtLine.IdCoDpoLine
                                    lo_RowTemp.Amount = lo_PmtLine.Amount
                                    lo_RowTemp.JobTitle = "<None>"
                                    lo_RowTemp.IdJob = 1
                                    lo_RowTemp.Family = cEnum.ExFamily.Taxes
                                    lo_RowTemp.Category = cEnumB.ExCategory.Deposits
                                    lo_RowTemp.IdJobCHJ1 = 1
                                    lo_RowTemp.IdJobCHJ2 = 1
                                    lo_RowTemp.IdJobCHJ3 = 1
                                    lo_RowTemp.NoEmInfo = True
                                    lo_RowTemp.SummaryByJob = True
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pmt.DateOfPayment
                                    lo_RowTemp.PayeeName = lo_CoDpo.Payee
                                    li_il = 0
                                    ls_File = ms_Delimiter
                                    If mb_UseFixedWidth Then
                                        ms_Line = New StringBuilder
                                        ms_Line.Length = mi_MaxRecord
                                    End If
                                    For Each ls_Op In mo_ColHeaderPyAL
                                        If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                        FieldExport(ls_Op, lo_RowTemp)
                                        li_il += 1
                                    Next
                                    ms_Delimiter = ls_File
                                    If mb_UseFixedWidth Then
                                        ms_Line.Length = mi_MaxRecord
                                        mo_Stream.WriteLine(ms_Line)
                                    Else
                                        mo_Stream.WriteLine()
                                    End If
                                End If
                            Next
                            ' One total line follows the detail lines, with CoId set to the
                            ' deposit setup Id and Amount to the payment amount; it is written
                            ' even when that amount is 0.
                            lo_RowTemp = Nothing
                            lo_RowTemp.ItemTitle = "Deposit Amount"
                            lo_RowTemp.CoId = lo_Pmt.IdCoDpo
                            lo_RowTemp.Amount = lo_Pmt.PaymentAmount
                            lo_RowTemp.JobTitle = "<None>"
                            lo_RowTemp.IdJob = 1
                            lo_RowTemp.Family = cEnum.ExFamily.Amount
                            lo_RowTemp.Category = cEnumB.ExCategory.Deposits
                            lo_RowTemp.IdJobCHJ1 = 1
                            lo_RowTemp.IdJobCHJ2 = 1
                            lo_RowTemp.IdJobCHJ3 = 1
                            lo_RowTemp.NoEmInfo = True
                            lo_RowTemp.SummaryByJob = True
                            lo_RowTemp.CheckNumber = ls_CheckNumber
                            lo_RowTemp.PayDate = lo_Pmt.DateOfPayment
                            lo_RowTemp.PayeeName = lo_CoDpo.Payee
                            li_il = 0
                            ls_File = ms_Delimiter
                            If mb_UseFixedWidth Then
                                ms_Line = New StringBuilder
                                ms_Line.Length = mi_MaxRecord
                            End If
                            For Each ls_Op In mo_ColHeaderPyAL
                                If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                FieldExport(ls_Op, lo_RowTemp)
                                li_il += 1
                            Next
                            ms_Delimiter = ls_File
                            If mb_UseFixedWidth Then
                                ms_Line.Length = mi_MaxRecord
                                mo_Stream.WriteLine(ms_Line)
                            Else
                                mo_Stream.WriteLine()
                            End If
                            ' Lines flagged as refunds are written again after the total under the
                            ' Refunds family, so a nonzero refund line appears twice in the file.
                            For Each lo_PmtLine In lo_Pmt.LineAL
                                If lo_PmtLine.Amount <> 0 And lo_PmtLine.IsRefund Then
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = lo_PmtLine.Title
                                    lo_RowTemp.CoId = lo_PmtLine.IdCoDpoLine
                                    lo_RowTemp.Amount = lo_PmtLine.Amount
                                    lo_RowTemp.JobTitle = "<None>"
                                    lo_RowTemp.IdJob = 1
                                    lo_RowTemp.Family = cEnum.ExFamily.Refunds
                                    lo_RowTemp.Category = cEnumB.ExCategory.Deposits
                                    lo_RowTemp.IdJobCHJ1 = 1
                                    lo_RowTemp.IdJobCHJ2 = 1
                                    lo_RowTemp.IdJobCHJ3 = 1
                                    lo_RowTemp.NoEmInfo = True
                                    lo_RowTemp.SummaryByJob = True
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pmt.DateOfPayment
                                    lo_RowTemp.PayeeName = lo_CoDpo.Payee
                                    li_il = 0
                                    ls_File = ms_Delimiter
                                    If mb_UseFixedWidth Then
                                        ms_Line = New StringBuilder
                                        ms_Line.Length = mi_MaxRecord
                                    End If
                                    For Each ls_Op In mo_ColHeaderPyAL
                                        If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                        FieldExport(ls_Op, lo_RowTemp)
                                        li_il += 1
                                    Next
                                    ms_Delimiter = ls_File
                                    If mb_UseFixedWidth Then
                                        ms_Line.Length = mi_MaxRecord
                                        mo_Stream.WriteLine(ms_Line)
                                    Else
                                        mo_Stream.WriteLine()
                                    End If
                                End If
                            Next
                            ' The payment is marked exported once all of its lines are written.
                            lo_Pmt.ThrowSwitch(cEnum.PySwitches.NoExport, True)
                        End If
                    Else
                        ' Only active payments count as skipped.
                        If lo_Pmt.Status = cEnum.Status.active Then
                            mu_Log.PmtTaxSkipped += 1
                        End If
                    End If
                Next
            End If
            fMain.ProgressEnd()
            '============================================================================
            ' DEDUCTION PAYMENT EXPORT CODE IS BELOW
            '============================================================================
            If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) Then
                mu_Log.IsPmtDedActive = True
                lb_F1099Yes = False
                ' The header flag still holds the value read at the start or in the deposit
                ' section, both from the same setting.
                If lb_YesHead Then
                    li_il = 0
                    ls_File = ms_Delimiter
                    If mb_UseFixedWidth Then
                        ms_Line = New StringBuilder
                        ms_Line.Length = mi_MaxRecord
                    End If
                    For Each ls_Op In mo_ColHeaderPyAL
                        If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                        GetFileHeader(ls_Op)
                        li_il += 1
                    Next
                    ms_Delimiter = ls_File
                    If mb_UseFixedWidth Then
                        ms_Line.Length = mi_MaxRecord
                        mo_Stream.WriteLine(ms_Line)
                    Else
                        mo_Stream.WriteLine()
                    End If
                End If
                ' Same query shape as the deposit section with the type switched to Ded; again no
                ' ORDER BY is given.
                If li_CkActive = 0 Then
                    lo_Cmd.CommandText = _
                    "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                    "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND aCoDpo.TaxDed = " & CInt(cEnum.TaxDeductionType.Ded)
                Else
                    lo_Cmd.CommandText = _
                    "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                    "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                    " AND aPmt.IdCkAct = " & CStr(li_CkActive) & _
                    " AND aCoDpo.TaxDed = " & CInt(cEnum.TaxDeductionType.Ded)
                End If
                lo_DA = New OleDb.OleDbDataAdapter
                lo_DA.SelectCommand = lo_Cmd
                lo_DT = New DataTable
                lo_DA.Fill(lo_DT)
                fMain.ProgressStart("Exporting Deduction Payment Data:", lo_DT.Rows.Count)
                li_ProgressColl = 0
                For Each lo_DRow In lo_DT.Rows
                    li_ProgressColl += 1
                    fMain.ProgressUpdate(li_ProgressColl, "")
                    lo_Pmt = New clsPmt(CInt(lo_DRow("Id")), True)
                    If lb_AllItems = True Then
                        If (lo_Pmt.Status = cEnum.Status.active) AndAlso cGen.BitCheck(lo_Pmt.Switches, cEnum.PySwitches.NoExport) = True Then
                            lo_Pmt.Switches = cGen.BitReset(lo_Pmt.Switches, cEnum.PySwitches.NoExport)
                        End If
                    End If
                    If Not cGen.BitCheck(lo_Pmt.Switches, cEnum.PySwitches.NoExport) Then
                        If (lo_Pmt.Status = cEnum.Status.active) Or lb_ItemReversed Then
                            Select Case lo_Pmt.Status
                                Case cEnum.Status.active
                                    mu_Log.PmtDedCount += 1
                                    mi_Reverser = 1
                                Case Else
                                    mu_Log.PmtDedReversed += 1
                                    mi_Reverser = -1
                            End Select
                            lo_CoDpo = New clsCoDpo(lo_Pmt.IdCoDpo)

                            ' Same numbering rules again, drawing on the counters as left by
                            ' payroll and deposits.
                            Select Case ls_ChkCtl
                                Case "Existing"
                                    If lo_Pmt.CheckNumber < 0 Then ls_CheckNumber = "0" : Exit Select
                                    ls_CheckNumber = CStr(lo_Pmt.CheckNumber)
                                Case "To Be Printed"
                                    ls_CheckNumber = "PRINT"
                                Case Else
                                    ls_CheckNumber = CStr(li_CheckStartArr(lo_Pmt.IdCkAct))
                                    lo_Pmt.CheckNumber = li_CheckStartArr(lo_Pmt.IdCkAct)
                                    lo_Pmt.SaveCheckNumber()
                                    li_CheckStartArr(lo_Pmt.IdCkAct) += 1
                            End Select

                            For Each lo_PmtLine In lo_Pmt.LineAL
                                If lo_PmtLine.Amount <> 0 Then
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = lo_PmtLine.Title
                                    lo_RowTemp.CoId = lo_PmtLine.IdCoDpoLine
                                    lo_RowTemp.Amount = lo_PmtLine.Amount
                                    lo_RowTemp.JobTitle = "<None>"
                                    lo_RowTemp.IdJob = 1
                                    ' Lines keep the Taxes family but take the Deductions
                                    ' category, which tells them apart from deposit lines.
                                    lo_RowTemp.Family = cEnum.ExFamily.Taxes
                                    lo_RowTemp.Category = cEnumB.ExCategory.Deductions
                                    lo_RowTemp.IdJobCHJ1 = 1
                                    lo_RowTemp.IdJobCHJ2 = 1
                                    lo_RowTemp.IdJobCHJ3 = 1
                                    lo_RowTemp.NoEmInfo = True
                                    lo_RowTemp.SummaryByJob = True
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pmt.DateOfPayment
                                    lo_RowTemp.PayeeName = lo_CoDpo.Payee

                                    li_il = 0
                                    ls_File = ms_Delimiter
                                    If mb_UseFixedWidth Then
                                        ms_Line = New StringBuilder
                                        ms_Line.Length = mi_MaxRecord
                                    End If
                                    For Each ls_Op In mo_ColHeaderPyAL
                                        If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                        FieldExport(ls_Op, lo_RowTemp)
                                        li_il += 1
                                    Next
                                    ms_Delimiter = ls_File
                                    If mb_UseFixedWidth Then
                                        ms_Line.Length = mi_MaxRecord
                                        mo_Stream.WriteLine(ms_Line)
                                    Else
                                        mo_Stream.WriteLine()
                                    End If
                                End If
                            Next
                            ' The payment total line, written even when the amount is 0.
                            lo_RowTemp = Nothing
                            lo_RowTemp.ItemTitle = "Deposit Amount"
                            lo_RowTemp.CoId = lo_Pmt.IdCoDpo
                            lo_RowTemp.Amount = lo_Pmt.PaymentAmount
                            lo_RowTemp.JobTitle = "<None>"
                            lo_RowTemp.IdJob = 1
                            lo_RowTemp.Family = cEnum.ExFamily.Amount
                            lo_RowTemp.Category = cEnumB.ExCategory.Deductions
                            lo_RowTemp.IdJobCHJ1 = 1
                            lo_RowTemp.IdJobCHJ2 = 1
                            lo_RowTemp.IdJobCHJ3 = 1
                            lo_RowTemp.NoEmInfo = True
                            lo_RowTemp.SummaryByJob = True
                            lo_RowTemp.CheckNumber = ls_CheckNumber
                            lo_RowTemp.PayDate = lo_Pmt.DateOfPayment
                            lo_RowTemp.PayeeName = lo_CoDpo.Payee
                            li_il = 0
                            ls_File = ms_Delimiter
                            If mb_UseFixedWidth Then
                                ms_Line = New StringBuilder
                                ms_Line.Length = mi_MaxRecord
                            End If
                            For Each ls_Op In mo_ColHeaderPyAL
                                If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                FieldExport(ls_Op, lo_RowTemp)
                                li_il += 1
                            Next
                            ms_Delimiter = ls_File
                            If mb_UseFixedWidth Then
                                ms_Line.Length = mi_MaxRecord
                                mo_Stream.WriteLine(ms_Line)
                            Else
                                mo_Stream.WriteLine()
                            End If
                            ' Refund lines are repeated here under the Refunds family, as in the
                            ' deposit section.
                            For Each lo_PmtLine In lo_Pmt.LineAL
                                If lo_PmtLine.Amount <> 0 And lo_PmtLine.IsRefund Then
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = lo_PmtLine.Title
                                    lo_RowTemp.CoId = lo_PmtLine.IdCoDpoLine
                                    lo_RowTemp.Amount = lo_PmtLine.Amount
                                    lo_RowTemp.JobTitle = "<None>"
                                    lo_RowTemp.IdJob = 1
                                    lo_RowTemp.Family = cEnum.ExFamily.Refunds
                                    lo_RowTemp.Category = cEnumB.ExCategory.Deductions
                                    lo_RowTemp.IdJobCHJ1 = 1
                                    lo_RowTemp.IdJobCHJ2 = 1
                                    lo_RowTemp.IdJobCHJ3 = 1
                                    lo_RowTemp.NoEmInfo = True
                                    lo_RowTemp.SummaryByJob = True
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pmt.DateOfPayment
                                    lo_RowTemp.PayeeName = lo_CoDpo.Payee

                                    li_il = 0
                                    ls_File = ms_Delimiter
                                    If mb_UseFixedWidth Then
                                        ms_Line = New StringBuilder
                                        ms_Line.Length = mi_MaxRecord
                                    End If
                                    For Each ls_Op In mo_ColHeaderPyAL
                                        If li_il = mo_ColHeaderPyAL.Count - 1 Then ms_Delimiter = ""
                                        FieldExport(ls_Op, lo_RowTemp)
                                        li_il += 1
                                    Next
                                    ms_Delimiter = ls_File
                                    If mb_UseFixedWidth Then
                                        ms_Line.Length = mi_MaxRecord
                                        mo_Stream.WriteLine(ms_Line)
                                    Else
                                        mo_Stream.WriteLine()
                                    End If
                                End If
                            Next
                            ' Marks the deduction payment as exported.
                            lo_Pmt.ThrowSwitch(cEnum.PySwitches.NoExport, True)
                        End If
                    Else
                        If (lo_Pmt.Status = cEnum.Status.active) Then
                            mu_Log.PmtDedSkipped += 1
                        End If
                    End If
                Next
            End If
            fMain.ProgressEnd()

            ' From here the class fields are reloaded from the Pa-suffixed settings, replacing the
            ' payroll values; this is why both payment sections run before this one.
            If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) Then
                mu_Log.IsPaActive = True
                ' The two flags tell the shared routines which category is being built.
                mb_ApplyPayroll = False
                mb_Apply1099 = True
                mo_IsTaxDedIncRatesAL.Clear()
                Call Distinguish(cEnumB.ExCategory.Form1099)
                ' The option for leaving one job blank is reloaded for this section.
                mb_LeaveOneJobBlank = CBool(mo_Ex.GetSetting("Blank One JobPa", "0"))
                me_ExportJobsAs = CInt(mo_Ex.GetSetting("Export No Jobs AsPa", CStr(cEnumB.ppExpandExport.None)))
                ms_ExportNoJobsText = mo_Ex.GetSetting("Export No Jobs TextPa", "")
                ' Collected rows for the grouped pass of this section go to their own list,
                ' cleared so each run starts empty.
                mo_AllForm1099ItemsAL.Clear()
                ' Sort choice for this section, held in both the local and the class field.
                le_Sort = CInt(mo_Ex.GetSetting("Sort ItemsPa", CStr(cEnumB.ppExpandExport.items)))
                me_Sort = CInt(mo_Ex.GetSetting("Sort ItemsPa", CStr(cEnumB.ppExpandExport.items)))
                lb_YesNet = CBool(mo_Ex.GetSetting("Allocate Net PayPa", "0"))
                ms_ValueAssign = mo_Ex.GetSetting("AssignOnePa", CStr(cEnumB.ExDistributeOne.EqualsOneJob) & ",1:")
                ms_ValueOne = mo_Ex.GetSetting("OneJobPa", "")
                ms_ValueMulti = mo_Ex.GetSetting("MultiJobPa", "")
                'Retrieve the option to not allocate taxes
                mb_NoAllocationDeductions = CBool(mo_Ex.GetSetting("No Allocation TaxesPa", "0"))

                ' The by-line sums restart at zero so payroll totals do not flow into this
                ' section's adjustments.
                lt_TotalCreditSum = 0
                lt_TotalDebitSum = 0
                lt_TotalJobCreditSum = 0
                lt_TotalJobDebitSum = 0
                ' A stored counter of -1 means none was set; the counter then becomes 7 and the
                ' default-header flag is raised before GetHeadingsPa runs.
                mo_FieldCounter = CInt(mo_Ex.GetSetting("Header CounterPa", "-1"))
                If mo_FieldCounter = -1 Then
                    mo_FieldCounter = 7
                    mb_UseDefaultHeader = True
                End If
                GetHeadingsPa()
                ' Start and end of record texts are replaced with this section's settings.
                ms_SOR = mo_Ex.GetSetting("Start of RecordPa", "SOR")
                ms_EOR = mo_Ex.GetSetting("End of RecordPa", "EOR")
                Select Case me_Modifier
                    Case cEnumB.ExModifier.dp
                        ls_CHAR = "department"
                    Case cEnumB.ExModifier.j1
                        ls_CHAR = "job code"
                    Case cEnumB.ExModifier.j2
                        ls_CHAR = "job class"
                    Case cEnumB.ExModifier.j3
                        ls_CHAR = "job category"
                End Select

                'Retrieve From Company Settings
                Select Case CInt(mo_Ex.GetSetting("Date FormatPa", "1"))
                    Case cEnum.DateFormat.YMD
                        ms_DateFormat = "yyyyMMdd"
                    Case cEnum.DateFormat.YYYY_MM_DD
                        ms_DateFormat = "yyyy/MM/dd"
                    Case cEnum.DateFormat.MM_DD_YYYY
                        ms_DateFormat = "MM-dd-yyyy"
                    Case cEnum.DateFormat.MM_DD_YY
                        ms_DateFormat = "MM/dd/yy"
                    Case Else
                        ms_DateFormat = "MM/dd/yyyy"
                End Select

                'Retrieve From Application Settings (file)
                me_NameFormat = CInt(mo_Ex.GetSetting("Name FormatPa", CStr(cEnum.FormatName.FirstLast)))

                'Retrieve Global Settings (file)
                If CBool(mo_Ex.GetSetting("QuotesPa", "1")) Then
                    ms_Quotes = """"
                Else
                    ms_Quotes = ""
                End If
                ' Same delimiter choices as for payroll, with the "other" text taken from
                ' OtherDelPa.
                Select Case CInt(mo_Ex.GetSetting("DelimiterPa", CStr(cEnumB.ExDelim.comma)))
                    Case cEnumB.ExDelim.tab
                        ms_Delimiter = Chr(9)
                    Case cEnumB.ExDelim.comma
                        ms_Delimiter = ","
                    Case cEnumB.ExDelim.semicolon
                        ms_Delimiter = ";"
                    Case cEnumB.ExDelim.space
                        ms_Delimiter = Chr(32)
                    Case cEnumB.ExDelim.other
                        ms_Delimiter = mo_Ex.GetSetting("OtherDelPa", "")
                    Case Else
                        ms_Delimiter = ""
                End Select

                'Determine if the fixed width option is checked
                mb_UseFixedWidth = CBool(mo_Ex.GetSetting("Use Fixed Width FilePa", "0"))

                'Determine the max record length
                mi_MaxRecord = CInt(mo_Ex.GetSetting("Max Record LengthPa", "1"))

                'Assign value to the mi_PreviousLength
                mi_PreviousLength = 0

                'Determine if the "No Carry Over" setting is checked
                mb_NoCarryOver = CBool(mo_Ex.GetSetting("No Carry OverPa", "0"))

                'Determine if the amount, hours and rates is aligned to the right
                mb_AlignRightAmounts = CBool(mo_Ex.GetSetting("Align Right AmtPa", "0"))
                mb_AlignRightHours = CBool(mo_Ex.GetSetting("Align Right HoursPa", "0"))
                mb_AlignRightRates = CBool(mo_Ex.GetSetting("Align Right RatesPa", "0"))

                'Determine the maximum amount, hours and rates length
                mi_AmountsAR = CInt(mo_Ex.GetSetting("Max Amt LengthPa", "11")) + 1
                mi_HoursAR = CInt(mo_Ex.GetSetting("Max Hour LengthPa", "11")) + 1
                mi_RatesAR = CInt(mo_Ex.GetSetting("Max Rate LengthPa", "11")) + 1

                ' As for payroll, a non-empty delimiter turns fixed width off for this section.
                If mb_UseFixedWidth = True And ms_Delimiter <> "" Then
                    mb_UseFixedWidth = False
                End If

                ' Adjustment mode for this section, with the same meanings as for payroll.
                le_IncAdjustments = CInt(mo_Ex.GetSetting("Include AdjustmentsPa", CStr(cEnumB.ppExpandExport.AdjustByLine)))

                ' The header line for this section walks mo_ColHeaderPaAL, so its columns match
                ' the Form 1099 lines and not the payroll ones.
                If lb_YesHead Then
                    li_il = 0
                    ls_File = ms_Delimiter
                    If mb_UseFixedWidth Then
                        ms_Line = New StringBuilder
                        ms_Line.Length = mi_MaxRecord
                    End If
                    For Each ls_Op In mo_ColHeaderPaAL
                        If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                        GetFileHeader(ls_Op)
                        li_il += 1
                    Next
                    ms_Delimiter = ls_File
                    If mb_UseFixedWidth Then
                        ms_Line.Length = mi_MaxRecord
                        mo_Stream.WriteLine(ms_Line)
                    Else
                        mo_Stream.WriteLine()
                    End If
                End If

                ' Adjustment and net pay accounts come from the Pa-suffixed settings in the
                ' modifier's table, each defaulting to Id 1.
                li_JobAdj = 0
                li_JobNet = 0
                Select Case me_Modifier
                    Case cEnumB.ExModifier.dp
                        li_JobAdj = CInt(mo_Ex.GetSetting("Dp Adjust PaAcct", "1"))
                        li_JobNet = CInt(mo_Ex.GetSetting("Dp NetPay PaAcct", "1"))
                        ls_Sql = "SELECT Title FROM aDp " & "WHERE Id = " & CStr(li_JobAdj)
                    Case cEnumB.ExModifier.j1
                        li_JobAdj = CInt(mo_Ex.GetSetting("J1 Adjust PaAcct", "1"))
                        li_JobNet = CInt(mo_Ex.GetSetting("J1 NetPay PaAcct", "1"))
                        ls_Sql = "SELECT Title FROM aJ1 " & "WHERE Id = " & CStr(li_JobAdj)
                    Case cEnumB.ExModifier.j2
                        li_JobAdj = CInt(mo_Ex.GetSetting("J2 Adjust PaAcct", "1"))
                        li_JobNet = CInt(mo_Ex.GetSetting("J2 NetPay PaAcct", "1"))
                        ls_Sql = "SELECT Title FROM aJ2 " & "WHERE Id = " & CStr(li_JobAdj)
                    Case cEnumB.ExModifier.j3
                        li_JobAdj = CInt(mo_Ex.GetSetting("J3 Adjust PaAcct", "1"))
                        li_JobNet = CInt(mo_Ex.GetSetting("J3 NetPay PaAcct", "1"))
                        ls_Sql = "SELECT Title FROM aJ3 " & "WHERE Id = " & CStr(li_JobAdj)
                End Select
                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                ' A missing Id gives an empty title, as in the payroll section.
                If IsNothing(lo_Cmd.ExecuteScalar) Then
                    ls_EmAcctTitlePa = ""
                Else
                    ls_EmAcctTitlePa = CStr(lo_Cmd.ExecuteScalar)
                End If
                Select Case me_Modifier
                    Case cEnumB.ExModifier.dp
                        ls_Sql = "SELECT Title FROM aDp " & "WHERE Id = " & CStr(li_JobNet)
                    Case cEnumB.ExModifier.j1
                        ls_Sql = "SELECT Title FROM aJ1 " & "WHERE Id = " & CStr(li_JobNet)
                    Case cEnumB.ExModifier.j2
                        ls_Sql = "SELECT Title FROM aJ2 " & "WHERE Id = " & CStr(li_JobNet)
                    Case cEnumB.ExModifier.j3
                        ls_Sql = "SELECT Title FROM aJ3 " & "WHERE Id = " & CStr(li_JobNet)
                End Select
                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                If IsNothing(lo_Cmd.ExecuteScalar) Then
                    ls_DpJb1JCTitlePa = ""
                Else
                    ls_DpJb1JCTitlePa = CStr(lo_Cmd.ExecuteScalar)
                End If
                ' Form 1099 records are ordered by pay date, then by the recipient's ListPosition;
                ' account 0 again means every checking account.
                If li_CkActive = 0 Then
                    lo_Cmd.CommandText = _
                     "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
                     "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                     " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                     " ORDER BY aPa.PayDate, aRc.ListPosition"
                Else
                    lo_Cmd.CommandText = _
                     "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
                     "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                     " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                     " AND aPa.IdCkAct = " & CStr(li_CkActive) & _
                     " ORDER BY aPa.PayDate, aRc.ListPosition"
                End If
                lo_DA = New OleDb.OleDbDataAdapter
                lo_DA.SelectCommand = lo_Cmd
                lo_DT = New DataTable
                lo_DA.Fill(lo_DT)
                ' In col mode the account list mo_Ex.PaAL is filled and counted into the progress
                ' total, as for payroll.
                If le_Sort = cEnumB.ppExpandExport.col Then
                    le_ExportData = CInt(mo_Ex.GetSetting("Export Data", CStr(cEnumB.ExModifier.BankAccount)))
                    mo_Ex.FillAccounts(cEnumB.ExCategory.Form1099, le_ExportData)
                    li_ProgressColl = mo_Ex.PaAL.Count + lo_DT.Rows.Count + 2
                Else
                    li_ProgressColl = lo_DT.Rows.Count
                End If
                fMain.ProgressStart("Exporting Form 1099 Data:", li_ProgressColl)
                li_ProgressColl = 0
                For Each lo_DRow In lo_DT.Rows
                    li_ProgressColl += 1
                    fMain.ProgressUpdate(li_ProgressColl, "")
                    ' Each Id is loaded as a record object, and the same re-export, reversal and
                    ' skip rules as payroll follow.
                    lo_Pa = New clsPa(CInt(lo_DRow("Id")), False)
                    If lb_AllItems = True Then
                        If lo_Pa.Status = cEnum.Status.active AndAlso cGen.BitCheck(lo_Pa.Switches, cEnum.PySwitches.NoExport) = True Then
                            lo_Pa.Switches = cGen.BitReset(lo_Pa.Switches, cEnum.PySwitches.NoExport)
                        End If
                    End If
                    If Not cGen.BitCheck(lo_Pa.Switches, cEnum.PySwitches.NoExport) Then
                        If lo_Pa.Status = cEnum.Status.active Or lb_ItemReversed Then
                            Select Case lo_Pa.Status
                                Case cEnum.Status.active
                                    mu_Log.PaCount += 1
                                    mi_Reverser = 1
                                Case Else
                                    mu_Log.PaReversed += 1
                                    mi_Reverser = -1
                            End Select
                            ' The recipient is attached to each row in place of an employee.
                            lo_Rc = New clsRc(lo_Pa.IdRc)

                            ' Same three numbering options, continuing the per-account counters
                            ' after payroll and both payment sections.
                            Select Case ls_ChkCtl
                                Case "Existing"
                                    If lo_Pa.CheckNumber < 0 Then ls_CheckNumber = "0" : Exit Select
                                    ls_CheckNumber = CStr(lo_Pa.CheckNumber)
                                Case "To Be Printed"
                                    ls_CheckNumber = "PRINT"
                                Case Else
                                    ls_CheckNumber = CStr(li_CheckStartArr(lo_Pa.IdCkAct))
                                    lo_Pa.CheckNumber = li_CheckStartArr(lo_Pa.IdCkAct)
                                    lo_Pa.SaveCheckNumber()
                                    li_CheckStartArr(lo_Pa.IdCkAct) += 1
                            End Select

                            ' Same dispatch by job count as payroll, using the Form 1099 search
                            ' routines, with the tax search run after the income search in every
                            ' case.
                            If lo_Pa.PayByJob Then
                                lo_Pa.LoadJobs(False)
                                If lo_Pa.JbAL.Count > 1 Then
                                    Call MultiJobSearch_1099(lo_Pa)
                                    Call JobSearchTax_1099(lo_Pa)
                                ElseIf lo_Pa.JbAL.Count = 0 Then
                                    Call NoJobSearch_1099(lo_Pa)
                                    Call JobSearchTax_1099(lo_Pa)
                                Else
                                    Call OneJobSearch_1099(lo_Pa)
                                    Call JobSearchTax_1099(lo_Pa)
                                End If
                            Else
                                Call NoJobSearch_1099(lo_Pa)
                                Call JobSearchTax_1099(lo_Pa)
                            End If
                            ' Income rows go out under the Earnings family and carry the recipient
                            ' and the record in place of employee and payroll.
                            For Each lo_RowTemp In mo_RowDataIncCmpAL
                                If lo_RowTemp.Amount <> 0 Then
                                    lo_RowTemp.Family = cEnum.ExFamily.Earnings
                                    lo_RowTemp.Category = cEnumB.ExCategory.Form1099
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pa.PayDate
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.Recipient = lo_Rc
                                    lo_RowTemp.Form1099Data = lo_Pa
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        mo_AllForm1099ItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPaAL
                                            If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File

                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            Next
                            mo_RowDataIncCmpAL.Clear()
                            ' Rows from mo_RowDataDedTaxAL go out under the Withholding family in
                            ' this section.
                            For Each lo_RowTemp In mo_RowDataDedTaxAL
                                If lo_RowTemp.Amount <> 0 Then
                                    lo_RowTemp.Family = cEnum.ExFamily.Withholding
                                    lo_RowTemp.Category = cEnumB.ExCategory.Form1099
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pa.PayDate
                                    lo_RowTemp.Recipient = lo_Rc
                                    lo_RowTemp.Form1099Data = lo_Pa
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        mo_AllForm1099ItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPaAL
                                            If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File

                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            Next
                            mo_RowDataDedTaxAL.Clear()
                            ' Non-monetary rows, again written only when Amount is nonzero.
                            For Each lo_RowTemp In mo_RowDataNonMonetaryAL
                                If lo_RowTemp.Amount <> 0 Then
                                    lo_RowTemp.Family = cEnum.ExFamily.NonMonetary
                                    lo_RowTemp.Category = cEnumB.ExCategory.Form1099
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pa.PayDate
                                    lo_RowTemp.Recipient = lo_Rc
                                    lo_RowTemp.Form1099Data = lo_Pa
                                    lo_RowTemp.NoEmInfo = False
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        mo_AllForm1099ItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPaAL
                                            If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File

                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            Next
                            mo_RowDataNonMonetaryAL.Clear()
                            ' Net pay is handled as for payroll, split by job factors or placed
                            ' whole on li_JobNet titled with ls_DpJb1JCTitlePa.
                            If lo_Pa.NetPay <> 0 Then
                                If lb_YesNet Then 'Allocate the net pay by job
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = "Net Pay"
                                    lo_RowTemp.CoId = 1
                                    lt_DesiredAmount = lo_Pa.NetPay
                                    lo_RowTemp.Family = cEnum.ExFamily.Net
                                    lo_RowTemp.Category = cEnumB.ExCategory.Form1099
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pa.PayDate
                                    lo_RowTemp.SummaryByJob = False
                                    For Each lv_JbFactorTemp In mo_JbFactorAL
                                        If lv_JbFactorTemp.JbFactor <> 0 Then
                                            lo_RowTemp.IdJob = lv_JbFactorTemp.IdJob
                                            lo_RowTemp.JobTitle = lv_JbFactorTemp.JobTitle
                                            ' Each rounded share adds into md_TotalJobCredit, so
                                            ' rounding gaps show up in the balance adjustment.
                                            lo_RowTemp.Amount = cGen.Round(lt_DesiredAmount * lv_JbFactorTemp.JbFactor, cEnum.Round.points)
                                            md_TotalJobCredit += lo_RowTemp.Amount
                                            lo_RowTemp.IdJobCHJ1 = lv_JbFactorTemp.IdJobCHJ1
                                            lo_RowTemp.IdJobCHJ2 = lv_JbFactorTemp.IdJobCHJ2
                                            lo_RowTemp.IdJobCHJ3 = lv_JbFactorTemp.IdJobCHJ3
                                            lo_RowTemp.Recipient = lo_Rc
                                            lo_RowTemp.Form1099Data = lo_Pa
                                            If le_Sort = cEnumB.ppExpandExport.col Then
                                                mo_AllForm1099ItemsAL.Add(lo_RowTemp)
                                            Else
                                                li_il = 0
                                                ls_File = ms_Delimiter
                                                If mb_UseFixedWidth Then
                                                    ms_Line = New StringBuilder
                                                    ms_Line.Length = mi_MaxRecord
                                                End If
                                                For Each ls_Op In mo_ColHeaderPaAL
                                                    If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                                    FieldExport(ls_Op, lo_RowTemp)
                                                    li_il += 1
                                                Next
                                                ms_Delimiter = ls_File

                                                If mb_UseFixedWidth Then
                                                    ms_Line.Length = mi_MaxRecord
                                                    mo_Stream.WriteLine(ms_Line)
                                                Else
                                                    mo_Stream.WriteLine()
                                                End If
                                            End If
                                        End If
                                    Next
                                Else
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = "Net Pay"
                                    lo_RowTemp.CoId = 1
                                    lo_RowTemp.Amount = lo_Pa.NetPay
                                    lo_RowTemp.JobTitle = ls_DpJb1JCTitlePa
                                    lo_RowTemp.IdJob = li_JobNet
                                    lo_RowTemp.Family = cEnum.ExFamily.Net
                                    lo_RowTemp.Category = cEnumB.ExCategory.Form1099
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pa.PayDate
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.Recipient = lo_Rc
                                    lo_RowTemp.Form1099Data = lo_Pa
                                    ' Job level slots follow the modifier exactly as in the
                                    ' payroll section.
                                    Select Case me_Modifier
                                        Case cEnumB.ExModifier.j1
                                            lo_RowTemp.IdJobCHJ1 = lo_RowTemp.IdJob
                                            lo_RowTemp.IdJobCHJ2 = 1
                                            lo_RowTemp.IdJobCHJ3 = 1
                                        Case cEnumB.ExModifier.j2
                                            lo_RowTemp.IdJobCHJ1 = 1
                                            lo_RowTemp.IdJobCHJ2 = lo_RowTemp.IdJob
                                            lo_RowTemp.IdJobCHJ3 = 1
                                        Case cEnumB.ExModifier.j3
                                            lo_RowTemp.IdJobCHJ1 = 1
                                            lo_RowTemp.IdJobCHJ2 = 1
                                            lo_RowTemp.IdJobCHJ3 = lo_RowTemp.IdJob
                                        Case Else
                                            lo_RowTemp.IdJobCHJ1 = 1
                                            lo_RowTemp.IdJobCHJ2 = 1
                                            lo_RowTemp.IdJobCHJ3 = 1
                                    End Select
                                    md_TotalJobCredit += lo_RowTemp.Amount
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        mo_AllForm1099ItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPaAL
                                            If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File

                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            End If
                            ' The factors apply to this record only and are cleared before the
                            ' next record.
                            mo_JbFactorAL.Clear()
                            md_TotalCredit += lo_Pa.NetPay
                            'signs must be modified if we are exporting with signs
                            If md_TotalDebit <> md_TotalCredit Then
                                lt_Overage = md_TotalDebit - md_TotalCredit
                                lt_Overage = lt_Overage * -1
                            End If

                            ' Per-record adjustment lines use li_JobAdj and its title
                            ' ls_EmAcctTitlePa.
                            If le_IncAdjustments = cEnumB.ppExpandExport.AdjustToCheck Then

                                'Determine if the debit or credit total is off in the grouped allocations
                                If md_TotalDebit <> md_TotalJobDebit OrElse lt_Overage <> 0 Then
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = "Adjustment for Rounding"
                                    lo_RowTemp.CoId = 1
                                    lo_RowTemp.Amount = (md_TotalDebit - md_TotalJobDebit) + lt_Overage
                                    lo_RowTemp.JobTitle = ls_EmAcctTitlePa
                                    lo_RowTemp.IdJob = li_JobAdj
                                    lo_RowTemp.Family = cEnum.ExFamily.Adjustments
                                    lo_RowTemp.Category = cEnumB.ExCategory.Form1099
                                    lo_RowTemp.IdJobCHJ1 = 1
                                    lo_RowTemp.IdJobCHJ2 = 1
                                    lo_RowTemp.IdJobCHJ3 = 1
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pa.PayDate
                                    lo_RowTemp.Recipient = lo_Rc
                                    lo_RowTemp.Form1099Data = lo_Pa
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        lo_RowTemp.NoEmInfo = False
                                        mo_AllForm1099ItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPaAL
                                            If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File

                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                                'Determine if the debit or credit total is off
                                If md_TotalCredit <> md_TotalJobCredit Then
                                    lo_RowTemp = Nothing
                                    lo_RowTemp.ItemTitle = "Adjustment for Rounding"
                                    lo_RowTemp.CoId = 1
                                    lo_RowTemp.Amount = md_TotalCredit - md_TotalJobCredit
                                    lo_RowTemp.JobTitle = ls_EmAcctTitlePa
                                    lo_RowTemp.IdJob = li_JobAdj
                                    lo_RowTemp.Family = cEnum.ExFamily.Balance
                                    lo_RowTemp.Category = cEnumB.ExCategory.Form1099
                                    lo_RowTemp.IdJobCHJ1 = 1
                                    lo_RowTemp.IdJobCHJ2 = 1
                                    lo_RowTemp.IdJobCHJ3 = 1
                                    lo_RowTemp.NoEmInfo = False
                                    lo_RowTemp.SummaryByJob = False
                                    lo_RowTemp.CheckNumber = ls_CheckNumber
                                    lo_RowTemp.PayDate = lo_Pa.PayDate
                                    lo_RowTemp.Recipient = lo_Rc
                                    lo_RowTemp.Form1099Data = lo_Pa
                                    If le_Sort = cEnumB.ppExpandExport.col Then
                                        lo_RowTemp.NoEmInfo = False
                                        mo_AllForm1099ItemsAL.Add(lo_RowTemp)
                                    Else
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        For Each ls_Op In mo_ColHeaderPaAL
                                            If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lo_RowTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File

                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                    End If
                                End If
                            ElseIf le_IncAdjustments = cEnumB.ppExpandExport.AdjustByLine Then
                                lt_TotalCreditSum += md_TotalCredit
                                lt_TotalDebitSum += md_TotalDebit
                                lt_TotalJobCreditSum += md_TotalJobCredit
                                lt_TotalJobDebitSum += md_TotalJobDebit
                            End If
                            ' Resetting the totals keeps each record's comparison separate.
                            md_TotalCredit = 0
                            md_TotalDebit = 0
                            md_TotalJobCredit = 0
                            md_TotalJobDebit = 0
                            lt_Overage = 0
                            ' Marks the record as exported.
                            lo_Pa.ThrowSwitch(cEnum.PySwitches.NoExport, True)
                        End If
                    Else
                        If lo_Pa.Status = cEnum.Status.active Then
                            mu_Log.PaSkipped += 1
                        End If
                    End If
                Next

                ' As with payroll, only active records count, so a run with only reversed records
                ' skips the grouped pass and the by-line lines.
                If mu_Log.PaCount > 0 Then
                    If le_Sort = cEnumB.ppExpandExport.col Then
                        lv_JbFactor1 = Nothing
                        lv_JbFactor2 = Nothing
                        lv_JbFactor3 = Nothing
                        lv_JbFactorX = Nothing
                        lc_JobTempAL1.Clear()
                        lc_JobTempAL2.Clear()
                        lc_JobTempAL3.Clear()
                        ' Loads the modifier's full job list into mo_JbFactorAL for the grouped
                        ' pass, in ListPosition order.
                        Select Case me_Modifier
                            Case cEnumB.ExModifier.dp
                                ls_Sql = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
                                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                lo_DR = lo_Cmd.ExecuteReader
                            Case cEnumB.ExModifier.j1
                                ls_Sql = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                lo_DR = lo_Cmd.ExecuteReader
                            Case cEnumB.ExModifier.j2
                                ls_Sql = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                lo_DR = lo_Cmd.ExecuteReader
                            Case cEnumB.ExModifier.j3
                                ls_Sql = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                                lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                lo_DR = lo_Cmd.ExecuteReader
                        End Select
                        Do While lo_DR.Read()
                            lv_JbFactor1.IdJob = CInt(lo_DR("Id"))
                            lv_JbFactor1.JobTitle = CStr(lo_DR("Title"))
                            mo_JbFactorAL.Add(lv_JbFactor1)
                        Loop
                        lo_DR.Close()

                        'This is to tap into the Job Grouping Settings only if the 'Export Totals by Job Grouping settings' option is ON in an Export
                        For Each lo_BreakoutData In go_RpController.BreakoutAL
                            If (lo_BreakoutData.Status = cEnum.Status.active And lo_BreakoutData.ListPosition = 0) Then
                                lv_JbFactor2 = Nothing
                                Select Case lo_BreakoutData.Breakout
                                    Case cEnumB.Breakout.Dp
                                        ls_Sql = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor2.Breakout = cEnumB.Breakout.Dp
                                    Case cEnumB.Breakout.J2
                                        ls_Sql = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor2.Breakout = cEnumB.Breakout.J2
                                    Case cEnumB.Breakout.J3
                                        ls_Sql = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor2.Breakout = cEnumB.Breakout.J3
                                    Case Else
                                        ls_Sql = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor2.Breakout = cEnumB.Breakout.J1
                                End Select
                                Do While lo_DR.Read()
                                    lv_JbFactor2.IdJob = CInt(lo_DR("Id"))
                                    lv_JbFactor2.JobTitle = CStr(lo_DR("Title"))
                                    lc_JobTempAL1.Add(lv_JbFactor2)
                                Loop
                                lo_DR.Close()
                            End If
                            If (lo_BreakoutData.Status = cEnum.Status.active And lo_BreakoutData.ListPosition = 1) Then
                                lv_JbFactor3 = Nothing
                                Select Case lo_BreakoutData.Breakout
                                    Case cEnumB.Breakout.Dp
                                        ls_Sql = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor3.Breakout = cEnumB.Breakout.Dp
                                    Case cEnumB.Breakout.J2
                                        ls_Sql = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor3.Breakout = cEnumB.Breakout.J2
                                    Case cEnumB.Breakout.J3
                                        ls_Sql = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor3.Breakout = cEnumB.Breakout.J3
                                    Case Else
                                        ls_Sql = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactor3.Breakout = cEnumB.Breakout.J1
                                End Select
                                Do While lo_DR.Read()
                                    lv_JbFactor3.IdJob = CInt(lo_DR("Id"))
                                    lv_JbFactor3.JobTitle = CStr(lo_DR("Title"))
                                    lc_JobTempAL2.Add(lv_JbFactor3)
                                Loop
                                lo_DR.Close()
                            End If
                            If (lo_BreakoutData.Status = cEnum.Status.active And lo_BreakoutData.ListPosition = 2) Then
                                lv_JbFactorX = Nothing
                                Select Case lo_BreakoutData.Breakout
                                    Case cEnumB.Breakout.Dp
                                        ls_Sql = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactorX.Breakout = cEnumB.Breakout.Dp
                                    Case cEnumB.Breakout.J2
                                        ls_Sql = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactorX.Breakout = cEnumB.Breakout.J2
                                    Case cEnumB.Breakout.J3
                                        ls_Sql = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactorX.Breakout = cEnumB.Breakout.J3
                                    Case Else
                                        ls_Sql = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                                        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
                                        lo_DR = lo_Cmd.ExecuteReader
                                        lv_JbFactorX.Breakout = cEnumB.Breakout.J1
                                End Select
                                Do While lo_DR.Read()
                                    lv_JbFactorX.IdJob = CInt(lo_DR("Id"))
                                    lv_JbFactorX.JobTitle = CStr(lo_DR("Title"))
                                    lc_JobTempAL3.Add(lv_JbFactorX)
                                Loop
                                lo_DR.Close()
                            End If
                        Next
                        lt_SumNextPayItem = 0
                        lc_RowDataTemp = Nothing
                        ' Accounts of mo_Ex.PaAL drive the grouped pass, with ParseStrings read
                        ' for the Form 1099 category.
                        For Each lo_ExAcct In mo_Ex.PaAL
                            li_ProgressColl += 1
                            fMain.ProgressUpdate(li_ProgressColl, "")
                            lc_ParseInfo = ParseStrings(cEnumB.ExCategory.Form1099, lo_ExAcct.Family, lo_ExAcct.IdItem)
                            lb_EmAcctOneJob = lc_ParseInfo.EmAcctOneJob
                            lc_TaxDedCalc = lc_ParseInfo.TaxDedCalc
                            If lc_ParseInfo.ItemFound = False Then
                                le_ByCoId = cEnumB.ppExpandExport.Detail
                            Else
                                le_ByCoId = lc_ParseInfo.SummaryDetail
                            End If
                            ' Same three ways of writing an account as for payroll.
                            Select Case le_ByCoId
                                Case cEnumB.ppExpandExport.SummaryJob
                                    Select Case mi_MaxIndex
                                        Case 0, 1
                                            For Each lv_JbFactor1 In mo_JbFactorAL
                                                For Each lo_RowTemp In mo_AllForm1099ItemsAL
                                                    If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family Then
                                                        If lo_RowTemp.IdJob = lv_JbFactor1.IdJob Then
                                                            lt_SumNextPayItem += lo_RowTemp.Amount
                                                            lt_SumNextHourItem += lo_RowTemp.Hours
                                                            lc_RowDataTemp = lo_RowTemp
                                                        End If
                                                    End If
                                                Next
                                                If lt_SumNextPayItem <> 0 Then
                                                    lc_RowDataTemp.Amount = lt_SumNextPayItem
                                                    lc_RowDataTemp.Hours = lt_SumNextHourItem
                                                    lc_RowDataTemp.NoEmInfo = True
                                                    lc_RowDataTemp.SummaryByJob = True
                                                    li_il = 0
                                                    ls_File = ms_Delimiter
                                                    If mb_UseFixedWidth Then
                                                        ms_Line = New StringBuilder
                                                        ms_Line.Length = mi_MaxRecord
                                                    End If
                                                    For Each ls_Op In mo_ColHeaderPaAL
                                                        If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                                        FieldExport(ls_Op, lc_RowDataTemp)
                                                        li_il += 1
                                                    Next
                                                    ms_Delimiter = ls_File
                                                    If mb_UseFixedWidth Then
                                                        ms_Line.Length = mi_MaxRecord
                                                        mo_Stream.WriteLine(ms_Line)
                                                    Else
                                                        mo_Stream.WriteLine()
                                                    End If
                                                    lt_SumNextPayItem = 0
                                                    lt_SumNextHourItem = 0
                                                End If
                                            Next
                                        Case 2
                                            For Each lv_JbFactor2 In lc_JobTempAL1
                                                For Each lv_JbFactor1 In mo_JbFactorAL
                                                    For Each lo_RowTemp In mo_AllForm1099ItemsAL
                                                        lb_JobMatch = False
                                                        Select Case lv_JbFactor2.Breakout
                                                            Case cEnumB.Breakout.Dp
                                                                ' For a Dp breakout the record's own IdDp is
                                                                ' compared, through Form1099Data instead of Payroll.
                                                                If lv_JbFactor2.IdJob = lo_RowTemp.Form1099Data.IdDp Then lb_JobMatch = True
                                                            Case cEnumB.Breakout.J2
                                                                If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                            Case cEnumB.Breakout.J3
                                                                If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                            Case cEnumB.Breakout.J1
                                                                If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                        End Select
                                                        If lb_JobMatch = True Then
                                                            If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family Then
                                                                If lo_RowTemp.IdJob = lv_JbFactor1.IdJob Then
                                                                    lt_SumNextPayItem += lo_RowTemp.Amount
                                                                    lt_SumNextHourItem += lo_RowTemp.Hours
                                                                    lc_RowDataTemp = lo_RowTemp
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                    If lt_SumNextPayItem <> 0 Then
                                                        lc_RowDataTemp.Amount = lt_SumNextPayItem
                                                        lc_RowDataTemp.Hours = lt_SumNextHourItem
                                                        lc_RowDataTemp.NoEmInfo = True
                                                        lc_RowDataTemp.SummaryByJob = True
                                                        li_il = 0
                                                        ls_File = ms_Delimiter
                                                        If mb_UseFixedWidth Then
                                                            ms_Line = New StringBuilder
                                                            ms_Line.Length = mi_MaxRecord
                                                        End If
                                                        For Each ls_Op In mo_ColHeaderPaAL
                                                            If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                                            FieldExport(ls_Op, lc_RowDataTemp)
                                                            li_il += 1
                                                        Next
                                                        ms_Delimiter = ls_File
                                                        If mb_UseFixedWidth Then
                                                            ms_Line.Length = mi_MaxRecord
                                                            mo_Stream.WriteLine(ms_Line)
                                                        Else
                                                            mo_Stream.WriteLine()
                                                        End If
                                                        lt_SumNextPayItem = 0
                                                        lt_SumNextHourItem = 0
                                                    End If
                                                Next
                                            Next
                                        Case 3
                                            For Each lv_JbFactor2 In lc_JobTempAL1
                                                For Each lv_JbFactor3 In lc_JobTempAL2
                                                    For Each lv_JbFactor1 In mo_JbFactorAL
                                                        For Each lo_RowTemp In mo_AllForm1099ItemsAL
                                                            lb_JobMatch = False
                                                            Select Case lv_JbFactor2.Breakout
                                                                Case cEnumB.Breakout.Dp
                                                                    If lv_JbFactor2.IdJob = lo_RowTemp.Form1099Data.IdDp Then lb_JobMatch = True
                                                                Case cEnumB.Breakout.J2
                                                                    If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                                Case cEnumB.Breakout.J3
                                                                    If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                                Case cEnumB.Breakout.J1
                                                                    If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                            End Select
                                                            If lb_JobMatch = True Then
                                                                lb_JobMatch = False
                                                                Select Case lv_JbFactor3.Breakout
                                                                    Case cEnumB.Breakout.Dp
                                                                        If lv_JbFactor3.IdJob = lo_RowTemp.Form1099Data.IdDp Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J2
                                                                        If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J3
                                                                        If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J1
                                                                        If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                                End Select
                                                            End If
                                                            If lb_JobMatch = True Then
                                                                If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family Then
                                                                    If lo_RowTemp.IdJob = lv_JbFactor1.IdJob Then
                                                                        lt_SumNextPayItem += lo_RowTemp.Amount
                                                                        lt_SumNextHourItem += lo_RowTemp.Hours
                                                                        lc_RowDataTemp = lo_RowTemp
                                                                    End If
                                                                End If
                                                            End If
                                                        Next
                                                        If lt_SumNextPayItem <> 0 Then
                                                            lc_RowDataTemp.Amount = lt_SumNextPayItem
                                                            lc_RowDataTemp.Hours = lt_SumNextHourItem
                                                            lc_RowDataTemp.NoEmInfo = True
                                                            lc_RowDataTemp.SummaryByJob = True
                                                            li_il = 0
                                                            ls_File = ms_Delimiter
                                                            If mb_UseFixedWidth Then
                                                                ms_Line = New StringBuilder
                                                                ms_Line.Length = mi_MaxRecord
                                                            End If
                                                            For Each ls_Op In mo_ColHeaderPaAL
                                                                If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                                                FieldExport(ls_Op, lc_RowDataTemp)
                                                                li_il += 1
                                                            Next
                                                            ms_Delimiter = ls_File
                                                            If mb_UseFixedWidth Then
                                                                ms_Line.Length = mi_MaxRecord
                                                                mo_Stream.WriteLine(ms_Line)
                                                            Else
                                                                mo_Stream.WriteLine()
                                                            End If
                                                            lt_SumNextPayItem = 0
                                                            lt_SumNextHourItem = 0
                                                        End If
                                                    Next
                                                Next
                                            Next
                                        Case Else
                                            For Each lv_JbFactor2 In lc_JobTempAL1
                                                For Each lv_JbFactor3 In lc_JobTempAL2
                                                    For Each lv_JbFactorX In lc_JobTempAL3
                                                        For Each lv_JbFactor1 In mo_JbFactorAL
                                                            For Each lo_RowTemp In mo_AllForm1099ItemsAL
                                                                lb_JobMatch = False
                                                                Select Case lv_JbFactor2.Breakout
                                                                    Case cEnumB.Breakout.Dp
                                                                        If lv_JbFactor2.IdJob = lo_RowTemp.Form1099Data.IdDp Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J2
                                                                        If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J3
                                                                        If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                                    Case cEnumB.Breakout.J1
                                                                        If lv_JbFactor2.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                                End Select
                                                                If lb_JobMatch = True Then
                                                                    lb_JobMatch = False
                                                                    Select Case lv_JbFactor3.Breakout
                                                                        Case cEnumB.Breakout.Dp
                                                                            If lv_JbFactor3.IdJob = lo_RowTemp.Form1099Data.IdDp Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J2
                                                                            If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J3
                                                                            If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J1
                                                                            If lv_JbFactor3.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                                    End Select
                                                                End If
                                                                If lb_JobMatch = True Then
                                                                    lb_JobMatch = False
                                                                    Select Case lv_JbFactorX.Breakout
                                                                        Case cEnumB.Breakout.Dp
                                                                            If lv_JbFactorX.IdJob = lo_RowTemp.Form1099Data.IdDp Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J2
                                                                            If lv_JbFactorX.IdJob = lo_RowTemp.IdJobCHJ2 Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J3
                                                                            If lv_JbFactorX.IdJob = lo_RowTemp.IdJobCHJ3 Then lb_JobMatch = True
                                                                        Case cEnumB.Breakout.J1
                                                                            If lv_JbFactorX.IdJob = lo_RowTemp.IdJobCHJ1 Then lb_JobMatch = True
                                                                    End Select
                                                                End If
                                                                If lb_JobMatch = True Then
                                                                    If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family Then
                                                                        If lo_RowTemp.IdJob = lv_JbFactor1.IdJob Then
                                                                            lt_SumNextPayItem += lo_RowTemp.Amount
                                                                            lt_SumNextHourItem += lo_RowTemp.Hours
                                                                            lc_RowDataTemp = lo_RowTemp
                                                                        End If
                                                                    End If
                                                                End If
                                                            Next
                                                            If lt_SumNextPayItem <> 0 Then
                                                                lc_RowDataTemp.Amount = lt_SumNextPayItem
                                                                lc_RowDataTemp.Hours = lt_SumNextHourItem
                                                                lc_RowDataTemp.NoEmInfo = True
                                                                lc_RowDataTemp.SummaryByJob = True
                                                                li_il = 0
                                                                ls_File = ms_Delimiter
                                                                If mb_UseFixedWidth Then
                                                                    ms_Line = New StringBuilder
                                                                    ms_Line.Length = mi_MaxRecord
                                                                End If
                                                                For Each ls_Op In mo_ColHeaderPaAL
                                                                    If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                                                    FieldExport(ls_Op, lc_RowDataTemp)
                                                                    li_il += 1
                                                                Next
                                                                ms_Delimiter = ls_File
                                                                If mb_UseFixedWidth Then
                                                                    ms_Line.Length = mi_MaxRecord
                                                                    mo_Stream.WriteLine(ms_Line)
                                                                Else
                                                                    mo_Stream.WriteLine()
                                                                End If
                                                                lt_SumNextPayItem = 0
                                                                lt_SumNextHourItem = 0
                                                            End If
                                                        Next
                                                    Next
                                                Next
                                            Next
                                    End Select
                                ' Summary total for the whole account, built as for payroll.
                                Case cEnumB.ppExpandExport.Summary
                                    For Each lo_RowTemp In mo_AllForm1099ItemsAL
                                        For Each lv_JbFactor1 In mo_JbFactorAL
                                            If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family AndAlso lo_RowTemp.IdJob = lv_JbFactor1.IdJob Then
                                                ls_Name = lo_ExAcct.Title
                                                lt_SumNextPayItem += lo_RowTemp.Amount
                                                lt_SumNextHourItem += lo_RowTemp.Hours
                                                lc_RowDataTemp = lo_RowTemp
                                                ls_ItemTitle = CStr(lo_RowTemp.Family) & ":" & CStr(lo_RowTemp.CoId)
                                            End If
                                        Next
                                    Next
                                    If lt_SumNextPayItem <> 0 Then
                                        lc_RowDataTemp.Amount = lt_SumNextPayItem
                                        lc_RowDataTemp.Hours = lt_SumNextHourItem
                                        ' The per-item account keys here use the Pa-suffixed
                                        ' names, e.g. "J1AcctPa:" followed by the item key.
                                        Select Case me_Modifier
                                            Case cEnumB.ExModifier.dp
                                                If lc_RowDataTemp.Family = cEnum.ExFamily.Net Then
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("Dp NetPay PaAcct", "1"))
                                                Else
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("DpAcctPa:" & ls_ItemTitle, "1"))
                                                End If
                                                lc_RowDataTemp.JobTitle = clsCoJob.GetTitle(lc_RowDataTemp.IdJob, cEnum.JobType.Department)
                                            Case cEnumB.ExModifier.j1
                                                If lc_RowDataTemp.Family = cEnum.ExFamily.Net Then
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J1 NetPay PaAcct", "1"))
                                                Else
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J1AcctPa:" & ls_ItemTitle, "1"))
                                                End If
                                                lc_RowDataTemp.JobTitle = clsCoJob.GetTitle(lc_RowDataTemp.IdJob, cEnum.JobType.J1)
                                                lc_RowDataTemp.IdJobCHJ1 = lc_RowDataTemp.IdJob
                                            Case cEnumB.ExModifier.j2
                                                If lc_RowDataTemp.Family = cEnum.ExFamily.Net Then
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J2 NetPay PaAcct", "1"))
                                                Else
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J2AcctPa:" & ls_ItemTitle, "1"))
                                                End If
                                                lc_RowDataTemp.JobTitle = clsCoJob.GetTitle(lc_RowDataTemp.IdJob, cEnum.JobType.J2)
                                                lc_RowDataTemp.IdJobCHJ2 = lc_RowDataTemp.IdJob
                                            Case cEnumB.ExModifier.j3
                                                If lc_RowDataTemp.Family = cEnum.ExFamily.Net Then
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J3 NetPay PaAcct", "1"))
                                                Else
                                                    lc_RowDataTemp.IdJob = CInt(mo_Ex.GetSetting("J3AcctPa:" & ls_ItemTitle, "1"))
                                                End If
                                                lc_RowDataTemp.JobTitle = clsCoJob.GetTitle(lc_RowDataTemp.IdJob, cEnum.JobType.J3)
                                                lc_RowDataTemp.IdJobCHJ3 = lc_RowDataTemp.IdJob
                                        End Select
                                        lc_RowDataTemp.NoEmInfo = True
                                        lc_RowDataTemp.SummaryByJob = True
                                        If mb_LeaveOneJobBlank Then
                                            mb_OKItemBlank = True
                                        End If
                                        li_il = 0
                                        ls_File = ms_Delimiter
                                        If mb_UseFixedWidth Then
                                            ms_Line = New StringBuilder
                                            ms_Line.Length = mi_MaxRecord
                                        End If
                                        ' The slot values are reset after the line buffer is
                                        ' created, with the same outcome as in the payroll section
                                        ' since nothing is written in between.
                                        Select Case me_Modifier
                                            Case cEnumB.ExModifier.dp
                                                lc_RowDataTemp.IdJobCHJ1 = 1
                                                lc_RowDataTemp.IdJobCHJ2 = 1
                                                lc_RowDataTemp.IdJobCHJ3 = 1
                                            Case cEnumB.ExModifier.j1
                                                lc_RowDataTemp.IdJobCHJ1 = lc_RowDataTemp.IdJob
                                                lc_RowDataTemp.IdJobCHJ2 = 1
                                                lc_RowDataTemp.IdJobCHJ3 = 1
                                            Case cEnumB.ExModifier.j2
                                                lc_RowDataTemp.IdJobCHJ1 = 1
                                                lc_RowDataTemp.IdJobCHJ2 = lc_RowDataTemp.IdJob
                                                lc_RowDataTemp.IdJobCHJ3 = 1
                                            Case cEnumB.ExModifier.j3
                                                lc_RowDataTemp.IdJobCHJ1 = 1
                                                lc_RowDataTemp.IdJobCHJ2 = 1
                                                lc_RowDataTemp.IdJobCHJ3 = lc_RowDataTemp.IdJob
                                        End Select
                                        For Each ls_Op In mo_ColHeaderPaAL
                                            If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                            FieldExport(ls_Op, lc_RowDataTemp)
                                            li_il += 1
                                        Next
                                        ms_Delimiter = ls_File
                                        If mb_UseFixedWidth Then
                                            ms_Line.Length = mi_MaxRecord
                                            mo_Stream.WriteLine(ms_Line)
                                        Else
                                            mo_Stream.WriteLine()
                                        End If
                                        mb_OKItemBlank = False
                                        lt_SumNextPayItem = 0
                                        lt_SumNextHourItem = 0
                                    End If
                                ' Detail lines, with the same one-job replacement and code 10
                                ' handling as for payroll.
                                Case Else
                                    For Each lo_RowTemp In mo_AllForm1099ItemsAL
                                        ' Default File Details Export
                                        If lo_ExAcct.IdItem = lo_RowTemp.CoId AndAlso lo_ExAcct.Family = lo_RowTemp.Family Then
                                            li_il = 0
                                            ls_File = ms_Delimiter
                                            If mb_UseFixedWidth Then
                                                ms_Line = New StringBuilder
                                                ms_Line.Length = mi_MaxRecord
                                            End If
                                            For Each ls_Op In mo_ColHeaderPaAL
                                                If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                                If lb_EmAcctOneJob Then ' Apply One Job Check
                                                    ls_ItemTitle = CStr(lo_RowTemp.Family) & ":" & CStr(lo_RowTemp.CoId)
                                                    Select Case me_Modifier
                                                        Case cEnumB.ExModifier.dp
                                                            If lo_RowTemp.Family = cEnum.ExFamily.Net Then
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("Dp NetPay PaAcct", "1"))
                                                            Else
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("DpAcctPa:" & ls_ItemTitle, "1"))
                                                            End If
                                                            lo_RowTemp.JobTitle = clsCoJob.GetTitle(lo_RowTemp.IdJob, cEnum.JobType.Department)
                                                        Case cEnumB.ExModifier.j1
                                                            If lo_RowTemp.Family = cEnum.ExFamily.Net Then
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J1 NetPay PaAcct", "1"))
                                                            Else
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J1AcctPa:" & ls_ItemTitle, "1"))
                                                            End If
                                                            lo_RowTemp.JobTitle = clsCoJob.GetTitle(lo_RowTemp.IdJob, cEnum.JobType.J1)
                                                            lo_RowTemp.IdJobCHJ1 = lo_RowTemp.IdJob
                                                        Case cEnumB.ExModifier.j2
                                                            If lo_RowTemp.Family = cEnum.ExFamily.Net Then
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J2 NetPay PaAcct", "1"))
                                                            Else
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J2AcctPa:" & ls_ItemTitle, "1"))
                                                            End If
                                                            lo_RowTemp.JobTitle = clsCoJob.GetTitle(lo_RowTemp.IdJob, cEnum.JobType.J2)
                                                            lo_RowTemp.IdJobCHJ2 = lo_RowTemp.IdJob
                                                        Case cEnumB.ExModifier.j3
                                                            If lo_RowTemp.Family = cEnum.ExFamily.Net Then
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J3 NetPay PaAcct", "1"))
                                                            Else
                                                                lo_RowTemp.IdJob = CInt(mo_Ex.GetSetting("J3AcctPa:" & ls_ItemTitle, "1"))
                                                            End If
                                                            lo_RowTemp.JobTitle = clsCoJob.GetTitle(lo_RowTemp.IdJob, cEnum.JobType.J3)
                                                            lo_RowTemp.IdJobCHJ3 = lo_RowTemp.IdJob
                                                    End Select
                                                    ' A header entry that does not start with a number
                                                    ' ends the export through the Catch blocks.
                                                    ls_OpParts = ls_Op.Split(":"c)
                                                    If CInt(ls_OpParts(0)) = 10 Then
                                                        li_CHJ1 = lo_RowTemp.IdJobCHJ1
                                                        li_CHJ2 = lo_RowTemp.IdJobCHJ2
                                                        li_CHJ3 = lo_RowTemp.IdJobCHJ3
                                                        Select Case me_Modifier
                                                            Case cEnumB.ExModifier.dp
                                                                lo_RowTemp.IdJobCHJ1 = 1
                                                                lo_RowTemp.IdJobCHJ2 = 1
                                                                lo_RowTemp.IdJobCHJ3 = 1
                                                            Case cEnumB.ExModifier.j1
                                                                lo_RowTemp.IdJobCHJ2 = 1
                                                                lo_RowTemp.IdJobCHJ3 = 1
                                                            Case cEnumB.ExModifier.j2
                                                                lo_RowTemp.IdJobCHJ1 = 1
                                                                lo_RowTemp.IdJobCHJ3 = 1
                                                            Case cEnumB.ExModifier.j3
                                                                lo_RowTemp.IdJobCHJ1 = 1
                                                                lo_RowTemp.IdJobCHJ2 = 1
                                                        End Select
                                                        FieldExport(ls_Op, lo_RowTemp)
                                                        lo_RowTemp.IdJobCHJ1 = li_CHJ1
                                                        lo_RowTemp.IdJobCHJ2 = li_CHJ2
                                                        lo_RowTemp.IdJobCHJ3 = li_CHJ3
                                                    Else
                                                        FieldExport(ls_Op, lo_RowTemp)
                                                    End If
                                                Else
                                                    FieldExport(ls_Op, lo_RowTemp)
                                                End If
                                                li_il += 1
                                            Next
                                            ms_Delimiter = ls_File
                                            If mb_UseFixedWidth Then
                                                ms_Line.Length = mi_MaxRecord
                                                mo_Stream.WriteLine(ms_Line)
                                            Else
                                                mo_Stream.WriteLine()
                                            End If
                                        End If
                                    Next
                            End Select
                        Next

                        ' Rows with family values 500 and 501 are written after the account
                        ' groups, in collection order.
                        If le_IncAdjustments = cEnumB.ppExpandExport.AdjustToCheck Then
                            li_ProgressColl += 1
                            fMain.ProgressUpdate(li_ProgressColl, "")
                            For Each lo_RowTemp In mo_AllForm1099ItemsAL
                                If 500 = CInt(lo_RowTemp.Family) Then
                                    li_il = 0
                                    ls_File = ms_Delimiter
                                    If mb_UseFixedWidth Then
                                        ms_Line = New StringBuilder
                                        ms_Line.Length = mi_MaxRecord
                                    End If
                                    For Each ls_Op In mo_ColHeaderPaAL
                                        If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                        FieldExport(ls_Op, lo_RowTemp)
                                        li_il += 1
                                    Next
                                    ms_Delimiter = ls_File
                                    If mb_UseFixedWidth Then
                                        ms_Line.Length = mi_MaxRecord
                                        mo_Stream.WriteLine(ms_Line)
                                    Else
                                        mo_Stream.WriteLine()
                                    End If
                                End If
                            Next
                            For Each lo_RowTemp In mo_AllForm1099ItemsAL
                                If 501 = CInt(lo_RowTemp.Family) Then
                                    li_il = 0
                                    ls_File = ms_Delimiter
                                    If mb_UseFixedWidth Then
                                        ms_Line = New StringBuilder
                                        ms_Line.Length = mi_MaxRecord
                                    End If
                                    For Each ls_Op In mo_ColHeaderPaAL
                                        If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                        FieldExport(ls_Op, lo_RowTemp)
                                        li_il += 1
                                    Next
                                    ms_Delimiter = ls_File
                                    If mb_UseFixedWidth Then
                                        ms_Line.Length = mi_MaxRecord
                                        mo_Stream.WriteLine(ms_Line)
                                    Else
                                        mo_Stream.WriteLine()
                                    End If
                                End If
                            Next
                        End If
                    End If
                    ' By-line adjustments for this section, with one progress step taken first.
                    If le_IncAdjustments = cEnumB.ppExpandExport.AdjustByLine Then
                        li_ProgressColl += 1
                        fMain.ProgressUpdate(li_ProgressColl, "")
                        If lt_TotalDebitSum <> lt_TotalCreditSum Then
                            lt_Overage = lt_TotalDebitSum - lt_TotalCreditSum
                            lt_Overage = lt_Overage * -1
                        End If
                        If lt_TotalDebitSum <> lt_TotalJobDebitSum OrElse lt_Overage <> 0 Then
                            lo_RowTemp.ItemTitle = "Adjustment for Rounding"
                            lo_RowTemp.CoId = 1
                            lo_RowTemp.Amount = (lt_TotalDebitSum - lt_TotalJobDebitSum) + lt_Overage
                            lo_RowTemp.JobTitle = ls_EmAcctTitlePa
                            lo_RowTemp.IdJob = li_JobAdj
                            lo_RowTemp.Family = cEnum.ExFamily.Adjustments
                            lo_RowTemp.Category = cEnumB.ExCategory.Form1099
                            lo_RowTemp.IdJobCHJ1 = 1
                            lo_RowTemp.IdJobCHJ2 = 1
                            lo_RowTemp.IdJobCHJ3 = 1
                            lo_RowTemp.CheckNumber = ls_CheckNumber
                            ' Check number and pay date come from the last records handled in this
                            ' section.
                            lo_RowTemp.PayDate = lo_Pa.PayDate
                            lo_RowTemp.NoEmInfo = True
                            lt_Overage = 0
                            li_il = 0
                            ls_File = ms_Delimiter
                            If mb_UseFixedWidth Then
                                ms_Line = New StringBuilder
                                ms_Line.Length = mi_MaxRecord
                            End If
                            For Each ls_Op In mo_ColHeaderPaAL
                                If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                FieldExport(ls_Op, lo_RowTemp)
                                li_il += 1
                            Next
                            ms_Delimiter = ls_File
                            If mb_UseFixedWidth Then
                                ms_Line.Length = mi_MaxRecord
                                mo_Stream.WriteLine(ms_Line)
                            Else
                                mo_Stream.WriteLine()
                            End If
                        End If
                        If lt_TotalCreditSum <> lt_TotalJobCreditSum Then
                            lo_RowTemp.ItemTitle = "Adjustment for Rounding"
                            lo_RowTemp.CoId = 1
                            lo_RowTemp.Amount = lt_TotalCreditSum - lt_TotalJobCreditSum
                            lo_RowTemp.JobTitle = ls_EmAcctTitlePa
                            lo_RowTemp.IdJob = li_JobAdj
                            lo_RowTemp.Family = cEnum.ExFamily.Balance
                            lo_RowTemp.Category = cEnumB.ExCategory.Form1099
                            lo_RowTemp.IdJobCHJ1 = 1
                            lo_RowTemp.IdJobCHJ2 = 1
                            lo_RowTemp.IdJobCHJ3 = 1
                            lo_RowTemp.CheckNumber = ls_CheckNumber
                            lo_RowTemp.PayDate = lo_Pa.PayDate
                            lo_RowTemp.NoEmInfo = True
                            li_il = 0
                            ls_File = ms_Delimiter
                            If mb_UseFixedWidth Then
                                ms_Line = New StringBuilder
                                ms_Line.Length = mi_MaxRecord
                            End If
                            For Each ls_Op In mo_ColHeaderPaAL
                                If li_il = mo_ColHeaderPaAL.Count - 1 Then ms_Delimiter = ""
                                FieldExport(ls_Op, lo_RowTemp)
                                li_il += 1
                            Next
                            ms_Delimiter = ls_File
                            If mb_UseFixedWidth Then
                                ms_Line.Length = mi_MaxRecord
                                mo_Stream.WriteLine(ms_Line)
                            Else
                                mo_Stream.WriteLine()
                            End If
                        End If
                    End If
                End If
            Else
                mu_Log.IsPaActive = False
            End If

            ' Ends the progress bar of the last section.
            fMain.ProgressEnd()

            ' The advanced counters are saved back, so the next export with new numbers goes on
            ' from them.
            For li_Counter = 0 To li_CheckStartArr.GetUpperBound(0)
                ' With "Existing" or "To Be Printed" no counter moves, so the same values are
                ' written back unchanged.
                mo_Ex.SaveSetting("Next Check Number: " & li_Counter, CStr(li_CheckStartArr(li_Counter)))
            Next

            '============================================================================
            ' START OF FOOTER EXPORT CODE IS BELOW
            '============================================================================
            lb_YesBOF = CBool(mo_Ex.GetSetting("Use EOF File Marker", "0"))
            If lb_YesBOF Then
                ms_EOF = mo_Ex.GetSetting("End of File", "EOF")
                mo_Stream.Write(ms_EOF)
            End If

            ' Only active records are counted here, so a run that wrote only reversed records is
            ' still reported as having nothing to export.
            If (mu_Log.PyCount = 0 And mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And mu_Log.PaCount = 0) Then
                mu_Log.Result = cEnumB.ExResult.NotApplicable
                mu_Log.Reason = "There was nothing found to export."
            Else
                mu_Log.Result = cEnumB.ExResult.LoggedNoAction
                mu_Log.Reason = ""
            End If

            ' A missing account overrides the result chosen above, and the reason text replaces
            ' the earlier one.
            If mo_Ex.MissingAccountAL.Count > 0 Then 'Account was not found
                mu_Log.Result = cEnumB.ExResult.SomeMissingAccounts
                ' The label is dropped when either payment section ran. Example: payroll with the
                ' j1 modifier gives "However, one or more of the job code account numbers for the
                ' following items were missing:".
                If Not lb_F1099Yes Then
                    ls_CHAR = ""
                Else
                    ls_CHAR = " " & ls_CHAR
                End If
                mu_Log.Reason = "However, one or more of the" & ls_CHAR & " account numbers for the following items were missing:"
            End If

        Catch lo_IOEx As IO.IOException
            mu_Log.Result = cEnumB.ExResult.UnknownError
            mu_Log.Reason = lo_IOEx.Message
            Exit Sub
        Catch lo_Ex As Exception
            mu_Log.Result = cEnumB.ExResult.UnknownError
            mu_Log.Reason = lo_Ex.Message
            Exit Sub
        Finally
            ' Closing the writer flushes the lines written so far; the check also covers a failure
            ' before a stream was ever opened.
            If Not mo_Stream Is Nothing Then mo_Stream.Close()
            ' The missing-account list is handed to the log even after a failure, so accounts
            ' found missing before the error are still reported.
            mu_Log.MissingAL = mo_Ex.MissingAccountAL
            Cursor.Current = Cursors.Default
        End Try

    End Sub
End Class
