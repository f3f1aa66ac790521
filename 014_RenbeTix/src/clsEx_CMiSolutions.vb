' Builds a quoted, comma-separated posting file from payroll records, tax deposit payments,
' deduction payments and Form 1099 payments dated within a chosen range. Each row holds a job
' label, a GL account, a date, two amount fields, a title, a check number and a payee name or
' number. DoExport reads the export's settings and runs up to four sections in a fixed order,
' writing every row straight to one StreamWriter. For payroll and 1099 records, a job-search
' helper first queues income rows and job factors in the shared lists. A splitter then uses those
' factors to divide deductions or taxes, while both helpers add to four shared debit and credit
' totals, from which DoExport writes the queued rows, derives adjustment rows and clears
' everything before the next record. Counts and the result go into a shared log that ShowReport
' displays.
Imports RenbeTix.Support

''' <summary>
''' Every member is Shared, so the lists and totals below are one working area for one export at a
''' time; DoExport resets them on entry, and two overlapping runs would mix their rows and totals.
''' </summary>
Public Class clsEx_CMiSolutions
#Region " Locals "
    ''' <summary>
    ''' Run summary written by DoExport (section flags, counts, result, reason, missing accounts)
    ''' and read by ShowReport; a new one replaces the old at the start of every export.
    ''' </summary>
    Private Shared mu_Log As clsRpMC_ExLog.ExLogType
    ''' <summary>
    ''' Record-level totals for the current record: gross income goes to md_TotalDebit, every whole
    ''' deduction or tax to md_TotalCredit, employer-paid deductions also to md_TotalDebit, and
    ''' DoExport adds net pay to md_TotalCredit before comparing.
    ''' </summary>
    Private Shared md_TotalCredit As Decimal
    Private Shared md_TotalDebit As Decimal
    ''' <summary>
    ''' The same totals rebuilt from the per-job rows actually queued; a gap between a Job total and
    ''' its record-level twin, from rounded shares or job breakdowns that do not add up to gross, is
    ''' written as an Adjustment row.
    ''' </summary>
    Private Shared md_TotalJobCredit As Decimal
    Private Shared md_TotalJobDebit As Decimal
    ''' <summary>
    ''' Job dimension (department, job code, job class or job category) that labels each row and
    ''' decides which id slot clsExAccount receives; set once per export from the Export Job setting
    ''' and read by every search helper.
    ''' </summary>
    Private Shared me_Modifier As cEnumB.ExModifier
#End Region

    ''' <summary>
    ''' One job's share of a record: JbFactor is that job's income divided by the record's total
    ''' income (or 1 or 0 with a single job), so deductions and taxes split in the same proportions.
    ''' </summary>
    Private Structure JbFactorType
        Dim IdJob As Integer
        Dim JobTitle As String
        Dim JbFactor As Decimal
    End Structure
    ''' <summary>
    ''' One queued output row; as a Structure, each ArrayList.Add stores a boxed copy, so helpers
    ''' can reuse one variable for the next item without changing rows already queued. An IdJob of 1
    ''' makes the writer print the No Job label instead of JobTitle.
    ''' </summary>
    Private Structure RowDataType
        Dim IdEmRc As Integer
        Dim IdJob As Integer
        Dim JobTitle As String
        Dim IdItem As Integer
        Dim Amount As Decimal
        Dim ItemTitle As String
        Dim CoId As Integer
    End Structure
    ''' <summary>
    ''' Income or compensation rows of the current record, written first with the amount in the
    ''' fourth field; DoExport clears it right after writing.
    ''' </summary>
    Private Shared mo_RowDataIncCmpAL As New ArrayList
    ''' <summary>
    ''' Rows for nonzero items flagged NonMonetary; the same items also sit in mo_RowDataIncCmpAL,
    ''' so each is written once in the fourth field and once in the fifth.
    ''' </summary>
    Private Shared mo_RowDataNonMonetaryAL As New ArrayList
    ''' <summary>
    ''' Job-split deduction rows (payroll) or tax rows (1099), one per deduction or tax per entry in
    ''' mo_JbFactorAL; for payroll it holds employer- and employee-paid deductions alike.
    ''' </summary>
    Private Shared mo_RowDataDedTaxAL As New ArrayList
    ''' <summary>
    ''' Job-split rows for employer-paid deductions only; each also sits in mo_RowDataDedTaxAL, so
    ''' the same share is written once in the fourth field and once in the fifth.
    ''' </summary>
    Private Shared mo_RowDataCoDedAL As New ArrayList
    ''' <summary>
    ''' Factors stored by the search helper for the current record and read by the splitter that
    ''' follows it; DoExport clears the list after each exported record so factors never carry over
    ''' to the next one.
    ''' </summary>
    Private Shared mo_JbFactorAL As New ArrayList

#Region " Main Sub "

    ''' <summary>
    ''' Writes the export file for records dated from ad_DateStart to ad_DateEnd and fills mu_Log;
    ''' exceptions are caught and stored in the log rather than thrown. It runs commands on
    ''' go_Company.Connection directly, so that connection must already be open. The settings
    ''' Include Payroll, Include Tax Deposits, Include Deduction Payments and Include Form 1099
    ''' switch the four sections on, and they always run in that order into the same file.
    ''' </summary>
    Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)
        Dim lo_CMD As OleDb.OleDbCommand
        Dim lo_DA As OleDb.OleDbDataAdapter
        Dim lo_DR As OleDb.OleDbDataReader
        Dim li_Count As Integer
        Dim lb_IncludeAll As Boolean
        Dim lb_IncludeName As Boolean
        Dim lb_Reversing As Boolean
        ' Stays True only when neither payment section runs; the missing-account message at the
        ' end names the modifier's dimension only in that case.
        Dim lb_SkipDataLoop As Boolean = True
        ' Per-record imbalance, credits minus debits, fed into the first adjustment row; reset to
        ' 0 after each record.
        Dim ldc_Adjust As Decimal = 0
        Dim ldc_TotalAdjust As Decimal = 0
        Dim lo_FormatName As cEnum.FormatName
        Dim li_IdCkActRowCur As Integer
        Dim li_IdCkAct As Integer
        Dim li_IdPa1CreditDebit As Integer
        Dim li_IdPa1Credit As Integer
        Dim li_IdPayrollDebit As Integer
        Dim li_IdPayrollCredit As Integer
        ' Next check number per checking account, indexed by account Id; it is sized below to the
        ' largest Id in aCkAct, so slots for Ids that have no account still exist and are saved
        ' too.
        Dim lsa_NextCheckNumber() As Integer

        ' Gives the array index 0 before the accounts are read, so an empty aCkAct still leaves
        ' one counter to load and save.
        ReDim lsa_NextCheckNumber(0)

        ' Clearing the shared totals and lists first keeps rows or totals left by an earlier run,
        ' for example one ended by an exception, out of this file.
        md_TotalCredit = 0
        md_TotalDebit = 0
        md_TotalJobCredit = 0
        md_TotalJobDebit = 0
        mo_RowDataIncCmpAL.Clear()
        mo_RowDataNonMonetaryAL.Clear()
        mo_RowDataDedTaxAL.Clear()
        mo_RowDataCoDedAL.Clear()
        mo_JbFactorAL.Clear()

        ' The Finally block restores the default cursor however the export ends.
        Cursor.Current = Cursors.WaitCursor

        'Set the Modifier.
        me_Modifier = CType(CInt(ao_Ex.GetSetting("Export Job", CStr(cEnumB.ExModifier.Job_Code))), cEnumB.ExModifier)

        Dim li_Multiplier As Integer
        Dim lo_PmtCoDpo As clsCoDpo
        Dim lo_Em As clsEm
        Dim lo_ExAccount As clsExAccount
        Dim lo_Pa As clsPa
        Dim lo_Pmt As clsPmt
        Dim lo_PmtLine As clsPmtLine
        Dim lo_Py As clsPy
        Dim lo_Rc As clsRc
        Dim lo_Row As DataRow
        Dim lo_File As IO.StreamWriter
        Dim lo_DT As DataTable
        Dim ls_DateCheck As String
        Dim ls_CheckNumberOption As String
        Dim ls_DateFormat As String
        Dim ls_MissingAccount As String

        ' Word used in the missing-account message at the end; with Job_Code it yields "However,
        ' one or more of the job code account numbers ...".
        Select Case me_Modifier
            Case cEnumB.ExModifier.Department
                ls_MissingAccount = "department"
            Case cEnumB.ExModifier.Job_Code
                ls_MissingAccount = "job code"
            Case cEnumB.ExModifier.Job_Class
                ls_MissingAccount = "job class"
            Case cEnumB.ExModifier.Job_Category
                ls_MissingAccount = "job category"
        End Select

        ' Working command on the company connection; the title lookups replace it with new
        ' commands, and later sections just overwrite CommandText on whichever command is current.
        lo_CMD = New OleDb.OleDbCommand
        lo_CMD.Connection = go_Company.Connection

        Dim ls_PaAdjustTitle As String
        Dim ls_PaMemo As String
        Dim ls_AdjustTitle As String
        Dim ls_Memo As String
        Dim ls_NoJob As String
        Dim lo_RowDataInc As RowDataType
        Dim lo_RowDataCoDed As RowDataType
        Dim lo_RowDataCoTax As RowDataType
        Dim lo_RowDataNonMonetary As RowDataType
        Dim ls_SQL As String
        Dim ls_FileName As String

        'Setup the Log object.
        mu_Log = New clsRpMC_ExLog.ExLogType
        ' Every section flag and counter starts off or zero, so a section that does not run shows
        ' as inactive with no counts.
        mu_Log.Identifier = cEnumB.ExIdentifier.Penpay
        mu_Log.ExportName = "Export to: " & ao_Ex.Title
        mu_Log.DateStart = ad_DateStart
        mu_Log.DateEnd = ad_DateEnd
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

        ' Filled by every AddToMissingAccounts call below; the same list is attached to the log at
        ' the end.
        ao_Ex.MissingAccountAL.Clear()

        Try
            'Get file name and open export file.
            ls_FileName = ao_Ex.GetSetting("Export File", "")

            'Next see if need to write the header.
            If CBool(ao_Ex.GetSetting("Append Data", "0")) Then
                'The user has selected to append the data to the inputed data file.
                lo_File = New IO.StreamWriter(ls_FileName, True)
            Else
                ' Without Append Data an existing file is overwritten; with it, rows follow
                ' whatever the file already holds. Once the writer is open, ls_FileName is reused
                ' to hold account text.
                lo_File = New IO.StreamWriter(ls_FileName)
            End If

            'Get the checking account.
            li_IdCkAct = CInt(ao_Ex.GetSetting("Checking Account", "1"))

            'Get the check number option.
            ls_CheckNumberOption = ao_Ex.GetSetting("Check Number Option", "Existing")

            'Get the checking accounts.
            lo_CMD.CommandText = "SELECT Id FROM aCkAct"
            ' Reads every checking account Id only to find the largest; Ids 1, 2 and 5 give an
            ' array with indexes 0 to 5.
            lo_DR = lo_CMD.ExecuteReader
            Do While lo_DR.Read
                li_IdCkActRowCur = CInt(lo_DR("Id"))
                If li_IdCkActRowCur > lsa_NextCheckNumber.GetUpperBound(0) Then
                    ' ReDim without Preserve drops earlier values, which does no harm because the
                    ' counters are loaded from settings after this loop.
                    ReDim lsa_NextCheckNumber(li_IdCkActRowCur)
                End If
            Loop
            ' The reader has to be closed before the same connection runs the commands that
            ' follow.
            lo_DR.Close()

            'Get the next check numbers.
            For li_Count = 0 To lsa_NextCheckNumber.GetUpperBound(0)
                ' Each account's counter comes from its own setting "Next Check Number: n",
                ' defaulting to 0. Counters advanced below are written back once every section is
                ' done.
                lsa_NextCheckNumber(li_Count) = CInt(ao_Ex.GetSetting("Next Check Number: " & li_Count, "0"))
            Next

            'Get if including the name.
            lb_IncludeName = CBool(ao_Ex.GetSetting("Include Name", "1"))

            ' Format used by every date field in the file; the date filters in the queries use
            ' their own invariant format.
            ls_DateFormat = "MM/dd/yyyy"

            'Get the name format.
            lo_FormatName = CType(CInt(ao_Ex.GetSetting("Name Format", CStr(23))), cEnum.FormatName)

            'Get if reversing.
            lb_Reversing = CBool(ao_Ex.GetSetting("Reversing", "0"))

            'Get if including all items.
            lb_IncludeAll = CBool(ao_Ex.GetSetting("Include All Items", "0"))

            ' Text written in the job field whenever a row's job id is 1, or when the configured
            ' adjustment or net-pay id is 1; it defaults to <None>.
            ls_NoJob = ao_Ex.GetSetting("No Job", "<None>")

            'Payroll.
            If CBool(ao_Ex.GetSetting("Include Payroll", "1")) Then
                ' Payroll section: for each pay record, income, employer deduction, deduction,
                ' non-monetary, adjustment and net-pay rows, in that order.
                mu_Log.IsPyActive = True

                ' The adjustment (Adjust) and net-pay (NetPay) ids come from company-wide settings
                ' keyed by the modifier's dimension, defaulting to 1; they label and route the
                ' adjustment rows and the net-pay row.
                li_IdPayrollDebit = 0
                li_IdPayrollCredit = 0
                Select Case me_Modifier
                    Case cEnumB.ExModifier.Department
                        li_IdPayrollDebit = CInt(go_Company.GetSetting("Export:CMiSolutions", "Dp Adjust PyAcct", "1"))
                        li_IdPayrollCredit = CInt(go_Company.GetSetting("Export:CMiSolutions", "Dp NetPay PyAcct", "1"))
                        ls_SQL = String.Concat("SELECT Title FROM aDp WHERE Id = ", li_IdPayrollDebit)
                    Case cEnumB.ExModifier.Job_Code
                        li_IdPayrollDebit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J1 Adjust PyAcct", "1"))
                        li_IdPayrollCredit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J1 NetPay PyAcct", "1"))
                        ls_SQL = String.Concat("SELECT Title FROM aJ1 WHERE Id = ", li_IdPayrollDebit)
                    Case cEnumB.ExModifier.Job_Class
                        li_IdPayrollDebit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J2 Adjust PyAcct", "1"))
                        li_IdPayrollCredit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J2 NetPay PyAcct", "1"))
                        ls_SQL = String.Concat("SELECT Title FROM aJ2 WHERE Id = ", li_IdPayrollDebit)
                    Case cEnumB.ExModifier.Job_Category
                        li_IdPayrollDebit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J3 Adjust PyAcct", "1"))
                        li_IdPayrollCredit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J3 NetPay PyAcct", "1"))
                        ls_SQL = String.Concat("SELECT Title FROM aJ3 WHERE Id = ", li_IdPayrollDebit)
                End Select

                ' Title of the adjustment id, read from the table that matches the modifier;
                ' ExecuteScalar returns Nothing when no row matches, which leaves the title empty.
                lo_CMD = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
                If IsNothing(lo_CMD.ExecuteScalar) Then
                    ls_AdjustTitle = ""
                Else
                    ls_AdjustTitle = CStr(lo_CMD.ExecuteScalar)
                End If

                ' Same lookup for the net-pay id; its title in ls_Memo becomes both the job label
                ' and the title argument of the net-pay row.
                Select Case me_Modifier
                    Case cEnumB.ExModifier.Department
                        ls_SQL = "SELECT Title FROM aDp WHERE Id = " & li_IdPayrollCredit
                    Case cEnumB.ExModifier.Job_Code
                        ls_SQL = "SELECT Title FROM aJ1 WHERE Id = " & li_IdPayrollCredit
                    Case cEnumB.ExModifier.Job_Class
                        ls_SQL = "SELECT Title FROM aJ2 WHERE Id = " & li_IdPayrollCredit
                    Case cEnumB.ExModifier.Job_Category
                        ls_SQL = "SELECT Title FROM aJ3 WHERE Id = " & li_IdPayrollCredit
                End Select
                lo_CMD = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)

                If IsNothing(lo_CMD.ExecuteScalar) Then
                    ls_Memo = ""
                Else
                    ls_Memo = CStr(lo_CMD.ExecuteScalar)
                End If

                'Get Command.
                If li_IdCkAct = 0 Then
                    ' An li_IdCkAct of 0 means every checking account. BETWEEN includes both ends,
                    ' and the time is part of the text, so a PayDate later in the day than
                    ' ad_DateEnd's time is left out. Ordering by pay date, then by the employee's
                    ' ListPosition, fixes the row order in the file.
                    lo_CMD.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN " & DTCHAR & _
                                            ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
                                            DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                            " ORDER BY aPy.PayDate, aEm.ListPosition"
                Else
                    ' Same query, restricted to the checking account chosen in the settings.
                    lo_CMD.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN " & DTCHAR & _
                                            ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
                                            DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                            " AND aPy.IdCkAct = " & li_IdCkAct & _
                                            " ORDER BY aPy.PayDate, aEm.ListPosition"
                End If

                'Get the DataTable.
                lo_DA = New OleDb.OleDbDataAdapter
                lo_DA.SelectCommand = lo_CMD

                lo_DT = New DataTable
                ' Only ids are read here; each record is then loaded in full through clsPy, one at
                ' a time inside the loop.
                lo_DA.Fill(lo_DT)

                ' The progress bar counts records fetched, whether or not each one ends up
                ' written.
                fMain.ProgressStart("Exporting Payroll Data:", lo_DT.Rows.Count)
                li_Count = 0

                For Each lo_Row In lo_DT.Rows
                    li_Count += 1
                    fMain.ProgressUpdate(li_Count, "")
                    lo_Py = New clsPy(CInt(lo_Row("Id")), False)

                    'Check if set to incude all and is a regular check.
                    If lb_IncludeAll AndAlso lo_Py.Status = cEnum.Status.Active AndAlso cGen.BitCheck(lo_Py.Switches, CInt(cEnum.PySwitches.IsVoid)) Then
                        ' With Include All Items, an active record already flagged IsVoid is
                        ' unflagged on the loaded object so the void test lets it through; flagged
                        ' records that are not active stay excluded.
                        lo_Py.Switches = cGen.BitReset(lo_Py.Switches, CInt(cEnum.PySwitches.IsVoid))
                    End If

                    'If the void switch is on, then don't export.
                    If Not cGen.BitCheck(lo_Py.Switches, CInt(cEnum.PySwitches.IsVoid)) Then

                        'Check if the item is Active or Reversing.
                        If lo_Py.Status = cEnum.Status.Active Or lb_Reversing Then
                            ' Active records post with their own signs. Any other status gets here
                            ' only with Reversing on and is written with every amount negated, so
                            ' a gross of 1000.00 comes out as -1000.00.
                            Select Case lo_Py.Status
                                Case cEnum.Status.Active
                                    mu_Log.PyCount += 1
                                    li_Multiplier = 1
                                Case Is <> cEnum.Status.Active
                                    mu_Log.PyReversed += 1
                                    li_Multiplier = -1
                            End Select

                            ' Loaded for the last field: the formatted name, or the employee
                            ' number when Include Name is off.
                            lo_Em = New clsEm(lo_Py.IdEm, False)

                            'Check if writing out the check number.
                            Select Case ls_CheckNumberOption
                                ' Existing writes the record's stored number, or 0 when that
                                ' number is negative; To Be Printed writes PRINT. Any other option
                                ' assigns the next number of the record's own checking account,
                                ' saves it on the record and advances the counter, so a counter at
                                ' 1001 gives this record 1001 and leaves 1002.
                                Case "Existing"
                                    If lo_Py.CheckNumber < 0 Then
                                        ls_DateCheck = "0"
                                    Else
                                        ls_DateCheck = CStr(lo_Py.CheckNumber)
                                    End If
                                Case "To Be Printed"
                                    ls_DateCheck = "PRINT"
                                Case Else
                                    ' The counter is indexed by the record's IdCkAct, not by the
                                    ' filter setting, so with no filter each checking account
                                    ' still keeps its own sequence.
                                    ls_DateCheck = CStr(lsa_NextCheckNumber(lo_Py.IdCkAct))
                                    lo_Py.CheckNumber = lsa_NextCheckNumber(lo_Py.IdCkAct)
                                    lo_Py.SaveCheckNumber()
                                    lsa_NextCheckNumber(lo_Py.IdCkAct) += 1
                            End Select

                            ' Chooses how income is attributed: more than one loaded job splits it
                            ' by each job's income, no jobs or PayByJob off gives a single
                            ' department or no-job row, and exactly one job takes all of it.
                            ' JobSearchDed always follows, because it splits deductions by the
                            ' factors the chosen search has just stored.
                            If lo_Py.PayByJob Then
                                lo_Py.LoadJobs(False)
                                If lo_Py.JbAL.Count > 1 Then
                                    MultiJobSearchInc(lo_Py)
                                    JobSearchDed(lo_Py)
                                ElseIf lo_Py.JbAL.Count = 0 Then
                                    NoJobSearch(lo_Py)
                                    JobSearchDed(lo_Py)
                                Else
                                    OneJobSearch(lo_Py)
                                    JobSearchDed(lo_Py)
                                End If
                            Else
                                NoJobSearch(lo_Py)
                                JobSearchDed(lo_Py)
                            End If

                            'Received Wages.
                            For Each lo_RowDataInc In mo_RowDataIncCmpAL
                                ' Zero amounts are skipped. Income rows put the amount in the
                                ' fourth field and leave the fifth empty, the reverse of the
                                ' deduction, non-monetary and net-pay rows further down.
                                If lo_RowDataInc.Amount <> 0 Then

                                    ' Job id 1 marks a row without a job (NoJobSearch sets it
                                    ' under the job modifiers), so the No Job label is shown
                                    ' instead of the placeholder title.
                                    If lo_RowDataInc.IdJob = 1 Then
                                        lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                    Else
                                        lo_File.Write(String.Concat("""", lo_RowDataInc.JobTitle, """,")) 'Account (Job Code / Job)
                                    End If

                                    ' The modifier decides which of the last four arguments
                                    ' carries the row's job id; the other three are 1. This
                                    ' section passes 1 as the second argument, and the 1099
                                    ' section passes 4.
                                    Select Case me_Modifier
                                        Case cEnumB.ExModifier.Department
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Payroll, lo_RowDataInc.CoId, lo_RowDataInc.JobTitle, lo_RowDataInc.IdJob, 1, 1, 1)
                                        Case cEnumB.ExModifier.Job_Code
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Payroll, lo_RowDataInc.CoId, lo_RowDataInc.JobTitle, 1, lo_RowDataInc.IdJob, 1, 1)
                                        Case cEnumB.ExModifier.Job_Class
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Payroll, lo_RowDataInc.CoId, lo_RowDataInc.JobTitle, 1, 1, lo_RowDataInc.IdJob, 1)
                                        Case cEnumB.ExModifier.Job_Category
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Payroll, lo_RowDataInc.CoId, lo_RowDataInc.JobTitle, 1, 1, 1, lo_RowDataInc.IdJob)
                                    End Select

                                    ' An empty or missing account is recorded against the item's
                                    ' CoId and written as an empty field, so the row is still
                                    ' produced.
                                    ls_FileName = lo_ExAccount.Account
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(1, cEnum.ExFamily.Payroll, lo_RowDataInc.CoId)
                                        ls_FileName = ""
                                    End If

                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Py.PayDate, ls_DateFormat), """,")) 'Date
                                    ' Signed by the multiplier and shown with two decimals.
                                    lo_File.Write(String.Concat("""", Format((lo_RowDataInc.Amount * li_Multiplier), "0.00"), """,")) 'Amt
                                    lo_File.Write(""""",") 'ACategory
                                    lo_File.Write(String.Concat("""", lo_RowDataInc.ItemTitle, """,")) 'Memo
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    ' Last field: the employee's name in the chosen format when
                                    ' Include Name is on, otherwise the employee number.
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_Em.Name.FormattedAs(lo_FormatName), """"))
                                    Else
                                        lo_File.Write(String.Concat(",""", lo_Em.EmNumber, """"))
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next
                            ' Cleared right after writing so the next record's search starts from
                            ' an empty list.
                            mo_RowDataIncCmpAL.Clear()

                            'CoDed.
                            For Each lo_RowDataCoDed In mo_RowDataCoDedAL
                                ' Employer-paid deduction shares from JobSearchDed, each with the
                                ' amount in the fourth field and a Deduction-family account.
                                If lo_RowDataCoDed.Amount <> 0 Then
                                    If lo_RowDataCoDed.IdJob = 1 Then
                                        lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                    Else
                                        lo_File.Write(String.Concat("""", lo_RowDataCoDed.JobTitle, """,")) 'Account (Job Code / Job)
                                    End If

                                    Select Case me_Modifier
                                        Case cEnumB.ExModifier.Department
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Deduction, lo_RowDataCoDed.CoId, lo_RowDataCoDed.JobTitle, lo_RowDataCoDed.IdJob, 1, 1, 1)
                                        Case cEnumB.ExModifier.Job_Code
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Deduction, lo_RowDataCoDed.CoId, lo_RowDataCoDed.JobTitle, 1, lo_RowDataCoDed.IdJob, 1, 1)
                                        Case cEnumB.ExModifier.Job_Class
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Deduction, lo_RowDataCoDed.CoId, lo_RowDataCoDed.JobTitle, 1, 1, lo_RowDataCoDed.IdJob, 1)
                                        Case cEnumB.ExModifier.Job_Category
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Deduction, lo_RowDataCoDed.CoId, lo_RowDataCoDed.JobTitle, 1, 1, 1, lo_RowDataCoDed.IdJob)
                                    End Select

                                    ls_FileName = lo_ExAccount.Account
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(1, cEnum.ExFamily.Deduction, lo_RowDataCoDed.CoId)
                                        ls_FileName = ""
                                    End If

                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Py.PayDate, ls_DateFormat), """,")) 'Date
                                    lo_File.Write(String.Concat("""", Format(lo_RowDataCoDed.Amount * li_Multiplier, "0.00"), """,")) 'Amt
                                    lo_File.Write(""""",") 'ACategory
                                    lo_File.Write(String.Concat("""", lo_RowDataCoDed.ItemTitle, """,")) 'Memo
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_Em.Name.FormattedAs(lo_FormatName), """"))
                                    Else
                                        lo_File.Write(String.Concat(",""", lo_Em.EmNumber, """"))
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next
                            ' The same shares are written again from mo_RowDataDedTaxAL below,
                            ' this time in the fifth field.
                            mo_RowDataCoDedAL.Clear()

                            'Tax.
                            For Each lo_RowDataCoTax In mo_RowDataDedTaxAL
                                ' Every deduction share, employer- or employee-paid, with the
                                ' amount in the fifth field, a Tax-family account and the
                                ' deduction title in the sixth field.
                                If lo_RowDataCoTax.Amount <> 0 Then

                                    If lo_RowDataCoTax.IdJob = 1 Then
                                        lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                    Else
                                        lo_File.Write(String.Concat("""", lo_RowDataCoTax.JobTitle, """,")) 'Account (Job Code / Job)
                                    End If

                                    Select Case me_Modifier
                                        Case cEnumB.ExModifier.Department
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Tax, lo_RowDataCoTax.CoId, lo_RowDataCoTax.JobTitle, lo_RowDataCoTax.IdJob, 1, 1, 1)
                                        Case cEnumB.ExModifier.Job_Code
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Tax, lo_RowDataCoTax.CoId, lo_RowDataCoTax.JobTitle, 1, lo_RowDataCoTax.IdJob, 1, 1)
                                        Case cEnumB.ExModifier.Job_Class
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Tax, lo_RowDataCoTax.CoId, lo_RowDataCoTax.JobTitle, 1, 1, lo_RowDataCoTax.IdJob, 1)
                                        Case cEnumB.ExModifier.Job_Category
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.Tax, lo_RowDataCoTax.CoId, lo_RowDataCoTax.JobTitle, 1, 1, 1, lo_RowDataCoTax.IdJob)
                                    End Select

                                    ls_FileName = lo_ExAccount.Account
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(1, cEnum.ExFamily.Tax, lo_RowDataCoTax.CoId)
                                        ls_FileName = ""
                                    End If

                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Py.PayDate, ls_DateFormat), """,")) 'Date
                                    lo_File.Write(""""",") 'Amt (Credit Amount)
                                    lo_File.Write(String.Concat("""", Format(lo_RowDataCoTax.Amount * li_Multiplier, "0.00"), """,")) 'Amt (Debit Amount)
                                    lo_File.Write(String.Concat("""", lo_RowDataCoTax.ItemTitle, """,")) 'ACategory
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_Em.Name.FormattedAs(lo_FormatName), """"))
                                    Else
                                        lo_File.Write(String.Concat(",""", lo_Em.EmNumber, """"))
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next
                            mo_RowDataDedTaxAL.Clear()

                            'Non-Monetary.
                            For Each lo_RowDataNonMonetary In mo_RowDataNonMonetaryAL
                                ' Non-monetary income rows written again with the amount in the
                                ' fifth field, against the same amount already written in the
                                ' fourth field by the income block.
                                If lo_RowDataNonMonetary.Amount <> 0 Then

                                    If lo_RowDataNonMonetary.IdJob = 1 Then
                                        lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                    Else
                                        lo_File.Write(String.Concat("""", lo_RowDataNonMonetary.JobTitle, """,")) 'Account (Job Code / Job)
                                    End If

                                    Select Case me_Modifier
                                        Case cEnumB.ExModifier.Department
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.NonMonetary, lo_RowDataNonMonetary.CoId, lo_RowDataNonMonetary.JobTitle, lo_RowDataNonMonetary.IdJob, 1, 1, 1)
                                        Case cEnumB.ExModifier.Job_Code
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.NonMonetary, lo_RowDataNonMonetary.CoId, lo_RowDataNonMonetary.JobTitle, 1, lo_RowDataNonMonetary.IdJob, 1, 1)
                                        Case cEnumB.ExModifier.Job_Class
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.NonMonetary, lo_RowDataNonMonetary.CoId, lo_RowDataNonMonetary.JobTitle, 1, 1, lo_RowDataNonMonetary.IdJob, 1)
                                        Case cEnumB.ExModifier.Job_Category
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.NonMonetary, lo_RowDataNonMonetary.CoId, lo_RowDataNonMonetary.JobTitle, 1, 1, 1, lo_RowDataNonMonetary.IdJob)
                                    End Select

                                    ls_FileName = lo_ExAccount.Account
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(1, cEnum.ExFamily.NonMonetary, lo_RowDataNonMonetary.CoId)
                                        ls_FileName = ""
                                    End If

                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Py.PayDate, ls_DateFormat), """,")) 'Date
                                    lo_File.Write(""""",") 'Amt (Credit Amount)
                                    lo_File.Write(String.Concat("""", Format(lo_RowDataNonMonetary.Amount * li_Multiplier, "0.00"), """,")) 'Amt (Debit Amount)
                                    lo_File.Write(String.Concat("""", lo_RowDataNonMonetary.ItemTitle, """,")) 'ACategory
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_Em.Name.FormattedAs(lo_FormatName), """"))
                                    Else
                                        lo_File.Write(String.Concat(",""", lo_Em.EmNumber, """"))
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next
                            mo_RowDataNonMonetaryAL.Clear()

                            'Set the Adjust total.
                            md_TotalCredit += lo_Py.NetPay
                            ' Net pay is added to both credit totals; it has no job split, so it
                            ' never opens a gap between them.
                            md_TotalJobCredit += lo_Py.NetPay

                            'Set the adjust amount here.
                            If md_TotalDebit <> md_TotalCredit Then
                                ' ldc_Adjust becomes credits minus debits, so debits of 1050.00
                                ' against credits of 1049.99 give -0.01.
                                ldc_Adjust = md_TotalDebit - md_TotalCredit
                                ldc_Adjust = ldc_Adjust * -1
                            End If

                            'Next Adjust
                            If md_TotalDebit <> md_TotalJobDebit OrElse ldc_Adjust <> 0 Then
                                ' First adjustment row, written when per-job debits differ from
                                ' record debits or the record is out of balance. The amount
                                ' (TotalDebit - TotalJobDebit + ldc_Adjust) goes in the fourth
                                ' field: gross 1000.00 broken down into jobs of 600.00 and 390.00
                                ' on an otherwise balanced record gives 10.00. An adjustment id of
                                ' 1 shows the No Job label.
                                If li_IdPayrollDebit = 1 Then
                                    lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                Else
                                    lo_File.Write(String.Concat("""", ls_AdjustTitle, """,")) 'Account (Job Code / Job)
                                End If
                                Select Case me_Modifier
                                    Case cEnumB.ExModifier.Department
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.PayrollOffset, 1, ls_AdjustTitle, li_IdPayrollDebit, 1, 1, 1)
                                    Case cEnumB.ExModifier.Job_Code
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.PayrollOffset, 1, ls_AdjustTitle, 1, li_IdPayrollDebit, 1, 1)
                                    Case cEnumB.ExModifier.Job_Class
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.PayrollOffset, 1, ls_AdjustTitle, 1, 1, li_IdPayrollDebit, 1)
                                    Case cEnumB.ExModifier.Job_Category
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.PayrollOffset, 1, ls_AdjustTitle, 1, 1, 1, li_IdPayrollDebit)
                                End Select

                                ls_FileName = lo_ExAccount.Account
                                If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                    ls_FileName = ""
                                    ao_Ex.AddToMissingAccounts(1, cEnum.ExFamily.PayrollOffset, 1)
                                End If

                                lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                lo_File.Write(String.Concat("""", Format(lo_Py.PayDate, ls_DateFormat), """,")) 'Date
                                lo_File.Write(String.Concat("""", Format(((md_TotalDebit - md_TotalJobDebit) + ldc_Adjust) * li_Multiplier, "0.00"), """,")) 'Amt (Credit Amount)
                                lo_File.Write(""""",") 'Amt (Debit Amount)
                                lo_File.Write("""Adjustment"",") 'ACategory
                                lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                If lb_IncludeName Then
                                    lo_File.Write(String.Concat(",""", lo_Em.Name.FormattedAs(lo_FormatName), """"))
                                Else
                                    lo_File.Write(String.Concat(",""", lo_Em.EmNumber, """"))
                                End If
                                lo_File.WriteLine()
                            End If

                            'Next Adjust
                            If md_TotalCredit <> md_TotalJobCredit Then
                                ' Second adjustment row, written when per-job credits differ from
                                ' record credits, as happens when rounded shares do not add back
                                ' up. The amount (TotalCredit - TotalJobCredit) goes in the fifth
                                ' field: if a 10.01 deduction split 0.5 and 0.5 rounds to 5.01
                                ' each, the row carries 10.01 - 10.02 = -0.01.
                                If li_IdPayrollDebit = 1 Then
                                    lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                Else
                                    lo_File.Write(String.Concat("""", ls_AdjustTitle, """,")) 'Account (Job Code / Job)
                                End If
                                Select Case me_Modifier
                                    Case cEnumB.ExModifier.Department
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.PayrollOffsetCredit, 1, ls_AdjustTitle, li_IdPayrollDebit, 1, 1, 1)
                                    Case cEnumB.ExModifier.Job_Code
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.PayrollOffsetCredit, 1, ls_AdjustTitle, 1, li_IdPayrollDebit, 1, 1)
                                    Case cEnumB.ExModifier.Job_Class
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.PayrollOffsetCredit, 1, ls_AdjustTitle, 1, 1, li_IdPayrollDebit, 1)
                                    Case cEnumB.ExModifier.Job_Category
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.PayrollOffsetCredit, 1, ls_AdjustTitle, 1, 1, 1, li_IdPayrollDebit)
                                End Select

                                ls_FileName = lo_ExAccount.Account
                                If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                    ls_FileName = ""
                                    ao_Ex.AddToMissingAccounts(1, cEnum.ExFamily.PayrollOffsetCredit, 1)
                                End If

                                lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                lo_File.Write(String.Concat("""", Format(lo_Py.PayDate, ls_DateFormat), """,")) 'Date
                                lo_File.Write(""""",") 'Amt (Credit Amount)
                                lo_File.Write(String.Concat("""", Format((md_TotalCredit - md_TotalJobCredit) * li_Multiplier, "0.00"), """,")) 'Amt (Debit Amount)
                                lo_File.Write("""Adjustment"",") 'ACategory
                                lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                If lb_IncludeName Then
                                    lo_File.Write(String.Concat(",""", lo_Em.Name.FormattedAs(lo_FormatName), """"))
                                Else
                                    lo_File.Write(String.Concat(",""", lo_Em.EmNumber, """"))
                                End If
                                lo_File.WriteLine()
                            End If

                            ' The totals are per record; resetting them here, after both
                            ' adjustment rows and before the next record, keeps one record's
                            ' imbalance out of the next.
                            md_TotalCredit = 0
                            md_TotalDebit = 0
                            md_TotalJobCredit = 0
                            md_TotalJobDebit = 0
                            ldc_Adjust = 0
                            ldc_TotalAdjust = 0

                            'NetPay.
                            If lo_Py.NetPay <> 0 Then
                                ' Net-pay row: the amount goes in the fifth field, with a
                                ' BankAccount-family account built from the net-pay id and its
                                ' title; it is skipped when net pay is zero.
                                If li_IdPayrollCredit = 1 Then
                                    lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                Else
                                    lo_File.Write(String.Concat("""", ls_Memo, """,")) 'Account (Job Code / Job)
                                End If

                                Select Case me_Modifier
                                    Case cEnumB.ExModifier.Department
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.BankAccount, 1, ls_Memo, li_IdPayrollCredit, 1, 1, 1)
                                    Case cEnumB.ExModifier.Job_Code
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.BankAccount, 1, ls_Memo, 1, li_IdPayrollCredit, 1, 1)
                                    Case cEnumB.ExModifier.Job_Class
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.BankAccount, 1, ls_Memo, 1, 1, li_IdPayrollCredit, 1)
                                    Case cEnumB.ExModifier.Job_Category
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 1, cEnum.ExFamily.BankAccount, 1, ls_Memo, 1, 1, 1, li_IdPayrollCredit)
                                End Select

                                ls_FileName = lo_ExAccount.Account
                                If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(1, cEnum.ExFamily.BankAccount, 1)
                                    ls_FileName = ""
                                End If

                                lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                lo_File.Write(String.Concat("""", Format(lo_Py.PayDate, ls_DateFormat), """,")) 'Date
                                lo_File.Write(""""",") 'Amt (Credit Amount)
                                lo_File.Write(String.Concat("""", Format(lo_Py.NetPay * li_Multiplier, "0.00"), """,")) 'Amt (Debit Amount)
                                lo_File.Write("""Net Pay"",") 'ACategory
                                lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                If lb_IncludeName Then
                                    lo_File.Write(String.Concat(",""", lo_Em.Name.FormattedAs(lo_FormatName), """"))
                                Else
                                    lo_File.Write(String.Concat(",""", lo_Em.EmNumber, """"))
                                End If
                                lo_File.WriteLine()
                            End If

                            ' Factors must be cleared per record, or the next record's
                            ' JobSearchDed would also split its deductions by this record's jobs.
                            mo_JbFactorAL.Clear()
                            ' Turns on IsVoid through ThrowSwitch once every row of the record is
                            ' written; this is the same switch the void test checks and that
                            ' Include All Items clears.
                            lo_Py.ThrowSwitch(cEnum.PySwitches.IsVoid, True)

                        End If

                    Else
                        ' Only active records held back by the void switch count as skipped;
                        ' records that are not active, with Reversing off, are neither counted nor
                        ' written.
                        If lo_Py.Status = cEnum.Status.Active Then
                            mu_Log.PySkipped += 1
                        End If
                    End If

                Next
            Else
                mu_Log.IsPyActive = False
            End If

            ' Called after every section, whether or not the section ran.
            fMain.ProgressEnd()

            'Get Tax Deposit Data.
            If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) Then

                ' Tax deposit section: each payment gives one row per nonzero line, one row for
                ' the whole payment amount, and one extra row for each nonzero refund line.
                mu_Log.IsPmtTaxActive = True
                ' Any payment section drops the modifier's word from the final missing-account
                ' message, since these rows take accounts by tax or deduction category rather than
                ' by job dimension.
                lb_SkipDataLoop = False

                'Get Command.
                If li_IdCkAct = 0 Then
                    ' Payments are filtered on DateOfPayment and on the deposit's TaxDed type;
                    ' with no ORDER BY, the rows come in whatever order the database returns.
                    lo_CMD.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN " & DTCHAR & _
                                            ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
                                            DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                            " AND aCoDpo.TaxDed = " & cEnum.CoDpoType.Tax
                Else
                    lo_CMD.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN " & _
                                           DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
                                           DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                           " AND aPmt.IdCkAct = " & li_IdCkAct & _
                                           " AND aCoDpo.TaxDed = " & cEnum.CoDpoType.Tax
                End If

                'Get the DataTable.
                lo_DA = New OleDb.OleDbDataAdapter
                lo_DA.SelectCommand = lo_CMD

                lo_DT = New DataTable
                lo_DA.Fill(lo_DT)

                fMain.ProgressStart("Exporting Tax Deposit Data:", lo_DT.Rows.Count)
                li_Count = 0

                For Each lo_Row In lo_DT.Rows
                    li_Count += 1
                    fMain.ProgressUpdate(li_Count, "")
                    ' Loaded with True as the second argument; its LineAL, amounts, check data and
                    ' switches drive every row written for this payment.
                    lo_Pmt = New clsPmt(CInt(lo_Row("Id")), True)

                    'Check if set to incude all and is a regular check.
                    If lb_IncludeAll AndAlso _
                            lo_Pmt.Status = cEnum.Status.Active AndAlso _
                            cGen.BitCheck(lo_Pmt.Switches, CInt(cEnum.PySwitches.IsVoid)) _
                            Then
                        ' Same Include All Items rule as payroll, applied to the payment's
                        ' switches.
                        lo_Pmt.Switches = cGen.BitReset(lo_Pmt.Switches, CInt(cEnum.PySwitches.IsVoid))
                    End If

                    'If the void switch is on, then don't export.
                    If Not cGen.BitCheck(lo_Pmt.Switches, CInt(cEnum.PySwitches.IsVoid)) Then

                        'Check if the item is Active or Reversing.
                        If lo_Pmt.Status = cEnum.Status.Active Or lb_Reversing Then

                            ' Same sign rule as payroll: active gives 1, and any other status,
                            ' which only gets here with Reversing on, gives -1 and counts as
                            ' reversed.
                            Select Case lo_Pmt.Status
                                Case cEnum.Status.Active
                                    mu_Log.PmtTaxCount += 1
                                    li_Multiplier = 1
                                Case Is <> cEnum.Status.Active
                                    mu_Log.PmtTaxReversed += 1
                                    li_Multiplier = -1
                            End Select

                            ' Loaded only for Payee, the last field when Include Name is on;
                            ' without Include Name that field is written empty.
                            lo_PmtCoDpo = New clsCoDpo(lo_Pmt.IdCoDpo)
                            'Check if writing out the check number.
                            Select Case ls_CheckNumberOption
                                ' Same check-number options as payroll, sharing the same
                                ' per-account counters, so assigned numbers continue from section
                                ' to section in the order the sections run.
                                Case "Existing"
                                    If lo_Pmt.CheckNumber < 0 Then
                                        ls_DateCheck = "0"
                                    Else
                                        ls_DateCheck = CStr(lo_Pmt.CheckNumber)
                                    End If
                                Case "To Be Printed"
                                    ls_DateCheck = "PRINT"
                                Case Else
                                    ls_DateCheck = CStr(lsa_NextCheckNumber(lo_Pmt.IdCkAct))
                                    lo_Pmt.CheckNumber = lsa_NextCheckNumber(lo_Pmt.IdCkAct)
                                    lo_Pmt.SaveCheckNumber()
                                    lsa_NextCheckNumber(lo_Pmt.IdCkAct) += 1
                            End Select

                            'Credit Taxes here....
                            For Each lo_PmtLine In lo_Pmt.LineAL
                                ' Each nonzero line gets the No Job label, a CoDpoLineBank account
                                ' looked up by line id, its amount in the fourth field and the
                                ' line title in the sixth.
                                If lo_PmtLine.Amount <> 0 Then
                                    lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)

                                    ls_FileName = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Tax, cEnum.ExFamilyTax.CoDpoLineBank, lo_PmtLine.IdCoDpoLine)
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Tax, cEnum.ExFamilyTax.CoDpoLineBank, lo_PmtLine.IdCoDpoLine)
                                    End If

                                    ' A failed lookup is reported missing but the row is still
                                    ' written; a Nothing from GetAccount comes out of
                                    ' String.Concat as an empty field.
                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Pmt.DateOfPayment, ls_DateFormat), """,")) 'Date
                                    lo_File.Write(String.Concat("""", Format(lo_PmtLine.Amount * li_Multiplier, "0.00"), """,")) 'Amt (Credit Amount)
                                    lo_File.Write(""""",") 'Amt (Debit Amount)
                                    lo_File.Write(String.Concat("""", lo_PmtLine.Title, """,")) 'ACategory
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_PmtCoDpo.Payee, """"))
                                    Else
                                        lo_File.Write(",""""")
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next

                            'Debit Taxes here....
                            lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)

                            ' One row for the whole payment: a CoDpoBank account looked up by
                            ' deposit id, PaymentAmount in the fifth field and "Deposit Amount" as
                            ' the title.
                            ls_FileName = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Tax, cEnum.ExFamilyTax.CoDpoBank, lo_Pmt.IdCoDpo)
                            If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Tax, cEnum.ExFamilyTax.CoDpoBank, lo_Pmt.IdCoDpo)
                            End If

                            lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                            lo_File.Write(String.Concat("""", Format(lo_Pmt.DateOfPayment, ls_DateFormat), """,")) 'Date
                            lo_File.Write(""""",") 'Amt (Credit Amount)
                            lo_File.Write(String.Concat("""", Format(lo_Pmt.PaymentAmount * li_Multiplier, "0.00"), """,")) 'Amt (Debit Amount)
                            lo_File.Write("""Deposit Amount"",") 'ACategory
                            lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                            If lb_IncludeName Then
                                lo_File.Write(String.Concat(",""", lo_PmtCoDpo.Payee, """"))
                            Else
                                lo_File.Write(",""""")
                            End If
                            lo_File.WriteLine()

                            ' A second pass over the lines adds a row for each nonzero line
                            ' flagged IsRefund, with a RefundPayrollBank account looked up by line
                            ' id and the amount in the fifth field.
                            For Each lo_PmtLine In lo_Pmt.LineAL
                                If lo_PmtLine.Amount <> 0 And lo_PmtLine.IsRefund Then
                                    ls_FileName = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Tax, cEnum.ExFamilyTax.RefundPayrollBank, lo_PmtLine.IdCoDpoLine)
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Tax, cEnum.ExFamilyTax.RefundPayrollBank, lo_PmtLine.IdCoDpoLine)
                                    End If
                                    lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)

                                    ls_FileName = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Tax, cEnum.ExFamilyTax.RefundPayrollBank, lo_PmtLine.IdCoDpoLine)
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Tax, cEnum.ExFamilyTax.RefundPayrollBank, lo_PmtLine.IdCoDpoLine)
                                    End If

                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Pmt.DateOfPayment, ls_DateFormat), """,")) 'Date
                                    lo_File.Write(""""",") 'Amt (Debit Amount)
                                    lo_File.Write(String.Concat("""", Format(lo_PmtLine.Amount * li_Multiplier, "0.00"), """,")) 'Amt (Credit Amount)
                                    lo_File.Write(String.Concat("""", lo_PmtLine.Title, """,")) 'ACategory
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_PmtCoDpo.Payee, """"))
                                    Else
                                        lo_File.Write(",""""")
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next

                            ' Same IsVoid marking as payroll, done after every row of the payment
                            ' is written.
                            lo_Pmt.ThrowSwitch(cEnum.PySwitches.IsVoid, True)

                        End If

                    Else
                        ' As in payroll, only active payments held back by the void switch count
                        ' as skipped.
                        If lo_Pmt.Status = cEnum.Status.Active Then
                            mu_Log.PmtTaxSkipped += 1
                        End If
                    End If

                Next
            End If

            fMain.ProgressEnd()

            'Get Deduction Payment Data.
            If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) Then

                ' Deduction payment section: the same flow as tax deposits, but filtered on the
                ' Deduction deposit type and looking accounts up under the Deduction category.
                mu_Log.IsPmtDedActive = True
                lb_SkipDataLoop = False

                'Get Command.
                If li_IdCkAct = 0 Then
                    ' Same date and checking-account rules as the tax deposit query, and likewise
                    ' no ordering.
                    lo_CMD.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN " & DTCHAR & _
                                            ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
                                            DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                            " AND aCoDpo.TaxDed = " & cEnum.CoDpoType.Deduction
                Else
                    lo_CMD.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN " & _
                                           DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
                                           DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                           " AND aPmt.IdCkAct = " & li_IdCkAct & _
                                           " AND aCoDpo.TaxDed = " & cEnum.CoDpoType.Deduction
                End If

                'Get the DataTable.
                lo_DA = New OleDb.OleDbDataAdapter
                lo_DA.SelectCommand = lo_CMD

                lo_DT = New DataTable
                lo_DA.Fill(lo_DT)

                fMain.ProgressStart("Exporting Deduction Payment Data:", lo_DT.Rows.Count)
                li_Count = 0

                For Each lo_Row In lo_DT.Rows
                    li_Count += 1
                    fMain.ProgressUpdate(li_Count, "")
                    lo_Pmt = New clsPmt(CInt(lo_Row("Id")), True)

                    'Check if set to incude all and is a regular check.
                    If lb_IncludeAll AndAlso _
                            lo_Pmt.Status = cEnum.Status.Active AndAlso _
                            cGen.BitCheck(lo_Pmt.Switches, CInt(cEnum.PySwitches.IsVoid)) _
                            Then
                        ' Include All Items re-admits voided active payments here as well.
                        lo_Pmt.Switches = cGen.BitReset(lo_Pmt.Switches, CInt(cEnum.PySwitches.IsVoid))
                    End If

                    'If the void switch is on, then don't export.
                    If Not cGen.BitCheck(lo_Pmt.Switches, CInt(cEnum.PySwitches.IsVoid)) Then

                        'Check if the item is Active or Reversing.
                        If lo_Pmt.Status = cEnum.Status.Active Or lb_Reversing Then

                            ' Counts go to the deduction-payment counters of the log.
                            Select Case lo_Pmt.Status
                                Case cEnum.Status.Active
                                    mu_Log.PmtDedCount += 1
                                    li_Multiplier = 1
                                Case Is <> cEnum.Status.Active
                                    mu_Log.PmtDedReversed += 1
                                    li_Multiplier = -1
                            End Select

                            lo_PmtCoDpo = New clsCoDpo(lo_Pmt.IdCoDpo)
                            'Check if writing out the check number.
                            Select Case ls_CheckNumberOption
                                ' Numbers assigned here follow on from those assigned in the
                                ' payroll and tax deposit sections for the same checking account.
                                Case "Existing"
                                    If lo_Pmt.CheckNumber < 0 Then
                                        ls_DateCheck = "0"
                                    Else
                                        ls_DateCheck = CStr(lo_Pmt.CheckNumber)
                                    End If
                                Case "To Be Printed"
                                    ls_DateCheck = "PRINT"
                                Case Else
                                    ls_DateCheck = CStr(lsa_NextCheckNumber(lo_Pmt.IdCkAct))
                                    lo_Pmt.CheckNumber = lsa_NextCheckNumber(lo_Pmt.IdCkAct)
                                    lo_Pmt.SaveCheckNumber()
                                    lsa_NextCheckNumber(lo_Pmt.IdCkAct) += 1
                            End Select

                            'Credit Deductions here....
                            For Each lo_PmtLine In lo_Pmt.LineAL
                                ' One row per nonzero line, amount in the fourth field, account
                                ' looked up by line id under the Deduction category.
                                If lo_PmtLine.Amount <> 0 Then
                                    lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)

                                    ls_FileName = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Deduction, cEnum.ExFamilyTax.CoDpoLineBank, lo_PmtLine.IdCoDpoLine)
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deduction, cEnum.ExFamilyTax.CoDpoLineBank, lo_PmtLine.IdCoDpoLine)
                                    End If

                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Pmt.DateOfPayment, ls_DateFormat), """,")) 'Date
                                    lo_File.Write(String.Concat("""", Format(lo_PmtLine.Amount * li_Multiplier, "0.00"), """,")) 'Amt (Credit Amount)
                                    lo_File.Write(""""",") 'Amt (Debit Amount)
                                    lo_File.Write(String.Concat("""", lo_PmtLine.Title, """,")) 'ACategory
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_PmtCoDpo.Payee, """"))
                                    Else
                                        lo_File.Write(",""""")
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next

                            'Debit Deductions here....
                            lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)

                            ' One row for the whole payment amount in the fifth field, under the
                            ' Deduction category's CoDpoBank account.
                            ls_FileName = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Deduction, cEnum.ExFamilyTax.CoDpoBank, lo_Pmt.IdCoDpo)
                            If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deduction, cEnum.ExFamilyTax.CoDpoBank, lo_Pmt.IdCoDpo)
                            End If

                            lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                            lo_File.Write(String.Concat("""", Format(lo_Pmt.DateOfPayment, ls_DateFormat), """,")) 'Date
                            lo_File.Write(""""",") 'Amt (Credit Amount)
                            lo_File.Write(String.Concat("""", Format(lo_Pmt.PaymentAmount * li_Multiplier, "0.00"), """,")) 'Amt (Debit Amount)
                            lo_File.Write("""Deposit Amount"",") 'ACategory
                            lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                            If lb_IncludeName Then
                                lo_File.Write(String.Concat(",""", lo_PmtCoDpo.Payee, """"))
                            Else
                                lo_File.Write(",""""")
                            End If
                            lo_File.WriteLine()

                            For Each lo_PmtLine In lo_Pmt.LineAL
                                ' Refund lines get an extra row with the RefundPayrollBank account
                                ' and the amount in the fifth field.
                                If lo_PmtLine.Amount <> 0 And lo_PmtLine.IsRefund Then
                                    lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)

                                    ls_FileName = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Deduction, cEnum.ExFamilyTax.RefundPayrollBank, lo_PmtLine.IdCoDpoLine)
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deduction, cEnum.ExFamilyTax.RefundPayrollBank, lo_PmtLine.IdCoDpoLine)
                                    End If

                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Pmt.DateOfPayment, ls_DateFormat), """,")) 'Date
                                    lo_File.Write(""""",") 'Amt (Debit Amount)
                                    lo_File.Write(String.Concat("""", Format(lo_PmtLine.Amount * li_Multiplier, "0.00"), """,")) 'Amt (Credit Amount)
                                    lo_File.Write(String.Concat("""", lo_PmtLine.Title, """,")) 'ACategory
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_PmtCoDpo.Payee, """"))
                                    Else
                                        lo_File.Write(",""""")
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next

                            ' Marks the payment with IsVoid after writing, as in the other
                            ' sections.
                            lo_Pmt.ThrowSwitch(cEnum.PySwitches.IsVoid, True)

                        End If

                    Else
                        If lo_Pmt.Status = cEnum.Status.Active Then
                            mu_Log.PmtDedSkipped += 1
                        End If
                    End If

                Next
            End If

            fMain.ProgressEnd()

            'Get 1099 Data.
            If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) Then
                ' Form 1099 section: the same per-record flow as payroll, with compensation in
                ' place of income, taxes in place of deductions, no employer-paid block, and the
                ' recipient from clsRc in the last field.
                mu_Log.IsPaActive = True

                ' Adjustment and net-pay ids come from the PaAcct variants of the company
                ' settings, kept apart from the payroll ones.
                li_IdPa1CreditDebit = 0
                li_IdPa1Credit = 0
                Select Case me_Modifier
                    Case cEnumB.ExModifier.Department
                        li_IdPa1CreditDebit = CInt(go_Company.GetSetting("Export:CMiSolutions", "Dp Adjust PaAcct", "1"))
                        li_IdPa1Credit = CInt(go_Company.GetSetting("Export:CMiSolutions", "Dp NetPay PaAcct", "1"))
                        ls_SQL = String.Concat("SELECT Title FROM aDp WHERE Id = ", li_IdPa1CreditDebit)
                    Case cEnumB.ExModifier.Job_Code
                        li_IdPa1CreditDebit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J1 Adjust PaAcct", "1"))
                        li_IdPa1Credit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J1 NetPay PaAcct", "1"))
                        ls_SQL = String.Concat("SELECT Title FROM aJ1 WHERE Id = ", li_IdPa1CreditDebit)
                    Case cEnumB.ExModifier.Job_Class
                        li_IdPa1CreditDebit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J2 Adjust PaAcct", "1"))
                        li_IdPa1Credit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J2 NetPay PaAcct", "1"))
                        ls_SQL = String.Concat("SELECT Title FROM aJ2 WHERE Id = ", li_IdPa1CreditDebit)
                    Case cEnumB.ExModifier.Job_Category
                        li_IdPa1CreditDebit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J3 Adjust PaAcct", "1"))
                        li_IdPa1Credit = CInt(go_Company.GetSetting("Export:CMiSolutions", "J3 NetPay PaAcct", "1"))
                        ls_SQL = String.Concat("SELECT Title FROM aJ3 WHERE Id = ", li_IdPa1CreditDebit)
                End Select

                ' Adjustment title for this section, empty when the id has no row in the
                ' modifier's table.
                lo_CMD = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
                If IsNothing(lo_CMD.ExecuteScalar) Then
                    ls_PaAdjustTitle = ""
                Else
                    ls_PaAdjustTitle = CStr(lo_CMD.ExecuteScalar)
                End If

                Select Case me_Modifier
                    Case cEnumB.ExModifier.Department
                        ls_SQL = "SELECT Title FROM aDp WHERE Id = " & li_IdPa1Credit
                    Case cEnumB.ExModifier.Job_Code
                        ls_SQL = "SELECT Title FROM aJ1 WHERE Id = " & li_IdPa1Credit
                    Case cEnumB.ExModifier.Job_Class
                        ls_SQL = "SELECT Title FROM aJ2 WHERE Id = " & li_IdPa1Credit
                    Case cEnumB.ExModifier.Job_Category
                        ls_SQL = "SELECT Title FROM aJ3 WHERE Id = " & li_IdPa1Credit
                End Select

                ' Net-pay title for this section, used as the label and title argument of the 1099
                ' net-pay row.
                lo_CMD = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
                If IsNothing(lo_CMD.ExecuteScalar) Then
                    ls_PaMemo = ""
                Else
                    ls_PaMemo = CStr(lo_CMD.ExecuteScalar)
                End If

                'Get Command.
                If li_IdCkAct = 0 Then
                    ' Same date-range rules as payroll, ordered by pay date and then by the
                    ' recipient's ListPosition.
                    lo_CMD.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc WHERE PayDate BETWEEN " & DTCHAR & _
                                            ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
                                            DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                            " ORDER BY aPa.PayDate, aRc.ListPosition"
                Else
                    lo_CMD.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc WHERE PayDate BETWEEN " & DTCHAR & _
                                            ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & _
                                            DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                            " AND aPa.IdCkAct = " & li_IdCkAct & _
                                            " ORDER BY aPa.PayDate, aRc.ListPosition"
                End If

                'Get the DataTable.
                lo_DA = New OleDb.OleDbDataAdapter
                lo_DA.SelectCommand = lo_CMD

                lo_DT = New DataTable
                lo_DA.Fill(lo_DT)

                fMain.ProgressStart("Exporting Form 1099 Data:", lo_DT.Rows.Count)
                li_Count = 0

                For Each lo_Row In lo_DT.Rows
                    li_Count += 1
                    fMain.ProgressUpdate(li_Count, "")
                    ' Each record is loaded in full by id; its CmpAL, TaxAL, jobs, NetPay and
                    ' switches drive the rows below.
                    lo_Pa = New clsPa(CInt(lo_Row("Id")), False)

                    'Check if set to incude all and is a regular check.
                    If lb_IncludeAll AndAlso _
                            lo_Pa.Status = cEnum.Status.Active AndAlso _
                            cGen.BitCheck(lo_Pa.Switches, CInt(cEnum.PySwitches.IsVoid)) _
                            Then
                        ' Include All Items re-admits voided active records in this section too.
                        lo_Pa.Switches = cGen.BitReset(lo_Pa.Switches, CInt(cEnum.PySwitches.IsVoid))
                    End If

                    'If the void switch is on, then don't export.
                    If Not cGen.BitCheck(lo_Pa.Switches, CInt(cEnum.PySwitches.IsVoid)) Then

                        'Check if the item is Active or Reversing.
                        If lo_Pa.Status = cEnum.Status.Active Or lb_Reversing Then
                            ' Active gives 1; any other status, reached only with Reversing on,
                            ' gives -1 and counts as reversed.
                            Select Case lo_Pa.Status
                                Case cEnum.Status.Active
                                    mu_Log.PaCount += 1
                                    li_Multiplier = 1
                                Case Is <> cEnum.Status.Active
                                    mu_Log.PaReversed += 1
                                    li_Multiplier = -1
                            End Select

                            ' Loaded for the last field: the formatted name, or SSAN when Include
                            ' Name is off.
                            lo_Rc = New clsRc(lo_Pa.IdRc)

                            'Check if writing out the check number.
                            Select Case ls_CheckNumberOption
                                ' Same check-number options and shared per-account counters as the
                                ' other sections.
                                Case "Existing"
                                    If lo_Pa.CheckNumber < 0 Then
                                        ls_DateCheck = "0"
                                    Else
                                        ls_DateCheck = CStr(lo_Pa.CheckNumber)
                                    End If
                                Case "To Be Printed"
                                    ls_DateCheck = "PRINT"
                                Case Else
                                    ls_DateCheck = CStr(lsa_NextCheckNumber(lo_Pa.IdCkAct))
                                    lo_Pa.CheckNumber = lsa_NextCheckNumber(lo_Pa.IdCkAct)
                                    lo_Pa.SaveCheckNumber()
                                    lsa_NextCheckNumber(lo_Pa.IdCkAct) += 1
                            End Select

                            ' Same job routing as payroll, using the 1099 search helpers;
                            ' JobSearchTax_1099 follows each one because it splits taxes by the
                            ' factors just stored.
                            If lo_Pa.PayByJob Then
                                lo_Pa.LoadJobs(False)
                                If lo_Pa.JbAL.Count > 1 Then
                                    MultiJobSearch_1099(lo_Pa)
                                    JobSearchTax_1099(lo_Pa)
                                ElseIf lo_Pa.JbAL.Count = 0 Then
                                    NoJobSearch_1099(lo_Pa)
                                    JobSearchTax_1099(lo_Pa)
                                Else
                                    OneJobSearch_1099(lo_Pa)
                                    JobSearchTax_1099(lo_Pa)
                                End If
                            Else
                                NoJobSearch_1099(lo_Pa)
                                JobSearchTax_1099(lo_Pa)
                            End If

                            'Received Comp.
                            For Each lo_RowDataInc In mo_RowDataIncCmpAL
                                ' Compensation rows with the amount in the fourth field and an
                                ' R1099-family account; this section passes 4 as the second
                                ' constructor argument.
                                If lo_RowDataInc.Amount <> 0 Then

                                    If lo_RowDataInc.IdJob = 1 Then
                                        lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                    Else
                                        lo_File.Write(String.Concat("""", lo_RowDataInc.JobTitle, """,")) 'Account (Job Code / Job)
                                    End If

                                    Select Case me_Modifier
                                        Case cEnumB.ExModifier.Department
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.R1099, lo_RowDataInc.CoId, lo_RowDataInc.JobTitle, lo_RowDataInc.IdJob, 1, 1, 1)
                                        Case cEnumB.ExModifier.Job_Code
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.R1099, lo_RowDataInc.CoId, lo_RowDataInc.JobTitle, 1, lo_RowDataInc.IdJob, 1, 1)
                                        Case cEnumB.ExModifier.Job_Class
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.R1099, lo_RowDataInc.CoId, lo_RowDataInc.JobTitle, 1, 1, lo_RowDataInc.IdJob, 1)
                                        Case cEnumB.ExModifier.Job_Category
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.R1099, lo_RowDataInc.CoId, lo_RowDataInc.JobTitle, 1, 1, 1, lo_RowDataInc.IdJob)
                                    End Select

                                    ls_FileName = lo_ExAccount.Account
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(4, cEnum.ExFamily.R1099, lo_RowDataInc.CoId)
                                        ls_FileName = ""
                                    End If

                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Pa.PayDate, ls_DateFormat), """,")) 'Date
                                    lo_File.Write(String.Concat("""", Format(lo_RowDataInc.Amount * li_Multiplier, "0.00"), """,")) 'Amt
                                    lo_File.Write(""""",") 'ACategory
                                    lo_File.Write(String.Concat("""", lo_RowDataInc.ItemTitle, """,")) 'Memo
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_Rc.Name.FormattedAs(lo_FormatName), """"))
                                    Else
                                        lo_File.Write(String.Concat(",""", lo_Rc.SSAN, """"))
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next
                            mo_RowDataIncCmpAL.Clear()

                            'Tax.
                            For Each lo_RowDataCoTax In mo_RowDataDedTaxAL
                                ' Tax shares from JobSearchTax_1099 with the amount in the fifth
                                ' field and R1099Tax-family accounts; nothing fills
                                ' mo_RowDataCoDedAL for these records.
                                If lo_RowDataCoTax.Amount <> 0 Then

                                    If lo_RowDataCoTax.IdJob = 1 Then
                                        lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                    Else
                                        lo_File.Write(String.Concat("""", lo_RowDataCoTax.JobTitle, """,")) 'Account (Job Code / Job)
                                    End If

                                    Select Case me_Modifier
                                        Case cEnumB.ExModifier.Department
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.R1099Tax, lo_RowDataCoTax.CoId, lo_RowDataCoTax.JobTitle, lo_RowDataCoTax.IdJob, 1, 1, 1)
                                        Case cEnumB.ExModifier.Job_Code
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.R1099Tax, lo_RowDataCoTax.CoId, lo_RowDataCoTax.JobTitle, 1, lo_RowDataCoTax.IdJob, 1, 1)
                                        Case cEnumB.ExModifier.Job_Class
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.R1099Tax, lo_RowDataCoTax.CoId, lo_RowDataCoTax.JobTitle, 1, 1, lo_RowDataCoTax.IdJob, 1)
                                        Case cEnumB.ExModifier.Job_Category
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.R1099Tax, lo_RowDataCoTax.CoId, lo_RowDataCoTax.JobTitle, 1, 1, 1, lo_RowDataCoTax.IdJob)
                                    End Select

                                    ls_FileName = lo_ExAccount.Account
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(4, cEnum.ExFamily.R1099Tax, lo_RowDataCoTax.CoId)
                                        ls_FileName = ""
                                    End If

                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Pa.PayDate, ls_DateFormat), """,")) 'Date
                                    lo_File.Write(""""",") 'Amt (Credit Amount)
                                    lo_File.Write(String.Concat("""", Format(lo_RowDataCoTax.Amount * li_Multiplier, "0.00"), """,")) 'Amt (Debit Amount)
                                    lo_File.Write(String.Concat("""", lo_RowDataCoTax.ItemTitle, """,")) 'ACategory
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_Rc.Name.FormattedAs(lo_FormatName), """"))
                                    Else
                                        lo_File.Write(String.Concat(",""", lo_Rc.SSAN, """"))
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next
                            mo_RowDataDedTaxAL.Clear()

                            'Non-Monetary.
                            For Each lo_RowDataNonMonetary In mo_RowDataNonMonetaryAL
                                ' Non-monetary compensation written again with the amount in the
                                ' fifth field.
                                If lo_RowDataNonMonetary.Amount <> 0 Then

                                    If lo_RowDataNonMonetary.IdJob = 1 Then
                                        lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                    Else
                                        lo_File.Write(String.Concat("""", lo_RowDataNonMonetary.JobTitle, """,")) 'Account (Job Code / Job)
                                    End If

                                    Select Case me_Modifier
                                        Case cEnumB.ExModifier.Department
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.NonMonetary, lo_RowDataNonMonetary.CoId, lo_RowDataNonMonetary.JobTitle, lo_RowDataNonMonetary.IdJob, 1, 1, 1)
                                        Case cEnumB.ExModifier.Job_Code
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.NonMonetary, lo_RowDataNonMonetary.CoId, lo_RowDataNonMonetary.JobTitle, 1, lo_RowDataNonMonetary.IdJob, 1, 1)
                                        Case cEnumB.ExModifier.Job_Class
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.NonMonetary, lo_RowDataNonMonetary.CoId, lo_RowDataNonMonetary.JobTitle, 1, 1, lo_RowDataNonMonetary.IdJob, 1)
                                        Case cEnumB.ExModifier.Job_Category
                                            lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.NonMonetary, lo_RowDataNonMonetary.CoId, lo_RowDataNonMonetary.JobTitle, 1, 1, 1, lo_RowDataNonMonetary.IdJob)
                                    End Select

                                    ls_FileName = lo_ExAccount.Account
                                    If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(4, cEnum.ExFamily.NonMonetary, lo_RowDataNonMonetary.CoId)
                                        ls_FileName = ""
                                    End If

                                    lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                    lo_File.Write(String.Concat("""", Format(lo_Pa.PayDate, ls_DateFormat), """,")) 'Date
                                    lo_File.Write(""""",") 'Amt (Credit Amount)
                                    lo_File.Write(String.Concat("""", Format(lo_RowDataNonMonetary.Amount * li_Multiplier, "0.00"), """,")) 'Amt (Debit Amount)
                                    lo_File.Write(String.Concat("""", lo_RowDataNonMonetary.ItemTitle, """,")) 'ACategory
                                    lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                    If lb_IncludeName Then
                                        lo_File.Write(String.Concat(",""", lo_Rc.Name.FormattedAs(lo_FormatName), """"))
                                    Else
                                        lo_File.Write(String.Concat(",""", lo_Rc.SSAN, """"))
                                    End If
                                    lo_File.WriteLine()
                                End If
                            Next
                            mo_RowDataNonMonetaryAL.Clear()

                            'Set the Adjust total.
                            md_TotalCredit += lo_Pa.NetPay
                            ' Net pay is added to both credit totals, as in payroll, so it never
                            ' opens a credit gap by itself.
                            md_TotalJobCredit += lo_Pa.NetPay

                            'Set the adjust amount here.
                            If md_TotalDebit <> md_TotalCredit Then
                                ' Credits minus debits, set only when the two differ; otherwise
                                ' the 0 left by the previous record's reset stands.
                                ldc_Adjust = md_TotalDebit - md_TotalCredit
                                ldc_Adjust = ldc_Adjust * -1
                            End If

                            'Next Adjust
                            If md_TotalDebit <> md_TotalJobDebit OrElse ldc_Adjust <> 0 Then
                                ' First adjustment row, same formula as payroll: (TotalDebit -
                                ' TotalJobDebit + ldc_Adjust) in the fourth field, routed and
                                ' labelled by the 1099 adjustment id.
                                If li_IdPa1CreditDebit = 1 Then
                                    lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                Else
                                    lo_File.Write(String.Concat("""", ls_PaAdjustTitle, """,")) 'Account (Job Code / Job)
                                End If
                                Select Case me_Modifier
                                    Case cEnumB.ExModifier.Department
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.PayrollOffset, 1, ls_PaAdjustTitle, li_IdPa1CreditDebit, 1, 1, 1)
                                    Case cEnumB.ExModifier.Job_Code
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.PayrollOffset, 1, ls_PaAdjustTitle, 1, li_IdPa1CreditDebit, 1, 1)
                                    Case cEnumB.ExModifier.Job_Class
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.PayrollOffset, 1, ls_PaAdjustTitle, 1, 1, li_IdPa1CreditDebit, 1)
                                    Case cEnumB.ExModifier.Job_Category
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.PayrollOffset, 1, ls_PaAdjustTitle, 1, 1, 1, li_IdPa1CreditDebit)
                                End Select

                                ls_FileName = lo_ExAccount.Account
                                If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                    ls_FileName = ""
                                    ao_Ex.AddToMissingAccounts(4, cEnum.ExFamily.PayrollOffset, 1)
                                End If

                                lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                lo_File.Write(String.Concat("""", Format(lo_Pa.PayDate, ls_DateFormat), """,")) 'Date
                                lo_File.Write(String.Concat("""", Format(((md_TotalDebit - md_TotalJobDebit) + ldc_Adjust) * li_Multiplier, "0.00"), """,")) 'Amt (Credit Amount)
                                lo_File.Write(""""",") 'Amt (Debit Amount)
                                lo_File.Write("""Adjustment"",") 'ACategory
                                lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                If lb_IncludeName Then
                                    lo_File.Write(String.Concat(",""", lo_Rc.Name.FormattedAs(lo_FormatName), """"))
                                Else
                                    lo_File.Write(String.Concat(",""", lo_Rc.SSAN, """"))
                                End If
                                lo_File.WriteLine()
                            End If

                            'Next Adjust
                            If md_TotalCredit <> md_TotalJobCredit Then
                                ' Second adjustment row for a gap between record and per-job
                                ' credits, for example when a tax split across jobs rounds to a
                                ' cent more or less than the whole tax.
                                If li_IdPa1CreditDebit = 1 Then
                                    lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                Else
                                    lo_File.Write(String.Concat("""", ls_PaAdjustTitle, """,")) 'Account (Job Code / Job)
                                End If
                                Select Case me_Modifier
                                    Case cEnumB.ExModifier.Department
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.PayrollOffsetCredit, 1, ls_PaAdjustTitle, li_IdPa1CreditDebit, 1, 1, 1)
                                    Case cEnumB.ExModifier.Job_Code
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.PayrollOffsetCredit, 1, ls_PaAdjustTitle, 1, li_IdPa1CreditDebit, 1, 1)
                                    Case cEnumB.ExModifier.Job_Class
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.PayrollOffsetCredit, 1, ls_PaAdjustTitle, 1, 1, li_IdPa1CreditDebit, 1)
                                    Case cEnumB.ExModifier.Job_Category
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.PayrollOffsetCredit, 1, ls_PaAdjustTitle, 1, 1, 1, li_IdPa1CreditDebit)
                                End Select

                                ls_FileName = lo_ExAccount.Account
                                If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                    ls_FileName = ""
                                    ao_Ex.AddToMissingAccounts(4, cEnum.ExFamily.PayrollOffsetCredit, 1)
                                End If

                                lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                lo_File.Write(String.Concat("""", Format(lo_Pa.PayDate, ls_DateFormat), """,")) 'Date
                                lo_File.Write(""""",") 'Amt (Credit Amount)
                                lo_File.Write(String.Concat("""", Format((md_TotalCredit - md_TotalJobCredit) * li_Multiplier, "0.00"), """,")) 'Amt (Debit Amount)
                                lo_File.Write("""Adjustment"",") 'ACategory
                                lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                If lb_IncludeName Then
                                    lo_File.Write(String.Concat(",""", lo_Rc.Name.FormattedAs(lo_FormatName), """"))
                                Else
                                    lo_File.Write(String.Concat(",""", lo_Rc.SSAN, """"))
                                End If
                                lo_File.WriteLine()
                            End If

                            ' Per-record reset, placed after both adjustment rows for the same
                            ' reason as in payroll.
                            md_TotalCredit = 0
                            md_TotalDebit = 0
                            md_TotalJobCredit = 0
                            md_TotalJobDebit = 0
                            ldc_Adjust = 0
                            ldc_TotalAdjust = 0

                            'NetPay.
                            If lo_Pa.NetPay <> 0 Then
                                ' Net-pay row for the 1099 record, with a BankAccount-family
                                ' account built from the 1099 net-pay id; skipped when net pay is
                                ' zero.
                                If li_IdPa1Credit = 1 Then
                                    lo_File.Write(String.Concat("""", ls_NoJob, """,")) 'Account (Job Code / Job)
                                Else
                                    lo_File.Write(String.Concat("""", ls_PaMemo, """,")) 'Account (Job Code / Job)
                                End If

                                Select Case me_Modifier
                                    Case cEnumB.ExModifier.Department
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.BankAccount, 1, ls_PaMemo, li_IdPa1Credit, 1, 1, 1)
                                    Case cEnumB.ExModifier.Job_Code
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.BankAccount, 1, ls_PaMemo, 1, li_IdPa1Credit, 1, 1)
                                    Case cEnumB.ExModifier.Job_Class
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.BankAccount, 1, ls_PaMemo, 1, 1, li_IdPa1Credit, 1)
                                    Case cEnumB.ExModifier.Job_Category
                                        lo_ExAccount = New clsExAccount(cEnumB.ExIdentifier.Penpay, 4, cEnum.ExFamily.BankAccount, 1, ls_PaMemo, 1, 1, 1, li_IdPa1Credit)
                                End Select

                                ls_FileName = lo_ExAccount.Account
                                If IsNothing(ls_FileName) OrElse ls_FileName.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(4, cEnum.ExFamily.BankAccount, 1)
                                    ls_FileName = ""
                                End If

                                lo_File.Write(String.Concat("""", ls_FileName, """,")) 'Account (GL)
                                lo_File.Write(String.Concat("""", Format(lo_Pa.PayDate, ls_DateFormat), """,")) 'Date
                                lo_File.Write(""""",") 'Amt (Credit Amount)
                                lo_File.Write(String.Concat("""", Format(lo_Pa.NetPay * li_Multiplier, "0.00"), """,")) 'Amt (Debit Amount)
                                lo_File.Write("""Net Pay"",") 'ACategory
                                lo_File.Write(String.Concat("""", ls_DateCheck, """")) 'Check Number
                                If lb_IncludeName Then
                                    lo_File.Write(String.Concat(",""", lo_Rc.Name.FormattedAs(lo_FormatName), """"))
                                Else
                                    lo_File.Write(String.Concat(",""", lo_Rc.SSAN, """"))
                                End If
                                lo_File.WriteLine()
                            End If

                            ' Clearing the factors keeps this record's jobs out of the next
                            ' record's tax split.
                            mo_JbFactorAL.Clear()
                            ' Marks the record with IsVoid after all of its rows are written.
                            lo_Pa.ThrowSwitch(cEnum.PySwitches.IsVoid, True)
                        End If

                        'Count if this is a skip.
                    Else
                        ' Only active records held back by the void switch count as skipped.
                        If lo_Pa.Status = cEnum.Status.Active Then
                            mu_Log.PaSkipped += 1
                        End If
                    End If

                Next
            Else
                mu_Log.IsPaActive = False
            End If

            fMain.ProgressEnd()

            'Save the next check numbers.
            For li_Count = 0 To lsa_NextCheckNumber.GetUpperBound(0)
                ' Saves every counter, including slots for Ids with no account. If an exception
                ' ends the export earlier, this loop does not run, so the settings keep their old
                ' counters even for records that already went through SaveCheckNumber.
                ao_Ex.SaveSetting("Next Check Number: " & li_Count, CStr(lsa_NextCheckNumber(li_Count)))
            Next

            'Setup the Log object for success or filed.
            If mu_Log.PyCount = 0 And _
                    mu_Log.PmtTaxCount = 0 And _
                    mu_Log.PmtDedCount = 0 And _
                    mu_Log.PaCount = 0 _
                    Then
                ' Reversed records are not counted here, so a run that wrote only reversals ends
                ' with this warning.
                mu_Log.Result = cEnumB.ExResult.Warning
                mu_Log.Reason = "There was nothing found to export."
            Else
                mu_Log.Result = cEnumB.ExResult.Success
                mu_Log.Reason = ""
            End If

            ' Any missing account turns the result into Incomplete, overriding Success or Warning.
            ' The reason names the modifier's dimension only when no payment section ran: payroll
            ' alone under Job_Code gives "... of the job code account numbers ...".
            If ao_Ex.MissingAccountAL.Count > 0 Then
                mu_Log.Result = cEnumB.ExResult.Incomplete
                If Not lb_SkipDataLoop Then
                    ls_MissingAccount = ""
                Else
                    ls_MissingAccount = " " & ls_MissingAccount
                End If
                mu_Log.Reason = String.Concat("However, one or more of the", ls_MissingAccount, " account numbers for the following items were missing:")
            End If

        Catch io_Ex As IO.IOException
            'Missing the reference file probably.
            mu_Log.Result = cEnumB.ExResult.Failed
            ' Raised, for instance, when the export file cannot be opened or written; the message
            ' becomes the log's reason.
            mu_Log.Reason = io_Ex.Message
        Catch ex As Exception
            ' Any other failure, such as a query error or a failed conversion of a setting, is
            ' logged the same way, with its message as the reason.
            mu_Log.Result = cEnumB.ExResult.Failed
            mu_Log.Reason = ex.Message
        Finally
            ' Closing the writer flushes what was written, so after a failure the file keeps the
            ' rows written before it.
            If Not IsNothing(lo_File) Then lo_File.Close()
            ' The missing-account list goes into the log even after a failure, covering whatever
            ' was found up to that point.
            mu_Log.MissingAL = ao_Ex.MissingAccountAL
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region " Job Factor Functions "

#Region " Q1 "

    ''' <summary>
    ''' Queues income rows for a record without job detail and stores one factor: 1 when gross is
    ''' nonzero, 0 otherwise. Under Department the rows carry the record's IdDp and its title; under
    ''' the job modifiers they carry job id 1 and a &lt;No ...&gt; title. Every income item is
    ''' queued; nonzero non-monetary items are also queued for the offset block and added to both
    ''' credit totals. Gross goes to both debit totals together, so this search never opens a debit
    ''' gap by itself.
    ''' </summary>
    Private Shared Sub NoJobSearch(ByVal ao_Py As clsPy)
        Dim lo_Py As clsPy = ao_Py
        Dim lo_PyInc As clsPyInc
        Dim ldc_TotalInc As Decimal = 0
        Dim lo_JbFactor As JbFactorType
        Dim ldc_JbFactor As Decimal
        Dim lo_RowData As RowDataType

        ' The second argument of clsCoJob.GetTitle pairs with the modifier: 1 for Department, and
        ' 2, 3 and 4 for Job_Code, Job_Class and Job_Category in the other helpers.
        Select Case me_Modifier
            Case cEnumB.ExModifier.Department
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = ao_Py.IdDp
                lo_RowData.JobTitle = clsCoJob.GetTitle(ao_Py.IdDp, 1)
            Case cEnumB.ExModifier.Job_Code
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Code>"
            Case cEnumB.ExModifier.Job_Class
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Class>"
            Case cEnumB.ExModifier.Job_Category
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Category>"
        End Select

        ' Only Amount, CoId and ItemTitle change per item; the job fields set above stay the same
        ' on every queued copy.
        For Each lo_PyInc In lo_Py.IncAL
            lo_RowData.Amount = lo_PyInc.Amount
            lo_RowData.CoId = lo_PyInc.IdCoInc
            lo_RowData.ItemTitle = lo_PyInc.Title
            ldc_TotalInc += lo_RowData.Amount

            'Received Wages Data is always inseted into the datatable.
            mo_RowDataIncCmpAL.Add(lo_RowData)

            'Non-monetary.
            If lo_PyInc.Amount <> 0 And lo_PyInc.NonMonetary Then
                ' A non-monetary item adds to both credit totals as well as being part of gross,
                ' so its debit and credit cancel in the balance check.
                md_TotalJobCredit += lo_RowData.Amount
                md_TotalCredit += lo_RowData.Amount
                mo_RowDataNonMonetaryAL.Add(lo_RowData)
            End If

        Next

        ' Gross is added to the debit totals once, after the loop.
        md_TotalDebit += ldc_TotalInc
        md_TotalJobDebit += ldc_TotalInc

        'Calculate JbFactor.
        If ldc_TotalInc = 0 Then
            ' With gross 0 the factor is 0, so JobSearchDed queues zero shares while the whole
            ' deduction still reaches md_TotalCredit; a 20.00 deduction on a zero-gross record
            ' therefore leaves a 20.00 credit gap for the second adjustment row.
            ldc_JbFactor = 0
        Else
            ldc_JbFactor = 1
        End If

        'Always Insert the JbFactor.
        lo_JbFactor.IdJob = lo_RowData.IdJob
        ' Taken from lo_RowData, whose job fields were set before the loop, so the factor carries
        ' the right job even when there are no income items.
        lo_JbFactor.JobTitle = lo_RowData.JobTitle
        lo_JbFactor.JbFactor = ldc_JbFactor
        mo_JbFactorAL.Add(lo_JbFactor)
    End Sub

    ''' <summary>
    ''' Single-job variant: all income goes to the one loaded job, JbAL(0), with a factor of 1 or 0
    ''' as in NoJobSearch. It adds to the debit totals item by item, which reaches the same sums.
    ''' </summary>
    Private Shared Sub OneJobSearch(ByVal ao_Py As clsPy)
        Dim lo_Py As clsPy = ao_Py
        Dim lo_PyInc As clsPyInc
        ' Callers use this only when JbAL holds exactly one entry, so index 0 always exists.
        Dim lo_PyJb As clsPyJb = ao_Py.JbAL(0)
        Dim ldc_TotalJobInc As Decimal = 0
        Dim lo_JbFactor As JbFactorType
        Dim ldc_JbFactor As Decimal
        Dim lo_RowData As RowDataType


        ' Department still uses the record's IdDp; the job modifiers take the single job's J1, J2
        ' or J3 id and its title at the matching level.
        Select Case me_Modifier
            Case cEnumB.ExModifier.Department
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = ao_Py.IdDp
                lo_RowData.JobTitle = clsCoJob.GetTitle(ao_Py.IdDp, 1)
            Case cEnumB.ExModifier.Job_Code
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = lo_PyJb.IdJ1
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 2)
            Case cEnumB.ExModifier.Job_Class
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = lo_PyJb.IdJ2
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 3)
            Case cEnumB.ExModifier.Job_Category
                lo_RowData.IdEmRc = lo_Py.IdEm
                lo_RowData.IdJob = lo_PyJb.IdJ3
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 4)
        End Select

        For Each lo_PyInc In lo_Py.IncAL
            lo_RowData.Amount = lo_PyInc.Amount
            lo_RowData.CoId = lo_PyInc.IdCoInc
            lo_RowData.ItemTitle = lo_PyInc.Title
            ldc_TotalJobInc += lo_RowData.Amount

            'Received Wages Data is always inseted into the datatable.
            mo_RowDataIncCmpAL.Add(lo_RowData)

            'Store Totals.
            md_TotalDebit += lo_RowData.Amount
            ' Both debit totals rise together, so no debit gap comes from this helper.
            md_TotalJobDebit += lo_RowData.Amount

            'Non-monetary.
            If lo_PyInc.Amount <> 0 And lo_PyInc.NonMonetary Then
                ' Nonzero non-monetary items go to both credit totals and to the offset list,
                ' matching their place in gross.
                md_TotalJobCredit += lo_RowData.Amount
                'Contrast the sum of posted credits with the sum of posted debits.
                md_TotalCredit += lo_RowData.Amount
                mo_RowDataNonMonetaryAL.Add(lo_RowData)
            End If

        Next

        'Calculate JbFactor.
        If ldc_TotalJobInc = 0 Then
            ' A single job with no income gets factor 0, so its deductions produce zero shares and
            ' the whole amounts show up as adjustment gaps.
            ldc_JbFactor = 0
        Else
            ldc_JbFactor = 1
        End If

        ' The job fields were set before the loop, so the factor stays valid even with no income
        ' items.
        lo_JbFactor.IdJob = lo_RowData.IdJob
        lo_JbFactor.JobTitle = lo_RowData.JobTitle
        lo_JbFactor.JbFactor = ldc_JbFactor
        mo_JbFactorAL.Add(lo_JbFactor)
    End Sub

    ''' <summary>
    ''' Multi-job variant: record gross from IncAL goes to md_TotalDebit once, while each job's own
    ''' lines (JbIncAL) are queued and summed into md_TotalJobDebit, so a breakdown that does not
    ''' add up to gross shows as a debit gap. Each job's factor is its income divided by record
    ''' gross: 600.00 and 400.00 out of 1000.00 give 0.6 and 0.4, and with gross 0 every factor is
    ''' 0.
    ''' </summary>
    Private Shared Sub MultiJobSearchInc(ByVal ao_Py As clsPy)
        Dim lo_Py As clsPy = ao_Py
        Dim lo_PyInc As clsPyInc
        Dim lo_PyJb As clsPyJb
        Dim lo_PyJbInc As clsPyJbInc
        Dim lb_NonMonetary As Boolean
        Dim ldc_TotalInc As Decimal = 0
        Dim ldc_TotalJobInc As Decimal
        Dim lo_JbFactor As JbFactorType
        Dim ldc_JbFactor As Decimal
        Dim lo_RowData As RowDataType
        Dim li_Count As Integer

        ' Record gross is summed from the record-level income, not from the job lines, which is
        ' what lets the two debit totals differ.
        For Each lo_PyInc In lo_Py.IncAL
            ldc_TotalInc += lo_PyInc.Amount
        Next

        md_TotalDebit += ldc_TotalInc

        'Received Wages.
        For li_Count = 0 To lo_Py.JbAL.Count - 1
            ' JbAL is cast to clsPyJb here, as the loop reads each job's own income lines.
            lo_PyJb = CType(lo_Py.JbAL(li_Count), clsPyJb)

            ' A fresh row per job, so no amount, CoId or title carries over from the previous job.
            lo_RowData = New RowDataType

            ' Under Department every job row carries the record's IdDp, so all jobs share one
            ' label while still getting separate factors.
            Select Case me_Modifier
                Case cEnumB.ExModifier.Department
                    lo_RowData.IdEmRc = lo_Py.IdEm
                    lo_RowData.IdJob = lo_Py.IdDp
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_Py.IdDp, 1)
                Case cEnumB.ExModifier.Job_Code
                    lo_RowData.IdEmRc = lo_Py.IdEm
                    lo_RowData.IdJob = lo_PyJb.IdJ1
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 2)
                Case cEnumB.ExModifier.Job_Class
                    lo_RowData.IdEmRc = lo_Py.IdEm
                    lo_RowData.IdJob = lo_PyJb.IdJ2
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 3)
                Case cEnumB.ExModifier.Job_Category
                    lo_RowData.IdEmRc = lo_Py.IdEm
                    lo_RowData.IdJob = lo_PyJb.IdJ3
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 4)
            End Select

            ' Reset per job so each factor uses only that job's own income.
            ldc_TotalJobInc = 0

            ' Each job line is queued as an income row under this job's label.
            For Each lo_PyJbInc In lo_PyJb.JbIncAL

                lo_RowData.Amount = lo_PyJbInc.Amount
                lo_RowData.CoId = lo_PyJbInc.IdCoInc
                lo_RowData.ItemTitle = lo_PyJbInc.Title
                ldc_TotalJobInc += lo_RowData.Amount

                'Received Wages Data is always inseted into the datatable.
                mo_RowDataIncCmpAL.Add(lo_RowData)

                ' A job line has no NonMonetary flag of its own, so the flag comes from the first
                ' record-level income item with the same IdCoInc; with no match, the line counts
                ' as monetary.
                lb_NonMonetary = False
                For Each lo_PyInc In lo_Py.IncAL
                    If lo_PyInc.IdCoInc = lo_PyJbInc.IdCoInc Then
                        lb_NonMonetary = lo_PyInc.NonMonetary
                        Exit For
                    End If
                Next
                ' Nonzero non-monetary job lines go to both credit totals and to the offset list,
                ' as in the other searches.
                If lo_RowData.Amount <> 0 And lb_NonMonetary Then
                    md_TotalJobCredit += lo_RowData.Amount
                    'Contrast the sum of posted credits with the sum of posted debits.
                    md_TotalCredit += lo_RowData.Amount
                    mo_RowDataNonMonetaryAL.Add(lo_RowData)
                End If

            Next

            ' Per-job income adds up into md_TotalJobDebit; after the last job it holds the sum of
            ' all the job breakdowns.
            md_TotalJobDebit += ldc_TotalJobInc

            'Calculate JbFactor.
            If ldc_TotalInc = 0 Then
                ldc_JbFactor = 0
            Else
                ' Decimal division keeps fractions such as one third to Decimal precision;
                ' rounding happens only when deductions are split into shares.
                ldc_JbFactor = ldc_TotalJobInc / ldc_TotalInc
            End If

            ' Uses lo_RowData's job fields, which stay set even when the job has no income lines,
            ' so such a job still gets an entry with factor 0.
            lo_JbFactor.IdJob = lo_RowData.IdJob
            lo_JbFactor.JobTitle = lo_RowData.JobTitle
            lo_JbFactor.JbFactor = ldc_JbFactor
            mo_JbFactorAL.Add(lo_JbFactor)
        Next
    End Sub
#End Region
#Region " Q2 "
    ''' <summary>
    ''' Splits each deduction of the record over mo_JbFactorAL. The whole amount goes to
    ''' md_TotalCredit, and employer-paid ones also to md_TotalDebit. Each rounded share goes to
    ''' md_TotalJobCredit and mo_RowDataDedTaxAL, and employer-paid shares also to md_TotalJobDebit
    ''' and mo_RowDataCoDedAL. A 50.00 employer deduction with factors 0.6 and 0.4 thus queues 30.00
    ''' and 20.00 in both lists. It needs the factors a search helper stored just before for the
    ''' same record; with an empty factor list nothing is queued and the whole amount becomes a gap.
    ''' </summary>
    Private Shared Sub JobSearchDed(ByVal ao_Py As clsPy)
        Dim ldc_Amount As Decimal
        Dim lo_JbFactor As JbFactorType
        Dim lo_Py As clsPy = ao_Py
        Dim lo_PyDed As clsPyDed
        Dim lo_Row As RowDataType

        For Each lo_PyDed In lo_Py.DedAL

            ' When Calculation is 15, the amount comes from clsPy.CalculateCoDed with the record's
            ' pay date rather than from the stored Amount.
            If lo_PyDed.Calculation = 15 Then
                ldc_Amount = clsPy.CalculateCoDed(lo_PyDed, lo_Py.PayDate)
            Else
                ldc_Amount = lo_PyDed.Amount
            End If

            ' Every deduction counts as a record-level credit, whoever pays it.
            md_TotalCredit += ldc_Amount
            'Below this reduces what is loaded up into the Credits
            If lo_PyDed.Payer = cEnum.DedPayer.Employer Then md_TotalDebit += ldc_Amount

            ' Fields that stay fixed for every share of this deduction; the job fields and amount
            ' are set per factor below.
            lo_Row.IdEmRc = lo_Py.IdEm
            lo_Row.ItemTitle = lo_PyDed.Title
            lo_Row.CoId = lo_PyDed.IdCoDed

            ' One share per stored factor, so a record with three jobs gives three rows per
            ' deduction, zero shares included.
            For Each lo_JbFactor In mo_JbFactorAL
                lo_Row.IdJob = lo_JbFactor.IdJob
                lo_Row.JobTitle = lo_JbFactor.JobTitle
                ' Each share is rounded by cGen.Round on its own, so the shares can add up to a
                ' cent more or less than the deduction; the adjustment rows carry that difference.
                lo_Row.Amount = cGen.Round(ldc_Amount * lo_JbFactor.JbFactor, cEnum.Round.Display)
                md_TotalJobCredit += lo_Row.Amount
                mo_RowDataDedTaxAL.Add(lo_Row)
                ' Employer-paid shares also count as job debits and are queued for the employer
                ' deduction block, mirroring the record-level debit added above.
                If lo_PyDed.Payer = cEnum.DedPayer.Employer Then
                    md_TotalJobDebit += lo_Row.Amount
                    mo_RowDataCoDedAL.Add(lo_Row)
                End If
            Next
        Next
    End Sub
#End Region

#End Region

#Region " Job Factor Functions - 1099 "

#Region " Q1 "

    ''' <summary>
    ''' 1099 counterpart of NoJobSearch over compensation (CmpAL): one factor of 1 or 0, and rows
    ''' labelled by department or by job id 1. Nonzero non-monetary items go to md_TotalJobCredit
    ''' and to the offset list.
    ''' </summary>
    Private Shared Sub NoJobSearch_1099(ByVal ao_Pa As clsPa)
        Dim lo_Pa As clsPa = ao_Pa
        Dim lo_PaCmp As clsPaCmp
        Dim ldc_TotalCmp As Decimal = 0
        Dim lo_JbFactor As JbFactorType
        Dim ldc_JbFactor As Decimal
        Dim lo_RowData As RowDataType

        ' Same labelling as NoJobSearch, but IdEmRc comes from the record's IdRc.
        Select Case me_Modifier
            Case cEnumB.ExModifier.Department
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = ao_Pa.IdDp
                lo_RowData.JobTitle = clsCoJob.GetTitle(ao_Pa.IdDp, 1)
            Case cEnumB.ExModifier.Job_Code
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Code>"
            Case cEnumB.ExModifier.Job_Class
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Class>"
            Case cEnumB.ExModifier.Job_Category
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = 1
                lo_RowData.JobTitle = "<No Job Category>"
        End Select

        ' Every compensation item is queued as a row, zero amounts included; the writer skips the
        ' zeros.
        For Each lo_PaCmp In lo_Pa.CmpAL
            lo_RowData.Amount = lo_PaCmp.Amount
            lo_RowData.CoId = lo_PaCmp.IdCoCmp
            lo_RowData.ItemTitle = lo_PaCmp.Title
            ldc_TotalCmp += lo_RowData.Amount

            'Received Wages Data is always inseted into the datatable.
            mo_RowDataIncCmpAL.Add(lo_RowData)

            If lo_PaCmp.Amount <> 0 And lo_PaCmp.NonMonetary Then
                md_TotalJobCredit += lo_RowData.Amount
                mo_RowDataNonMonetaryAL.Add(lo_RowData)
            End If

        Next

        ' Total compensation goes to both debit totals together, after the loop.
        md_TotalDebit += ldc_TotalCmp
        md_TotalJobDebit += ldc_TotalCmp

        'Calculate JbFactor.
        If ldc_TotalCmp = 0 Then
            ' With compensation of 0 the factor is 0, so every tax share is zero while the whole
            ' tax still reaches md_TotalCredit.
            ldc_JbFactor = 0
        Else
            ldc_JbFactor = 1
        End If

        'Always Insert the JbFactor.
        lo_JbFactor.IdJob = lo_RowData.IdJob
        ' The job fields were set before the loop, so this entry stays valid even when CmpAL is
        ' empty.
        lo_JbFactor.JobTitle = lo_RowData.JobTitle
        lo_JbFactor.JbFactor = ldc_JbFactor
        mo_JbFactorAL.Add(lo_JbFactor)
    End Sub

    ''' <summary>
    ''' Single-job 1099 variant: all compensation goes to JbAL(0), with a factor of 1 or 0, and both
    ''' debit totals rise item by item.
    ''' </summary>
    Private Shared Sub OneJobSearch_1099(ByVal ao_Pa As clsPa)
        Dim lo_Pa As clsPa = ao_Pa
        Dim lo_PaCmp As clsPaCmp
        ' Reached only when JbAL holds exactly one entry.
        Dim lo_PaJb As clsPaJb = ao_Pa.JbAL(0)
        Dim ldc_TotalJobCmp As Decimal = 0
        Dim lo_JbFactor As JbFactorType
        Dim ldc_JbFactor As Decimal
        Dim lo_RowData As RowDataType

        ' Department uses the record's IdDp; the job modifiers take the single job's J1, J2 or J3
        ' id and the title at the matching level.
        Select Case me_Modifier
            Case cEnumB.ExModifier.Department
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = ao_Pa.IdDp
                lo_RowData.JobTitle = clsCoJob.GetTitle(ao_Pa.IdDp, 1)
            Case cEnumB.ExModifier.Job_Code
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = lo_PaJb.IdJ1
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 2)
            Case cEnumB.ExModifier.Job_Class
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = lo_PaJb.IdJ2
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 3)
            Case cEnumB.ExModifier.Job_Category
                lo_RowData.IdEmRc = lo_Pa.IdRc
                lo_RowData.IdJob = lo_PaJb.IdJ3
                lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 4)
        End Select

        For Each lo_PaCmp In lo_Pa.CmpAL
            lo_RowData.Amount = lo_PaCmp.Amount
            lo_RowData.CoId = lo_PaCmp.IdCoCmp
            lo_RowData.ItemTitle = lo_PaCmp.Title
            ldc_TotalJobCmp += lo_RowData.Amount

            'Received Wages Data is always inseted into the datatable.
            mo_RowDataIncCmpAL.Add(lo_RowData)

            'Store Totals.
            md_TotalDebit += lo_RowData.Amount
            ' Record and per-job debits rise together, so no debit gap comes from here.
            md_TotalJobDebit += lo_RowData.Amount

            ' Nonzero non-monetary compensation goes to both credit totals and to the offset list.
            If lo_PaCmp.Amount <> 0 And lo_PaCmp.NonMonetary Then
                md_TotalJobCredit += lo_RowData.Amount
                'Contrast the sum of posted credits with the sum of posted debits.
                md_TotalCredit += lo_RowData.Amount
                mo_RowDataNonMonetaryAL.Add(lo_RowData)
            End If

        Next

        'Calculate JbFactor.
        If ldc_TotalJobCmp = 0 Then
            ' A job with no compensation gets factor 0, so its taxes produce zero shares.
            ldc_JbFactor = 0
        Else
            ldc_JbFactor = 1
        End If

        ' Stores the single job's factor for JobSearchTax_1099.
        lo_JbFactor.IdJob = lo_RowData.IdJob
        lo_JbFactor.JobTitle = lo_RowData.JobTitle
        lo_JbFactor.JbFactor = ldc_JbFactor
        mo_JbFactorAL.Add(lo_JbFactor)
    End Sub

    ''' <summary>
    ''' Multi-job 1099 variant: total compensation from CmpAL goes to md_TotalDebit once, each job's
    ''' lines (JbCmpAL) are queued and summed into md_TotalJobDebit, and each job's factor is its
    ''' compensation over the total, so 300.00 of 1200.00 gives 0.25.
    ''' </summary>
    Private Shared Sub MultiJobSearch_1099(ByVal ao_Pa As clsPa)
        Dim lo_Pa As clsPa = ao_Pa
        Dim lo_PaCmp As clsPaCmp
        Dim lo_PaJb As clsPaJb
        Dim lo_PaJbCmp As clsPaJbCmp
        Dim lb_NonMonetary As Boolean
        Dim ldc_TotalCmp As Decimal = 0
        Dim ldc_TotalJobCmp As Decimal
        Dim lo_JbFactor As JbFactorType
        Dim ldc_JbFactor As Decimal
        Dim lo_RowData As RowDataType
        Dim li_Count As Integer

        ' Record-level total taken from CmpAL, not from the job lines, so the two debit totals can
        ' differ.
        For Each lo_PaCmp In lo_Pa.CmpAL
            ldc_TotalCmp += lo_PaCmp.Amount
        Next

        ' Added once; the per-job sums go to md_TotalJobDebit inside the job loop.
        md_TotalDebit += ldc_TotalCmp

        'Received Wages.
        For li_Count = 0 To lo_Pa.JbAL.Count - 1
            ' JbAL entries are read as clsPaJb for their J ids and compensation lines.
            lo_PaJb = CType(lo_Pa.JbAL(li_Count), clsPaJb)

            ' A fresh row per job keeps the previous job's fields out.
            lo_RowData = New RowDataType

            ' Under Department all jobs share the record's IdDp label but still get separate
            ' factors.
            Select Case me_Modifier
                Case cEnumB.ExModifier.Department
                    lo_RowData.IdEmRc = lo_Pa.IdRc
                    lo_RowData.IdJob = lo_Pa.IdDp
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_Pa.IdDp, 1)
                Case cEnumB.ExModifier.Job_Code
                    lo_RowData.IdEmRc = lo_Pa.IdRc
                    lo_RowData.IdJob = lo_PaJb.IdJ1
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 2)
                Case cEnumB.ExModifier.Job_Class
                    lo_RowData.IdEmRc = lo_Pa.IdRc
                    lo_RowData.IdJob = lo_PaJb.IdJ2
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 3)
                Case cEnumB.ExModifier.Job_Category
                    lo_RowData.IdEmRc = lo_Pa.IdRc
                    lo_RowData.IdJob = lo_PaJb.IdJ3
                    lo_RowData.JobTitle = clsCoJob.GetTitle(lo_RowData.IdJob, 4)
            End Select

            ' Reset per job so each factor reflects only that job's compensation.
            ldc_TotalJobCmp = 0

            For Each lo_PaJbCmp In lo_PaJb.JbCmpAL

                lo_RowData.Amount = lo_PaJbCmp.Amount
                lo_RowData.CoId = lo_PaJbCmp.IdCoCmp
                lo_RowData.ItemTitle = lo_PaJbCmp.Title
                ldc_TotalJobCmp += lo_RowData.Amount

                'Received Wages Data is always inseted into the datatable.
                mo_RowDataIncCmpAL.Add(lo_RowData)

                ' The NonMonetary flag comes from the first record-level compensation item with
                ' the same IdCoCmp; with no match the line counts as monetary.
                lb_NonMonetary = False
                For Each lo_PaCmp In lo_Pa.CmpAL
                    If lo_PaCmp.IdCoCmp = lo_PaJbCmp.IdCoCmp Then
                        lb_NonMonetary = lo_PaCmp.NonMonetary
                        Exit For
                    End If
                Next
                ' Nonzero non-monetary job lines go to both credit totals and to the offset list.
                If lo_RowData.Amount <> 0 And lb_NonMonetary Then
                    md_TotalJobCredit += lo_RowData.Amount
                    'Contrast the sum of posted credits with the sum of posted debits.
                    md_TotalCredit += lo_RowData.Amount
                    mo_RowDataNonMonetaryAL.Add(lo_RowData)
                End If

            Next

            ' After the last job, md_TotalJobDebit holds the sum of every job's compensation
            ' lines.
            md_TotalJobDebit += ldc_TotalJobCmp

            'Calculate JbFactor.
            If ldc_TotalCmp = 0 Then
                ldc_JbFactor = 0
            Else
                ' Decimal ratio of job to record compensation; with a total of 0 every factor is 0
                ' instead.
                ldc_JbFactor = ldc_TotalJobCmp / ldc_TotalCmp
            End If

            ' A job with no compensation lines still gets an entry, with factor 0.
            lo_JbFactor.IdJob = lo_RowData.IdJob
            lo_JbFactor.JobTitle = lo_RowData.JobTitle
            lo_JbFactor.JbFactor = ldc_JbFactor
            mo_JbFactorAL.Add(lo_JbFactor)
        Next
    End Sub

#End Region
#Region " Q2 "
    ''' <summary>
    ''' Splits each tax of the 1099 record over mo_JbFactorAL: the whole tax goes to md_TotalCredit,
    ''' and each rounded share goes to md_TotalJobCredit and mo_RowDataDedTaxAL. No debit totals
    ''' change, since there is no employer-paid case. It must follow a 1099 search helper for the
    ''' same record.
    ''' </summary>
    Private Shared Sub JobSearchTax_1099(ByVal ao_Pa As clsPa)
        Dim lo_JbFactor As JbFactorType
        Dim lo_Pa As clsPa = ao_Pa
        Dim lo_PaTax As clsPaTax
        Dim lo_Row As RowDataType

        For Each lo_PaTax In lo_Pa.TaxAL

            ' The whole tax is a record-level credit before it is split.
            md_TotalCredit += lo_PaTax.Amount
            lo_Row.IdEmRc = lo_Pa.IdRc
            lo_Row.ItemTitle = lo_PaTax.Title
            lo_Row.CoId = lo_PaTax.IdCoTax

            ' One share per stored factor; a 40.00 tax with factors 0.75 and 0.25 queues 30.00 and
            ' 10.00.
            For Each lo_JbFactor In mo_JbFactorAL
                lo_Row.IdJob = lo_JbFactor.IdJob
                lo_Row.JobTitle = lo_JbFactor.JobTitle
                ' Shares are rounded one by one, so any leftover cent surfaces as the second
                ' adjustment row.
                lo_Row.Amount = cGen.Round(lo_PaTax.Amount * lo_JbFactor.JbFactor, cEnum.Round.Display)
                md_TotalJobCredit += lo_Row.Amount
                mo_RowDataDedTaxAL.Add(lo_Row)
            Next
        Next
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Shows the log of the most recent DoExport; mu_Log is Shared, so this has to follow DoExport,
    ''' or it shows whatever the last run left behind.
    ''' </summary>
    Public Shared Sub ShowReport()
        ' The controller is built for the ExportLog report, and Generate then receives the stored
        ' log.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.ExportLog, "**", 0, Nothing)
        go_RpController.Generate(mu_Log)
        go_RpController.Display()
    End Sub

End Class
