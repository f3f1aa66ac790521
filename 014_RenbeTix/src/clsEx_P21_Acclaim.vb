' Writes a fixed-width text export of posted payroll checks, tax deposit payments, deduction
' payments and 1099 payments dated within a range, one 66-character line per debit or credit. It
' also records counts and an outcome in a shared log, which ShowReport later renders. DoExport
' first loads two-character job abbreviations into an array indexed by job Id. It then runs up to
' four sections, each turned on by an export setting. Every section queries item Ids, loads each
' item, skips items already marked exported unless all items are requested, writes their lines
' through FormatAmount, and then marks them exported. Payroll and 1099 amounts are split across
' jobs by each job's share of income, and each job is closed with a net line.
Option Strict On
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cGen

''' <summary>
''' Has only shared members, so no instance is ever created. The log kept in mu_Log stays in place
''' between DoExport and ShowReport until the next DoExport replaces it.
''' </summary>
Public Class clsEx_P21_Acclaim
    ''' <summary>
    ''' Working record for one job. Abbreviation is filled once from the job table and kept for the
    ''' whole run. Debits, Credits and Multiplier are reset to zero before each payroll check or
    ''' 1099 payment and rebuilt from that item alone, so no totals carry over from one item to the
    ''' next.
    ''' </summary>
    Private Class clsJob
        Public Abbreviation As String
        Public Debits, Credits, Multiplier As Decimal
    End Class
    ''' <summary>
    ''' Shared so that ShowReport can read the log after DoExport returns. Each DoExport call
    ''' replaces it with a fresh instance, so only the latest run can be shown, and it is Nothing
    ''' until the first export runs.
    ''' </summary>
    Private Shared mu_Log As clsRpMC_ExLog.ExLogType
    ''' <summary>
    ''' Takes the export definition, which supplies settings, account lookups and the
    ''' missing-account list, plus an inclusive date range. Errors raised inside the main Try never
    ''' leave this method: they become a SystemError result in the log. The Finally block always
    ''' closes the file, attaches the missing-account list and restores the cursor.
    ''' </summary>
    Friend Shared Sub DoExport( _
               ByVal ao_Ex As clsEx, _
               ByVal ad_DateStart As Date, _
               ByVal ad_DateEnd As Date)

        ' Array of jobs indexed by job Id. It starts with only slot 0, which is never given a
        ' clsJob. Every loop below starts at index 1.
        Dim lu_j(0) As clsJob
        ' Scratch amount reused by the deduction, tax and net steps. Each use assigns it before
        ' reading it, so no value leaks from one step into another.
        Dim lu_Amount As Decimal

        'Construct the LOG
        Cursor.Current = Cursors.WaitCursor
        '-------------------------------------------------------------------------------- 

        mu_Log = New clsRpMC_ExLog.ExLogType
        ' Counts start at zero and flags at False. Each section sets its Is…Active flag only when
        ' its setting is on, so a disabled section appears in the log as inactive with zero
        ' counts.
        With mu_Log
            .ExportName = "Export to: " & ao_Ex.Title
            .DateStart = ad_DateStart
            .DateEnd = ad_DateEnd

            .IdCkAct = 0

            .IsPyActive = False
            .PyCount = 0
            .PyReversed = 0
            .PySkipped = 0

            .IsPmtTaxActive = False
            .PmtTaxCount = 0
            .PmtTaxReversed = 0
            .PmtTaxSkipped = 0

            .IsPmtDedActive = False
            .PmtDedCount = 0
            .PmtDedReversed = 0
            .PmtDedSkipped = 0

            .IsPaActive = False
            .PaCount = 0
            .PaReversed = 0
            .PaSkipped = 0
        End With

        ' Cleared first because AddToMissingAccounts fills this list during the run, and its size
        ' at the end decides whether the result becomes Warning. Entries left from an earlier run
        ' would otherwise raise the warning with no cause in this run.
        ao_Ex.MissingAccountAL.Clear()

        'Create Generic Command
        Dim lo_Cmd As New OleDb.OleDbCommand
        ' One command object on the company connection serves the job query and every section
        ' query. Only CommandText is swapped between uses.
        lo_Cmd.Connection = go_Company.Connection

        'Get Export Options
        Dim lb_IncludeAllItems As Boolean = CBool(ao_Ex.GetSetting("Include All Items", "0"))
        ' CBool turns the stored setting text into a flag: "0" gives False and "1" gives True, and
        ' a missing setting takes the default shown. Include All Items re-exports items already
        ' marked exported. Debits Negative flips the sign of every amount in FormatAmount. Include
        ' Branch prefixes each account with the job's two-character abbreviation.
        Dim lb_DebitsNeg As Boolean = CBool(ao_Ex.GetSetting("Debits Negative", "0"))
        Dim lb_DesigJobCode As Boolean = CBool(ao_Ex.GetSetting("Include Branch", "0"))

        ' Declared outside the Try so the Finally block can reach it. It stays Nothing if opening
        ' the file fails, which the Finally block checks before closing.
        Dim loStream As IO.StreamWriter = Nothing
        Try
            'Open the EXPORT FILE
            '-------------------------------------------------------------------------------- 
            Dim ls_File As String = ao_Ex.GetSetting("Export File", "")
            ' A StreamWriter built from a path creates the file or overwrites an existing one,
            ' writing UTF-8. An empty or invalid path throws here, before any line is written, and
            ' the Catch blocks turn that into a SystemError.
            loStream = New IO.StreamWriter(ls_File)

            'Get Jobs
            lo_Cmd.CommandText = "SELECT Id, Abbreviation FROM aJ1 ORDER BY Id"
            ' Read through a DataReader, which keeps the connection busy until it is closed. The
            ' Finally below closes it before the command is reused by the section queries, even
            ' when a row fails to convert.
            Dim lo_Rdr As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader
            Dim li_Id As Integer
            Dim ls_Buffer As String
            Try
            While lo_Rdr.Read
                li_Id = CInt(lo_Rdr("Id"))
                ' Rows come in Id order, so each new Id is above the current upper bound and gets
                ' a fresh clsJob. The array grows to the Id itself, so slots are indexed by job
                ' Id. The loops below walk every slot from 1 to the upper bound, so any Id skipped
                ' in that range also gets an empty clsJob. A row whose Id is not above the upper
                ' bound, such as a repeated Id, only rewrites the Abbreviation of the existing slot.
                If li_Id > lu_j.GetUpperBound(0) Then
                    Dim li_From As Integer = lu_j.GetUpperBound(0) + 1
                    ReDim Preserve lu_j(li_Id)
                    For li_Fill As Integer = li_From To li_Id
                        lu_j(li_Fill) = New clsJob
                    Next
                End If
                ' PadLeft followed by taking the last two characters always yields exactly two
                ' characters: "7" becomes "07", "12" stays "12" and "ABC" becomes "BC". Every
                ' later record depends on this width to keep its fixed positions.
                ls_Buffer = CStr(lo_Rdr("Abbreviation")).PadLeft(2, "0"c)
                lu_j(li_Id).Abbreviation = ls_Buffer.Substring(ls_Buffer.Length - 2)
            End While
            Finally
            lo_Rdr.Close()
            End Try

            ' The Branch Number setting overrides job 1's abbreviation with the same two-character
            ' rule, so "3" gives "03". Flat-pay checks, flat 1099 payments, tax deposits and
            ' deduction payments all post to slot 1, so this value tags all of their lines. Slot 1
            ' exists only if the job table returned an Id of 1 or higher; otherwise this index
            ' throws and the run ends as SystemError.
            ls_Buffer = ao_Ex.GetSetting("Branch Number", "1").PadLeft(2, "0"c)
            lu_j(1).Abbreviation = ls_Buffer.Substring(ls_Buffer.Length - 2)

            'Export Payroll
            '-------------------------------------------------------------------------------- 
            Dim li_Job As Integer

            ' Payroll is on unless its setting says otherwise, since its default is "1". The other
            ' three sections default to off.
            If CBool(ao_Ex.GetSetting("Include Payroll", "1")) Then
                mu_Log.IsPyActive = True

                'Get List of Checks Writen.
                lo_Cmd.CommandText = "SELECT aPy.Id " & _
                                     "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                                     "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                       " AND aPy.Status = " & CInt(ePyStatus.Posted).ToString & _
                                     " ORDER BY aPy.PayDate, aEm.ListPosition"
                ' Keeps posted checks whose PayDate falls between the two bounds inclusive. The
                ' bounds are formatted with the invariant culture, so the literal does not vary
                ' with regional settings, and they are wrapped in DTCHAR. Because the bounds carry
                ' a time of day, an end bound at midnight leaves out later times on that day. Rows
                ' are ordered by pay date and then by employee list position, and lines are
                ' written in that order.
                Dim lo_DA As New OleDb.OleDbDataAdapter(lo_Cmd)
                Dim lo_DT As New DataTable
                ' Filling a DataTable loads every Id up front. This gives the progress bar its
                ' total and leaves the connection free while each check is loaded inside the loop.
                lo_DA.Fill(lo_DT)

                'Create the Progress Bar
                fMain.ProgressStart("Exporting Payroll Data:", lo_DT.Rows.Count)
                Dim li_Progress As Integer = 0

                Dim lo_Py As clsPy

                For Each lo_Row As DataRow In lo_DT.Rows
                    li_Progress += 1
                    ' Progress advances for every row, whether exported or skipped, so it reaches
                    ' the total given to ProgressStart.
                    fMain.ProgressUpdate(li_Progress, "")

                    ' A new clsPy is loaded for each row. Its PayByJob, IncAL, JbAL, DedAL,
                    ' PayDate and Switches drive everything below.
                    lo_Py = New clsPy(CInt(lo_Row("Id")), False)

                    ' Built once per check and shared by all of its lines: a leading space, then
                    ' MM/dd/yyyy, 11 characters in all, filling positions 55 to 65. The '/' in the
                    ' pattern becomes the current culture's date separator.
                    Dim ls_Date As String = " " & Format(lo_Py.PayDate, "MM/dd/yyyy")


                    ' An item is exported when Include All Items is set or its exported bit is
                    ' clear; otherwise it is only counted as skipped. With Include All Items on, a
                    ' check that was already exported is written again and its bit is set again.
                    If lb_IncludeAllItems Or Not BitCheck(lo_Py.Switches, CInt(PySwitches.ExportedSwitch)) Then '<-- this has to be done since switches ae not blanked on checks not posted

                        ' Counts exported checks only. Together with the other three counts, it
                        ' decides between Zero and Success at the end.
                        mu_Log.PyCount += 1


                        'Zero-Out Facility Data.
                        '--------------------------------------------------------------------------------
                        For li_Job = 1 To lu_j.GetUpperBound(0)
                            ' Every slot is reset, not just the ones this check uses, because the
                            ' multiplier and net loops below walk all slots and must see only this
                            ' check's amounts.
                            lu_j(li_Job).Credits = 0 : lu_j(li_Job).Debits = 0 : lu_j(li_Job).Multiplier = 0
                        Next

                        'INCOME
                        '--------------------------------------------------------------------------------
                        'Calculate the TOTAL DEBITS and the multipliers
                        Dim ld_TotalDebits As Decimal = 0
                        ' Income feeds both the debit lines and ld_TotalDebits. Pay-by-job checks
                        ' post each income line to its own job's slot through IdJ1, while other
                        ' checks post all income to job 1. Only nonzero amounts are debited and
                        ' added to the total.
                        If lo_Py.PayByJob Then
                            lo_Py.LoadJobs(False)
                            For Each lo_Job As clsPyJb In lo_Py.JbAL
                                For Each lo_Inc As clsPyJbInc In lo_Job.JbIncAL
                                    If lo_Inc.Amount <> 0 Then
                                        ' IdJ1 indexes lu_j directly, so each job Id on the check
                                        ' must be one the job table returned. An Id above the
                                        ' upper bound throws, and the run ends as SystemError.
                                        lu_j(lo_Job.IdJ1).Debits += lo_Inc.Amount
                                        ld_TotalDebits += lo_Inc.Amount

                                        'Get Debit Account
                                        Dim ls_Account As String = _
                                             ao_Ex.GetAccount( _
                                                       ExIdentifier.Pyroll, _
                                                       ExCategory.Payroll, _
                                                       ExFamily.ChecksIncome, _
                                                       lo_Inc.IdCoInc)
                                        ' A missing or empty account is recorded by category,
                                        ' family and item Id. The line is still written with a
                                        ' blank account, so it keeps its width and the amount
                                        ' stays in its column.
                                        If IsNothing(ls_Account) OrElse _
                                           ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts( _
                                                         ExCategory.Payroll, _
                                                         ExFamily.ChecksIncome, _
                                                         lo_Inc.IdCoInc)
                                            ls_Account = ""
                                        End If
                                        'Create Record
                                        If lb_DesigJobCode Then
                                            ' With Include Branch on, the two-character job
                                            ' abbreviation is prepended before padding. The
                                            ' account field then holds the abbreviation plus the
                                            ' account within the same 22 characters.
                                            ls_Account = lu_j(lo_Job.IdJ1).Abbreviation & ls_Account
                                        End If
                                        ' PadRight widens the account to 22 characters, filling
                                        ' positions 18 to 39. It never shortens, so the fixed
                                        ' layout expects the account, including any prefix, to fit
                                        ' within 22 characters.
                                        ls_Account = ls_Account.PadRight(22, " "c)


                                        'Construct the Buffer.
                                        '--------------------------------------------------------------------------------
                                        Dim lo_Buffer As New System.Text.StringBuilder
                                        ' Each Insert lands at the current end of the builder, so
                                        ' the sequence works as a series of appends and must keep
                                        ' this order. The positions are: 0–5 literal text, 6–7 job
                                        ' abbreviation, 8–17 literal text, 18–39 account, 40–54
                                        ' signed amount, 55–65 date. Inserting at an index beyond
                                        ' the current length would throw.
                                        lo_Buffer.Insert(0, "12 00 ")
                                        ' The abbreviation must be two characters for the later
                                        ' fixed indexes to line up. The loading step guarantees
                                        ' this for every slot filled from the job table or from
                                        ' Branch Number.
                                        lo_Buffer.Insert(6, lu_j(lo_Job.IdJ1).Abbreviation)
                                        lo_Buffer.Insert(8, " 00 00 00 ")
                                        lo_Buffer.Insert(18, ls_Account)
                                        ' For amounts under 100 billion, FormatAmount returns 15
                                        ' characters: a sign, 11 integer digits, a point and 2
                                        ' decimals. Debits are passed in as the positive income
                                        ' amount.
                                        lo_Buffer.Insert(40, FormatAmount(lo_Inc.Amount, lb_DebitsNeg))
                                        lo_Buffer.Insert(55, ls_Date)
                                        ' Setting Length to 66 fixes the record width. It trims
                                        ' anything past position 65, and it would pad with null
                                        ' characters if the line came out shorter.
                                        lo_Buffer.Length = 66
                                        ' WriteLine adds the writer's newline after the 66
                                        ' characters, so each record sits on its own line.
                                        loStream.WriteLine(lo_Buffer)


                                    End If
                                    ' Non-monetary income is offset by a credit of the same
                                    ' amount. The credit is written negated under the non-monetary
                                    ' family and added to the job's Credits, so it cancels out in
                                    ' the net line: 50 of non-monetary income gives +50, then -50,
                                    ' and adds nothing to the net. This test is independent of the
                                    ' nonzero test above, so it runs for every non-monetary income
                                    ' line.
                                    If lo_Inc.NonMonetary Then
                                        lu_j(lo_Job.IdJ1).Credits += lo_Inc.Amount
                                        Dim ls_Account As String = _
                                             ao_Ex.GetAccount( _
                                                       ExIdentifier.Pyroll, _
                                                       ExCategory.Payroll, _
                                                       ExFamily.ChecksNonMon, _
                                                       lo_Inc.IdCoInc)
                                        If IsNothing(ls_Account) OrElse _
                                           ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts( _
                                                         ExCategory.Payroll, _
                                                         ExFamily.ChecksNonMon, _
                                                         lo_Inc.IdCoInc)

                                            ls_Account = "" 'Just so the Buffer will properly formatted later.
                                        End If

                                        'Create Record
                                        If lb_DesigJobCode Then
                                            ls_Account = lu_j(lo_Job.IdJ1).Abbreviation & ls_Account
                                        End If
                                        ls_Account = ls_Account.PadRight(22, " "c)

                                        'Construct the Buffer.
                                        '--------------------------------------------------------------------------------
                                        Dim lo_Buffer As New System.Text.StringBuilder
                                        lo_Buffer.Insert(0, "12 00 ")
                                        lo_Buffer.Insert(6, lu_j(lo_Job.IdJ1).Abbreviation)
                                        lo_Buffer.Insert(8, " 00 00 00 ")
                                        lo_Buffer.Insert(18, ls_Account)
                                        ' The amount is negated before FormatAmount, so with
                                        ' Debits Negative off a credit prints with a minus sign:
                                        ' 50 gives "-00000000050.00".
                                        lo_Buffer.Insert(40, FormatAmount(-lo_Inc.Amount, lb_DebitsNeg))
                                        lo_Buffer.Insert(55, ls_Date)
                                        lo_Buffer.Length = 66
                                        loStream.WriteLine(lo_Buffer)
                                    End If
                                Next
                            Next
                        Else
                            ' Flat-pay checks put every income line on job 1. Here the
                            ' non-monetary offset sits inside the nonzero test, so it is written
                            ' only for nonzero amounts.
                            For Each lo_Inc As clsPyInc In lo_Py.IncAL
                                If lo_Inc.Amount <> 0 Then
                                    ' Job 1 collects all of the check's income, so after the loop
                                    ' its multiplier is 1 whenever the total is positive.
                                    lu_j(1).Debits += lo_Inc.Amount
                                    ld_TotalDebits += lo_Inc.Amount

                                    Dim ls_Account As String = _
                                         ao_Ex.GetAccount( _
                                                   ExIdentifier.Pyroll, _
                                                   ExCategory.Payroll, _
                                                   ExFamily.ChecksIncome, _
                                                   lo_Inc.IdCoInc)
                                    If IsNothing(ls_Account) OrElse _
                                       ls_Account.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts( _
                                                     ExCategory.Payroll, _
                                                     ExFamily.ChecksIncome, _
                                                     lo_Inc.IdCoInc)
                                        ls_Account = ""
                                    End If
                                    'Create Record
                                    If lb_DesigJobCode Then
                                        ' The prefix comes from slot 1, which is the Branch Number
                                        ' abbreviation when that setting is present.
                                        ls_Account = lu_j(1).Abbreviation & ls_Account
                                    End If
                                    ls_Account = ls_Account.PadRight(22, " "c)

                                    'Construct the Buffer.
                                    '--------------------------------------------------------------------------------
                                    Dim lo_Buffer As New System.Text.StringBuilder
                                    lo_Buffer.Insert(0, "12 00 ")
                                    lo_Buffer.Insert(6, lu_j(1).Abbreviation)
                                    lo_Buffer.Insert(8, " 00 00 00 ")
                                    lo_Buffer.Insert(18, ls_Account)
                                    lo_Buffer.Insert(40, FormatAmount(lo_Inc.Amount, lb_DebitsNeg))
                                    lo_Buffer.Insert(55, ls_Date)
                                    lo_Buffer.Length = 66
                                    loStream.WriteLine(lo_Buffer)

                                    If lo_Inc.NonMonetary Then
                                        ' Adding to Credits cancels the matching debit above in
                                        ' job 1's net line.
                                        lu_j(1).Credits += lo_Inc.Amount
                                        ls_Account = _
                                             ao_Ex.GetAccount( _
                                                       ExIdentifier.Pyroll, _
                                                       ExCategory.Payroll, _
                                                       ExFamily.ChecksNonMon, _
                                                       lo_Inc.IdCoInc)
                                        If IsNothing(ls_Account) OrElse _
                                           ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts( _
                                                         ExCategory.Payroll, _
                                                         ExFamily.ChecksNonMon, _
                                                         lo_Inc.IdCoInc)

                                            ls_Account = "" 'Just so the Buffer will properly formatted later.
                                        End If

                                        'Create Record
                                        If lb_DesigJobCode Then
                                            ls_Account = lu_j(1).Abbreviation & ls_Account
                                        End If
                                        ls_Account = ls_Account.PadRight(22, " "c)

                                        'Construct the Buffer.
                                        '--------------------------------------------------------------------------------
                                        lo_Buffer = New System.Text.StringBuilder
                                        lo_Buffer.Insert(0, "12 00 ")
                                        lo_Buffer.Insert(6, lu_j(1).Abbreviation)
                                        lo_Buffer.Insert(8, " 00 00 00 ")
                                        lo_Buffer.Insert(18, ls_Account)
                                        lo_Buffer.Insert(40, FormatAmount(-lo_Inc.Amount, lb_DebitsNeg))
                                        lo_Buffer.Insert(55, ls_Date)
                                        lo_Buffer.Length = 66
                                        loStream.WriteLine(lo_Buffer)
                                    End If
                                End If
                            Next
                        End If
                        ' Each job's share of this check's income. For example, job 1 with 300 and
                        ' job 2 with 100 out of a 400 total get 0.75 and 0.25. When the total is
                        ' zero or negative, every multiplier is 0, so the deduction loops write
                        ' nothing and only the net lines remain. Jobs with no income get 0 and
                        ' take no share.
                        For li_Job = 1 To lu_j.GetUpperBound(0)
                            If ld_TotalDebits > 0 Then
                                lu_j(li_Job).Multiplier = lu_j(li_Job).Debits / ld_TotalDebits
                            Else
                                lu_j(li_Job).Multiplier = 0
                            End If
                        Next


                        ' Company-paid deductions are written first, as debits. Each is split
                        ' across jobs by multiplier and added to the job's Debits. The credit pass
                        ' below, which covers every deduction including these, then balances them
                        ' in the net line.
                        For Each lo_Ded As clsPyDed In lo_Py.DedAL
                            If lo_Ded.Payer = DedPayer.Company Then
                                For li_Job = 1 To lu_j.GetUpperBound(0)
                                    If lu_j(li_Job).Multiplier > 0 And lo_Ded.Amount <> 0 Then
                                        ' Rounded per job through cGen.Round with the ToFull
                                        ' option, so the pieces of one deduction may not add up
                                        ' exactly to it. For example, 40 split at 0.75 and 0.25
                                        ' gives 30 and 10.
                                        lu_Amount = cGen.Round(lo_Ded.Amount * lu_j(li_Job).Multiplier, cEnum.Round.ToFull)
                                        lu_j(li_Job).Debits += lu_Amount

                                        'Get Debit Account
                                        Dim ls_Account As String = _
                                             ao_Ex.GetAccount( _
                                                       ExIdentifier.Pyroll, _
                                                       ExCategory.Payroll, _
                                                       ExFamily.ChecksCoDed, _
                                                       lo_Ded.IdCoDed)
                                        If IsNothing(ls_Account) OrElse _
                                           ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts( _
                                                         ExCategory.Payroll, _
                                                         ExFamily.ChecksCoDed, _
                                                         lo_Ded.IdCoDed)
                                            ls_Account = ""
                                        End If
                                        'Create Record
                                        If lb_DesigJobCode Then
                                            ' The prefix follows the job receiving the share, so a
                                            ' deduction split across two jobs produces two lines
                                            ' with different prefixes.
                                            ls_Account = lu_j(li_Job).Abbreviation & ls_Account
                                        End If
                                        ls_Account = ls_Account.PadRight(22, " "c)

                                        'Construct the Buffer.
                                        '--------------------------------------------------------------------------------
                                        Dim lo_Buffer As New System.Text.StringBuilder
                                        lo_Buffer.Insert(0, "12 00 ")
                                        lo_Buffer.Insert(6, lu_j(li_Job).Abbreviation)
                                        lo_Buffer.Insert(8, " 00 00 00 ")
                                        lo_Buffer.Insert(18, ls_Account)
                                        lo_Buffer.Insert(40, FormatAmount(lu_Amount, lb_DebitsNeg))
                                        lo_Buffer.Insert(55, ls_Date)
                                        lo_Buffer.Length = 66
                                        loStream.WriteLine(lo_Buffer)
                                    End If
                                Next
                            End If
                        Next

                        ' Every deduction, whatever its payer, is credited per job under the
                        ' employee-deduction family and added to Credits. An employee deduction
                        ' therefore lowers the job's net, while a company deduction, already
                        ' debited above, leaves the net unchanged.
                        For Each lo_Ded As clsPyDed In lo_Py.DedAL
                            For li_Job = 1 To lu_j.GetUpperBound(0)
                                If lu_j(li_Job).Multiplier > 0 And lo_Ded.Amount <> 0 Then
                                    lu_Amount = cGen.Round(lo_Ded.Amount * lu_j(li_Job).Multiplier, cEnum.Round.ToFull)
                                    ' Uses the same rounded share as the matching debit line, so
                                    ' for a company deduction the two lines cancel exactly.
                                    lu_j(li_Job).Credits += lu_Amount

                                    'Get Credit Account
                                    Dim ls_Account As String = _
                                         ao_Ex.GetAccount( _
                                                   ExIdentifier.Pyroll, _
                                                   ExCategory.Payroll, _
                                                   ExFamily.ChecksEeDed, _
                                                   lo_Ded.IdCoDed)
                                    If IsNothing(ls_Account) OrElse _
                                       ls_Account.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts( _
                                                     ExCategory.Payroll, _
                                                     ExFamily.ChecksEeDed, _
                                                     lo_Ded.IdCoDed)
                                        ls_Account = ""
                                    End If
                                    'Create Record
                                    If lb_DesigJobCode Then
                                        ls_Account = lu_j(li_Job).Abbreviation & ls_Account
                                    End If
                                    ls_Account = ls_Account.PadRight(22, " "c)

                                    'Construct the Buffer.
                                    '--------------------------------------------------------------------------------
                                    Dim lo_Buffer As New System.Text.StringBuilder
                                    lo_Buffer.Insert(0, "12 00 ")
                                    lo_Buffer.Insert(6, lu_j(li_Job).Abbreviation)
                                    lo_Buffer.Insert(8, " 00 00 00 ")
                                    lo_Buffer.Insert(18, ls_Account)
                                    lo_Buffer.Insert(40, FormatAmount(-lu_Amount, lb_DebitsNeg))
                                    lo_Buffer.Insert(55, ls_Date)
                                    lo_Buffer.Length = 66
                                    loStream.WriteLine(lo_Buffer)
                                End If
                            Next
                        Next

                        ' Net per job is Debits minus Credits, written negated as a credit under
                        ' the single net account looked up with item key 1. For example, income
                        ' 1000 with an employee deduction of 200 and a company deduction of 50 on
                        ' one job gives Debits 1050, Credits 250 and a net line of -800, so the
                        ' check's lines add up to zero. Jobs with a zero net write nothing.
                        For li_Job = 1 To lu_j.GetUpperBound(0)
                            lu_Amount = lu_j(li_Job).Debits - lu_j(li_Job).Credits
                            If lu_Amount <> 0 Then
                                Dim ls_Account As String = _
                                         ao_Ex.GetAccount( _
                                                   ExIdentifier.Pyroll, _
                                                   ExCategory.Payroll, _
                                                   ExFamily.ChecksNet, _
                                                   1)
                                If IsNothing(ls_Account) OrElse _
                                   ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts( _
                                                 ExCategory.Payroll, _
                                                 ExFamily.ChecksNet, _
                                                 1)
                                    ls_Account = ""
                                End If
                                'Create Record
                                If lb_DesigJobCode Then
                                    ' Each job's net line carries that job's prefix, while the
                                    ' account itself is the same for every job.
                                    ls_Account = lu_j(li_Job).Abbreviation & ls_Account
                                End If
                                ls_Account = ls_Account.PadRight(22, " "c)

                                'Construct the Buffer.
                                '--------------------------------------------------------------------------------
                                Dim lo_Buffer As New System.Text.StringBuilder
                                lo_Buffer.Insert(0, "12 00 ")
                                lo_Buffer.Insert(6, lu_j(li_Job).Abbreviation)
                                lo_Buffer.Insert(8, " 00 00 00 ")
                                lo_Buffer.Insert(18, ls_Account)
                                lo_Buffer.Insert(40, FormatAmount(-lu_Amount, lb_DebitsNeg))
                                lo_Buffer.Insert(55, ls_Date)
                                lo_Buffer.Length = 66
                                loStream.WriteLine(lo_Buffer)
                            End If
                        Next

                        ' The exported bit is set only after all of the check's lines are written.
                        ' If a later check throws, checks before it stay marked, their lines stay
                        ' in the file, and the Finally block closes the file.
                        lo_Py.ThrowSwitch(PySwitches.ExportedSwitch, True)
                    Else
                        ' Skipped checks write nothing and leave their bit unchanged.
                        mu_Log.PySkipped += 1
                    End If
                Next
            End If
            ' Called after the section whether or not it ran, so the progress display is always
            ' ended before the next section starts.
            fMain.ProgressEnd()

            'Export Tax Deposits
            '-------------------------------------------------------------------------------- 
            If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) Then
                ' Each tax deposit payment is exported as a debit per nonzero line, one credit to
                ' the checking account for the whole payment, and a credit for each refund line.
                ' No job split applies, so every line carries job 1's abbreviation.
                mu_Log.IsPmtTaxActive = True

                'Get List of Checks Writen.
                lo_Cmd.CommandText = "SELECT aPmt.Id " & _
                                     "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                     "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                       " AND aCoDpo.TaxDed = " & CInt(coDpoLine.TaxDeposit).ToString & _
                                       " AND aPmt.Status = " & CInt(pmtStatus.Posted).ToString
                ' The query has no ORDER BY, so payments come back in whatever order the provider
                ' returns them.
                Dim lo_DA As New OleDb.OleDbDataAdapter(lo_Cmd)
                Dim lo_DT As New DataTable
                lo_DA.Fill(lo_DT)

                'Create the Progress Bar
                fMain.ProgressStart("Exporting Tax Deposit Data:", lo_DT.Rows.Count)
                Dim li_Progress As Integer = 0

                Dim lo_Pmt As clsPmt
                Dim lo_CoDpo As clsCoDpo
                For Each lo_Row As DataRow In lo_DT.Rows
                    li_Progress += 1
                    fMain.ProgressUpdate(li_Progress, "")

                    ' Each payment is loaded whole. LineAL, PaymentAmount, DateOfPayment, IdCoDpo
                    ' and Switches feed the lines below.
                    lo_Pmt = New clsPmt(CInt(lo_Row("Id")), True)

                    Dim ls_Date As String = " " & Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy")

                    ' Uses the same exported bit as payroll checks, so Include All Items
                    ' re-exports payments in the same way.
                    If lb_IncludeAllItems Or Not BitCheck(lo_Pmt.Switches, CInt(PySwitches.ExportedSwitch)) Then '<-- this has to be done since switches ae not blanked on checks not posted

                        mu_Log.PmtTaxCount += 1
                        lo_CoDpo = New clsCoDpo(lo_Pmt.IdCoDpo)


                        'Export Deposit LINES
                        '--------------------------------------------------------------------------------
                        For Each lo_Lin As clsPmtLine In lo_Pmt.LineAL
                            ' Every nonzero line is debited under TaxLineDefault, keyed by its
                            ' deposit line Id. Refund lines are included here and are credited
                            ' again in the loop further down.
                            If lo_Lin.Amount <> 0 Then
                                'Get Debit Account
                                Dim ls_Account As String = _
                                     ao_Ex.GetAccount( _
                                               ao_Ex.Identifier, _
                                               ExCategory.Payments, _
                                               ExFamily.TaxLineDefault, _
                                               lo_Lin.IdCoDpoLine)
                                If IsNothing(ls_Account) OrElse _
                                   ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts( _
                                                 ExCategory.Payments, _
                                                 ExFamily.TaxLineDefault, _
                                                 lo_Lin.IdCoDpoLine)
                                    ls_Account = ""
                                End If
                                'Create Record
                                If lb_DesigJobCode Then
                                    ls_Account = lu_j(1).Abbreviation & ls_Account
                                End If
                                ls_Account = ls_Account.PadRight(22, " "c)


                                'Construct the Buffer.
                                '--------------------------------------------------------------------------------
                                Dim lo_Buffer As New System.Text.StringBuilder
                                lo_Buffer.Insert(0, "12 00 ")
                                lo_Buffer.Insert(6, lu_j(1).Abbreviation)
                                lo_Buffer.Insert(8, " 00 00 00 ")
                                lo_Buffer.Insert(18, ls_Account)
                                lo_Buffer.Insert(40, FormatAmount(lo_Lin.Amount, lb_DebitsNeg))
                                lo_Buffer.Insert(55, ls_Date)
                                lo_Buffer.Length = 66
                                loStream.WriteLine(lo_Buffer)
                            End If
                        Next

                        'Credit the Checking Account
                        Dim ls_Acct As String = _
                             ao_Ex.GetAccount( _
                                       ao_Ex.Identifier, _
                                       ExCategory.Payments, _
                                       ExFamily.CoDposCheckingDefault, _
                                       lo_Pmt.IdCoDpo)

                        ' The checking account is keyed by the payment's deposit Id rather than a
                        ' line Id, and it receives a single credit for PaymentAmount. For example,
                        ' lines of 600 and 400 and a payment of 1000 give debits of +600 and +400
                        ' and a checking line of -1000.
                        If IsNothing(ls_Acct) OrElse _
                           ls_Acct.Length = 0 Then
                            ao_Ex.AddToMissingAccounts( _
                                         ExCategory.Payments, _
                                         ExFamily.CoDposCheckingDefault, _
                                         lo_Pmt.IdCoDpo)
                            ls_Acct = ""
                        End If
                        'Create Record
                        If lb_DesigJobCode Then
                            ls_Acct = lu_j(1).Abbreviation & ls_Acct
                        End If
                        ls_Acct = ls_Acct.PadRight(22, " "c)

                        'Construct the Buffer.
                        '--------------------------------------------------------------------------------
                        Dim lo_BufferCr As New System.Text.StringBuilder
                        lo_BufferCr.Insert(0, "12 00 ")
                        lo_BufferCr.Insert(6, lu_j(1).Abbreviation)
                        lo_BufferCr.Insert(8, " 00 00 00 ")
                        lo_BufferCr.Insert(18, ls_Acct)
                        ' PaymentAmount is negated as a credit. With Debits Negative on,
                        ' FormatAmount flips it back to positive.
                        lo_BufferCr.Insert(40, FormatAmount(-lo_Pmt.PaymentAmount, lb_DebitsNeg))
                        lo_BufferCr.Insert(55, ls_Date)
                        lo_BufferCr.Length = 66
                        loStream.WriteLine(lo_BufferCr)


                        'Credit the REFUNDS
                        '--------------------------------------------------------------------------------
                        For Each lo_Lin As clsPmtLine In lo_Pmt.LineAL
                            ' Refund lines get a second, negated line under TaxLineRefund. A
                            ' refund of 50 therefore shows as +50 under the default family and -50
                            ' under the refund family.
                            If lo_Lin.Amount <> 0 And lo_Lin.IsRefund Then

                                'Get Credit Account
                                Dim ls_Account As String = _
                                     ao_Ex.GetAccount( _
                                               ao_Ex.Identifier, _
                                               ExCategory.Payments, _
                                               ExFamily.TaxLineRefund, _
                                               lo_Lin.IdCoDpoLine)
                                If IsNothing(ls_Account) OrElse _
                                   ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts( _
                                                 ExCategory.Payments, _
                                                 ExFamily.TaxLineRefund, _
                                                 lo_Lin.IdCoDpoLine)
                                    ls_Account = ""
                                End If
                                'Create Record
                                If lb_DesigJobCode Then
                                    ls_Account = lu_j(1).Abbreviation & ls_Account
                                End If
                                ls_Account = ls_Account.PadRight(22, " "c)


                                'Construct the Buffer.
                                '--------------------------------------------------------------------------------
                                Dim lo_Buffer As New System.Text.StringBuilder
                                lo_Buffer.Insert(0, "12 00 ")
                                lo_Buffer.Insert(6, lu_j(1).Abbreviation)
                                lo_Buffer.Insert(8, " 00 00 00 ")
                                lo_Buffer.Insert(18, ls_Account)
                                lo_Buffer.Insert(40, FormatAmount(-lo_Lin.Amount, lb_DebitsNeg))
                                lo_Buffer.Insert(55, ls_Date)
                                lo_Buffer.Length = 66
                                loStream.WriteLine(lo_Buffer)
                            End If
                        Next

                        'Throw the Export Switch
                        lo_Pmt.ThrowSwitch(PySwitches.ExportedSwitch, True)
                    Else
                        ' Skipped payments are counted but write nothing.
                        mu_Log.PmtTaxSkipped += 1
                    End If
                Next
            End If
            ' Ends the tax-deposit progress display, whether or not the section ran.
            fMain.ProgressEnd()

            'Export Deduction Payments
            '-------------------------------------------------------------------------------- 
            If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) Then
                ' Same steps and layout as tax deposits, but for deposit records marked as
                ' deduction payments. Every account lookup and missing-account entry uses the
                ' DedPayments category, so these accounts are mapped separately from tax deposits.
                mu_Log.IsPmtDedActive = True

                'Get List of Checks Writen.
                lo_Cmd.CommandText = "SELECT aPmt.Id " & _
                                     "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                     "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                       " AND aCoDpo.TaxDed = " & CInt(coDpoLine.DedPayment).ToString & _
                                       " AND aPmt.Status = " & CInt(pmtStatus.Posted).ToString
                Dim lo_DA As New OleDb.OleDbDataAdapter(lo_Cmd)
                Dim lo_DT As New DataTable
                ' As in the other sections, all Ids are loaded first so the progress total is
                ' known before the loop starts.
                lo_DA.Fill(lo_DT)

                'Create the Progress Bar
                fMain.ProgressStart("Exporting Deduction Payment Data:", lo_DT.Rows.Count)
                Dim li_Progress As Integer = 0

                Dim lo_Pmt As clsPmt
                Dim lo_CoDpo As clsCoDpo
                For Each lo_Row As DataRow In lo_DT.Rows
                    li_Progress += 1
                    fMain.ProgressUpdate(li_Progress, "")

                    lo_Pmt = New clsPmt(CInt(lo_Row("Id")), True)

                    Dim ls_Date As String = " " & Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy")

                    ' The same exported-bit test applies, counted under the deduction-payment
                    ' counters.
                    If lb_IncludeAllItems Or Not BitCheck(lo_Pmt.Switches, CInt(PySwitches.ExportedSwitch)) Then '<-- this has to be done since switches ae not blanked on checks not posted

                        mu_Log.PmtDedCount += 1
                        lo_CoDpo = New clsCoDpo(lo_Pmt.IdCoDpo)


                        'Export Deposit LINES
                        '--------------------------------------------------------------------------------
                        For Each lo_Lin As clsPmtLine In lo_Pmt.LineAL
                            ' Nonzero lines are debited under DedPayments with the TaxLineDefault
                            ' family, keyed by deposit line Id, refunds included.
                            If lo_Lin.Amount <> 0 Then
                                'Get Debit Account
                                Dim ls_Account As String = _
                                     ao_Ex.GetAccount( _
                                               ao_Ex.Identifier, _
                                               ExCategory.DedPayments, _
                                               ExFamily.TaxLineDefault, _
                                               lo_Lin.IdCoDpoLine)
                                If IsNothing(ls_Account) OrElse _
                                   ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts( _
                                                 ExCategory.DedPayments, _
                                                 ExFamily.TaxLineDefault, _
                                                 lo_Lin.IdCoDpoLine)
                                    ls_Account = ""
                                End If
                                'Create Record
                                If lb_DesigJobCode Then
                                    ls_Account = lu_j(1).Abbreviation & ls_Account
                                End If
                                ls_Account = ls_Account.PadRight(22, " "c)


                                'Construct the Buffer.
                                '--------------------------------------------------------------------------------
                                Dim lo_Buffer As New System.Text.StringBuilder
                                lo_Buffer.Insert(0, "12 00 ")
                                lo_Buffer.Insert(6, lu_j(1).Abbreviation)
                                lo_Buffer.Insert(8, " 00 00 00 ")
                                lo_Buffer.Insert(18, ls_Account)
                                lo_Buffer.Insert(40, FormatAmount(lo_Lin.Amount, lb_DebitsNeg))
                                lo_Buffer.Insert(55, ls_Date)
                                lo_Buffer.Length = 66
                                loStream.WriteLine(lo_Buffer)
                            End If
                        Next

                        'Credit the Checking Account
                        Dim ls_Acct As String = _
                             ao_Ex.GetAccount( _
                                       ao_Ex.Identifier, _
                                       ExCategory.DedPayments, _
                                       ExFamily.CoDposCheckingDefault, _
                                       lo_Pmt.IdCoDpo)

                        ' The checking credit is keyed by the deposit Id under DedPayments, one
                        ' line per payment.
                        If IsNothing(ls_Acct) OrElse _
                           ls_Acct.Length = 0 Then
                            ao_Ex.AddToMissingAccounts( _
                                         ExCategory.DedPayments, _
                                         ExFamily.CoDposCheckingDefault, _
                                         lo_Pmt.IdCoDpo)
                            ls_Acct = ""
                        End If
                        'Create Record
                        If lb_DesigJobCode Then
                            ls_Acct = lu_j(1).Abbreviation & ls_Acct
                        End If
                        ls_Acct = ls_Acct.PadRight(22, " "c)

                        'Construct the Buffer.
                        '--------------------------------------------------------------------------------
                        Dim lo_BufferCr As New System.Text.StringBuilder
                        lo_BufferCr.Insert(0, "12 00 ")
                        lo_BufferCr.Insert(6, lu_j(1).Abbreviation)
                        lo_BufferCr.Insert(8, " 00 00 00 ")
                        lo_BufferCr.Insert(18, ls_Acct)
                        lo_BufferCr.Insert(40, FormatAmount(-lo_Pmt.PaymentAmount, lb_DebitsNeg))
                        lo_BufferCr.Insert(55, ls_Date)
                        lo_BufferCr.Length = 66
                        loStream.WriteLine(lo_BufferCr)


                        'Credit the REFUNDS
                        '--------------------------------------------------------------------------------
                        For Each lo_Lin As clsPmtLine In lo_Pmt.LineAL
                            ' Refund lines are credited again under TaxLineRefund in the
                            ' DedPayments category, so they offset their own debit lines.
                            If lo_Lin.Amount <> 0 And lo_Lin.IsRefund Then

                                'Get Credit Account
                                Dim ls_Account As String = _
                                     ao_Ex.GetAccount( _
                                               ao_Ex.Identifier, _
                                               ExCategory.DedPayments, _
                                               ExFamily.TaxLineRefund, _
                                               lo_Lin.IdCoDpoLine)
                                If IsNothing(ls_Account) OrElse _
                                   ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts( _
                                                 ExCategory.DedPayments, _
                                                 ExFamily.TaxLineRefund, _
                                                 lo_Lin.IdCoDpoLine)
                                    ls_Account = ""
                                End If
                                'Create Record
                                If lb_DesigJobCode Then
                                    ls_Account = lu_j(1).Abbreviation & ls_Account
                                End If
                                ls_Account = ls_Account.PadRight(22, " "c)


                                'Construct the Buffer.
                                '--------------------------------------------------------------------------------
                                Dim lo_Buffer As New System.Text.StringBuilder
                                lo_Buffer.Insert(0, "12 00 ")
                                lo_Buffer.Insert(6, lu_j(1).Abbreviation)
                                lo_Buffer.Insert(8, " 00 00 00 ")
                                lo_Buffer.Insert(18, ls_Account)
                                lo_Buffer.Insert(40, FormatAmount(-lo_Lin.Amount, lb_DebitsNeg))
                                lo_Buffer.Insert(55, ls_Date)
                                lo_Buffer.Length = 66
                                loStream.WriteLine(lo_Buffer)
                            End If
                        Next

                        'Throw the Export Switch
                        lo_Pmt.ThrowSwitch(PySwitches.ExportedSwitch, True)
                    Else
                        ' Skipped deduction payments are counted only.
                        mu_Log.PmtDedSkipped += 1
                    End If
                Next
            End If
            ' Ends the deduction-payment progress display.
            fMain.ProgressEnd()

            'Export Forms 1099
            '-------------------------------------------------------------------------------- 
            If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) Then
                ' Form 1099 payments follow the payroll pattern, with components in place of
                ' income, taxes in place of deductions, and the Payables category. There is no
                ' company-paid step: taxes are only credited, so each job's net is its components
                ' minus non-monetary offsets minus its tax shares.
                mu_Log.IsPaActive = True

                'Get List of Checks Writen.
                lo_Cmd.CommandText = "SELECT aPa.Id " & _
                                     "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
                                     "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                       " AND aPa.Status = " & CInt(pmtStatus.Posted).ToString & _
                                     " ORDER BY aPa.PayDate, aRc.ListPosition"
                ' Selects posted payments ordered by pay date and then recipient list position.
                ' The status test uses the payment status enum rather than the payroll one.
                Dim lo_DA As New OleDb.OleDbDataAdapter(lo_Cmd)
                Dim lo_DT As New DataTable
                lo_DA.Fill(lo_DT)

                'Create the Progress Bar
                fMain.ProgressStart("Exporting Form 1099 Data:", lo_DT.Rows.Count)
                Dim li_Progress As Integer = 0

                Dim lo_Pa As clsPa

                For Each lo_Row As DataRow In lo_DT.Rows
                    li_Progress += 1
                    fMain.ProgressUpdate(li_Progress, "")

                    ' Its PayByJob, CmpAL, JbAL, TaxAL, PayDate and Switches drive the lines
                    ' below.
                    lo_Pa = New clsPa(CInt(lo_Row("Id")), False)

                    Dim ls_Date As String = " " & Format(lo_Pa.PayDate, "MM/dd/yyyy")

                    If lb_IncludeAllItems Or Not BitCheck(lo_Pa.Switches, CInt(PySwitches.ExportedSwitch)) Then '<-- this has to be done since switches ae not blanked on checks not posted

                        mu_Log.PaCount += 1


                        'Zero-Out Facility Data.
                        '--------------------------------------------------------------------------------
                        For li_Job = 1 To lu_j.GetUpperBound(0)
                            ' Resets all slots so this payment's multipliers and nets are built
                            ' from its own amounts only.
                            lu_j(li_Job).Credits = 0 : lu_j(li_Job).Debits = 0 : lu_j(li_Job).Multiplier = 0
                        Next

                        'INCOME
                        '--------------------------------------------------------------------------------
                        'Calculate the TOTAL DEBITS and the multipliers
                        Dim ld_TotalDebits As Decimal = 0
                        ' Pay-by-job payments post each component to its job's slot, while others
                        ' put everything on job 1. Debit lookups use the ReceiptsIncome family,
                        ' keyed by component Id.
                        If lo_Pa.PayByJob Then
                            lo_Pa.LoadJobs(False)
                            For Each lo_Job As clsPaJb In lo_Pa.JbAL
                                For Each lo_Cmp As clsPaJbCmp In lo_Job.JbCmpAL
                                    If lo_Cmp.Amount <> 0 Then
                                        lu_j(lo_Job.IdJ1).Debits += lo_Cmp.Amount
                                        ld_TotalDebits += lo_Cmp.Amount

                                        'Get Debit Account
                                        Dim ls_Account As String = _
                                             ao_Ex.GetAccount( _
                                                       ExIdentifier.Pyroll, _
                                                       ExCategory.Payables, _
                                                       ExFamily.ReceiptsIncome, _
                                                       lo_Cmp.IdCoCmp)
                                        If IsNothing(ls_Account) OrElse _
                                           ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts( _
                                                         ExCategory.Payables, _
                                                         ExFamily.ReceiptsIncome, _
                                                         lo_Cmp.IdCoCmp)
                                            ls_Account = ""
                                        End If
                                        'Create Record
                                        If lb_DesigJobCode Then
                                            ls_Account = lu_j(lo_Job.IdJ1).Abbreviation & ls_Account
                                        End If
                                        ls_Account = ls_Account.PadRight(22, " "c)


                                        'Construct the Buffer.
                                        '--------------------------------------------------------------------------------
                                        Dim lo_Buffer As New System.Text.StringBuilder
                                        lo_Buffer.Insert(0, "12 00 ")
                                        lo_Buffer.Insert(6, lu_j(lo_Job.IdJ1).Abbreviation)
                                        lo_Buffer.Insert(8, " 00 00 00 ")
                                        lo_Buffer.Insert(18, ls_Account)
                                        lo_Buffer.Insert(40, FormatAmount(lo_Cmp.Amount, lb_DebitsNeg))
                                        lo_Buffer.Insert(55, ls_Date)
                                        lo_Buffer.Length = 66
                                        loStream.WriteLine(lo_Buffer)


                                    End If
                                    ' The non-monetary offset uses the ChecksNonMon family under
                                    ' Payables. This is the same family as payroll but a different
                                    ' category, so its mapping is kept separate.
                                    If lo_Cmp.NonMonetary Then
                                        lu_j(lo_Job.IdJ1).Credits += lo_Cmp.Amount
                                        Dim ls_Account As String = _
                                             ao_Ex.GetAccount( _
                                                       ExIdentifier.Pyroll, _
                                                       ExCategory.Payables, _
                                                       ExFamily.ChecksNonMon, _
                                                       lo_Cmp.IdCoCmp)
                                        If IsNothing(ls_Account) OrElse _
                                           ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts( _
                                                         ExCategory.Payables, _
                                                         ExFamily.ChecksNonMon, _
                                                         lo_Cmp.IdCoCmp)

                                            ls_Account = "" 'Just so the Buffer will properly formatted later.
                                        End If

                                        'Create Record
                                        If lb_DesigJobCode Then
                                            ls_Account = lu_j(lo_Job.IdJ1).Abbreviation & ls_Account
                                        End If
                                        ls_Account = ls_Account.PadRight(22, " "c)

                                        'Construct the Buffer.
                                        '--------------------------------------------------------------------------------
                                        Dim lo_Buffer As New System.Text.StringBuilder
                                        lo_Buffer.Insert(0, "12 00 ")
                                        lo_Buffer.Insert(6, lu_j(lo_Job.IdJ1).Abbreviation)
                                        lo_Buffer.Insert(8, " 00 00 00 ")
                                        lo_Buffer.Insert(18, ls_Account)
                                        lo_Buffer.Insert(40, FormatAmount(-lo_Cmp.Amount, lb_DebitsNeg))
                                        lo_Buffer.Insert(55, ls_Date)
                                        lo_Buffer.Length = 66
                                        loStream.WriteLine(lo_Buffer)
                                    End If
                                Next
                            Next
                        Else
                            For Each lo_Cmp As clsPaCmp In lo_Pa.CmpAL
                                If lo_Cmp.Amount <> 0 Then
                                    lu_j(1).Debits += lo_Cmp.Amount
                                    ld_TotalDebits += lo_Cmp.Amount

                                    Dim ls_Account As String = _
                                         ao_Ex.GetAccount( _
                                                   ExIdentifier.Pyroll, _
                                                   ExCategory.Payables, _
                                                   ExFamily.ReceiptsIncome, _
                                                   lo_Cmp.IdCoCmp)
                                    If IsNothing(ls_Account) OrElse _
                                       ls_Account.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts( _
                                                     ExCategory.Payables, _
                                                     ExFamily.ReceiptsIncome, _
                                                     lo_Cmp.IdCoCmp)
                                        ls_Account = ""
                                    End If
                                    'Create Record
                                    If lb_DesigJobCode Then
                                        ls_Account = lu_j(1).Abbreviation & ls_Account
                                    End If
                                    ls_Account = ls_Account.PadRight(22, " "c)


                                    'Construct the Buffer.
                                    '--------------------------------------------------------------------------------
                                    Dim lo_Buffer As New System.Text.StringBuilder
                                    lo_Buffer.Insert(0, "12 00 ")
                                    lo_Buffer.Insert(6, lu_j(1).Abbreviation)
                                    lo_Buffer.Insert(8, " 00 00 00 ")
                                    lo_Buffer.Insert(18, ls_Account)
                                    lo_Buffer.Insert(40, FormatAmount(lo_Cmp.Amount, lb_DebitsNeg))
                                    lo_Buffer.Insert(55, ls_Date)
                                    lo_Buffer.Length = 66
                                    loStream.WriteLine(lo_Buffer)

                                    If lo_Cmp.NonMonetary Then
                                        lu_j(1).Credits += lo_Cmp.Amount
                                        ls_Account = _
                                             ao_Ex.GetAccount( _
                                                       ExIdentifier.Pyroll, _
                                                       ExCategory.Payables, _
                                                       ExFamily.ChecksNonMon, _
                                                       lo_Cmp.IdCoCmp)
                                        If IsNothing(ls_Account) OrElse _
                                           ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts( _
                                                         ExCategory.Payables, _
                                                         ExFamily.ChecksNonMon, _
                                                         lo_Cmp.IdCoCmp)

                                            ls_Account = "" 'Just so the Buffer will properly formatted later.
                                        End If

                                        'Create Record
                                        If lb_DesigJobCode Then
                                            ls_Account = lu_j(1).Abbreviation & ls_Account
                                        End If
                                        ls_Account = ls_Account.PadRight(22, " "c)

                                        'Construct the Buffer.
                                        '--------------------------------------------------------------------------------
                                        lo_Buffer = New System.Text.StringBuilder
                                        lo_Buffer.Insert(0, "12 00 ")
                                        lo_Buffer.Insert(6, lu_j(1).Abbreviation)
                                        lo_Buffer.Insert(8, " 00 00 00 ")
                                        lo_Buffer.Insert(18, ls_Account)
                                        lo_Buffer.Insert(40, FormatAmount(-lo_Cmp.Amount, lb_DebitsNeg))
                                        lo_Buffer.Insert(55, ls_Date)
                                        lo_Buffer.Length = 66
                                        loStream.WriteLine(lo_Buffer)
                                    End If
                                End If
                            Next
                        End If
                        ' Each job's share of the payment's components, computed as for payroll
                        ' checks. A zero or negative total sets every share to 0, so no tax lines
                        ' are written.
                        For li_Job = 1 To lu_j.GetUpperBound(0)
                            If ld_TotalDebits > 0 Then
                                lu_j(li_Job).Multiplier = lu_j(li_Job).Debits / ld_TotalDebits
                            Else
                                lu_j(li_Job).Multiplier = 0
                            End If
                        Next

                        ' Each tax is split by multiplier, rounded per job, added to Credits and
                        ' written negated under ReceiptsTaxes. For example, a tax of 80 over
                        ' shares of 0.75 and 0.25 gives credits of 60 and 20.
                        For Each lo_Tax As clsPaTax In lo_Pa.TaxAL
                            For li_Job = 1 To lu_j.GetUpperBound(0)
                                If lu_j(li_Job).Multiplier > 0 And lo_Tax.Amount <> 0 Then
                                    lu_Amount = cGen.Round(lo_Tax.Amount * lu_j(li_Job).Multiplier, cEnum.Round.ToFull)
                                    lu_j(li_Job).Credits += lu_Amount

                                    'Get Credit Account
                                    Dim ls_Account As String = _
                                         ao_Ex.GetAccount( _
                                                   ExIdentifier.Pyroll, _
                                                   ExCategory.Payables, _
                                                   ExFamily.ReceiptsTaxes, _
                                                   lo_Tax.IdCoTax)
                                    If IsNothing(ls_Account) OrElse _
                                       ls_Account.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts( _
                                                     ExCategory.Payables, _
                                                     ExFamily.ReceiptsTaxes, _
                                                     lo_Tax.IdCoTax)
                                        ls_Account = ""
                                    End If
                                    'Create Record
                                    If lb_DesigJobCode Then
                                        ls_Account = lu_j(li_Job).Abbreviation & ls_Account
                                    End If
                                    ls_Account = ls_Account.PadRight(22, " "c)

                                    'Construct the Buffer.
                                    '--------------------------------------------------------------------------------
                                    Dim lo_Buffer As New System.Text.StringBuilder
                                    lo_Buffer.Insert(0, "12 00 ")
                                    lo_Buffer.Insert(6, lu_j(li_Job).Abbreviation)
                                    lo_Buffer.Insert(8, " 00 00 00 ")
                                    lo_Buffer.Insert(18, ls_Account)
                                    lo_Buffer.Insert(40, FormatAmount(-lu_Amount, lb_DebitsNeg))
                                    lo_Buffer.Insert(55, ls_Date)
                                    lo_Buffer.Length = 66
                                    loStream.WriteLine(lo_Buffer)
                                End If
                            Next
                        Next

                        ' Net per job is Debits minus Credits, written negated. For example,
                        ' components of 500 and a tax of 75 on one job give Debits 500, Credits 75
                        ' and a net line of -425.
                        For li_Job = 1 To lu_j.GetUpperBound(0)
                            lu_Amount = lu_j(li_Job).Debits - lu_j(li_Job).Credits
                            If lu_Amount <> 0 Then
                                Dim ls_Account As String = _
                                         ao_Ex.GetAccount( _
                                                   ExIdentifier.Pyroll, _
                                                   ExCategory.Payables, _
                                                   ExFamily.ChecksNet, _
                                                   1)
                                If IsNothing(ls_Account) OrElse _
                                   ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts( _
                                                 ExCategory.Payables, _
                                                 ExFamily.ChecksNet, _
                                                 1)
                                    ls_Account = ""
                                End If
                                'Create Record
                                If lb_DesigJobCode Then
                                    ls_Account = lu_j(li_Job).Abbreviation & ls_Account
                                End If
                                ls_Account = ls_Account.PadRight(22, " "c)

                                'Construct the Buffer.
                                '--------------------------------------------------------------------------------
                                Dim lo_Buffer As New System.Text.StringBuilder
                                lo_Buffer.Insert(0, "12 00 ")
                                lo_Buffer.Insert(6, lu_j(li_Job).Abbreviation)
                                lo_Buffer.Insert(8, " 00 00 00 ")
                                lo_Buffer.Insert(18, ls_Account)
                                lo_Buffer.Insert(40, FormatAmount(-lu_Amount, lb_DebitsNeg))
                                lo_Buffer.Insert(55, ls_Date)
                                lo_Buffer.Length = 66
                                loStream.WriteLine(lo_Buffer)
                            End If
                        Next

                        ' Marked only after all of the payment's lines are out, as with payroll
                        ' checks.
                        lo_Pa.ThrowSwitch(PySwitches.ExportedSwitch, True)
                    Else
                        mu_Log.PaSkipped += 1
                    End If
                Next

            End If
            ' Ends the 1099 progress display.
            fMain.ProgressEnd()

            'Create the REPORT
            '-------------------------------------------------------------------------------- 
            If mu_Log.PyCount = 0 And _
               mu_Log.PmtTaxCount = 0 And _
               mu_Log.PmtDedCount = 0 And _
               mu_Log.PaCount = 0 Then
                ' Zero only when no section exported anything. Skipped items do not count, so a
                ' range holding only already-exported items also yields Zero.
                mu_Log.Result = ExResult.Zero
                mu_Log.Reason = "There was nothing found to export."
            Else
                mu_Log.Result = ExResult.Success
                ' An empty Reason on success means the report has nothing to explain.
                mu_Log.Reason = ""
            End If

            ' Checked after the Zero/Success choice so that missing accounts override Success. The
            ' Reason text leads into the list that the Finally block attaches as MissingAL.
            If ao_Ex.MissingAccountAL.Count > 0 Then
                mu_Log.Result = ExResult.Warning
                mu_Log.Reason = "However, the account number for the following items was missing:"
            End If
        Catch loEx As IO.IOException
            ' File errors and all other exceptions are handled alike, as SystemError with the
            ' exception's message. Lines written before the failure remain in the file.
            mu_Log.Result = ExResult.SystemError
            mu_Log.Reason = loEx.Message


        Catch loEx As Exception
            mu_Log.Result = ExResult.SystemError
            mu_Log.Reason = loEx.Message

        Finally
            'CLOSE the EXPORT FILE
            '--------------------------------------------------------------------------------

            If loStream IsNot Nothing Then loStream.Close()

            'Construct the Missing Account List
            mu_Log.MissingAL = ao_Ex.MissingAccountAL

            ' Restores the normal cursor on every path, since this Finally block runs after
            ' success and after a caught error alike.
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Builds the 15-character amount field: an optional sign flip, then a minus or a space, then
    ''' the absolute value with 11 integer digits and 2 decimals. For example, 1234.5 gives "
    ''' 00000001234.50" and -50 gives "-00000000050.00"; with ab_Negative True, their signs swap.
    ''' </summary>
    Private Shared Function FormatAmount(ByVal ac_Amount As Decimal, _
                                         ByVal ab_Negative As Boolean) As String
        ' Debits Negative flips every amount, debits and credits alike, so the whole file's sign
        ' convention is inverted.
        If ab_Negative Then ac_Amount *= -1
        Dim ls_Sign As String
        ' Zero gets a space, so a minus appears only for amounts that are still negative after the
        ' flip.
        If ac_Amount < 0 Then ls_Sign = "-" Else ls_Sign = " "
        ' Formatting the absolute value keeps the sign in the first character only and the digits
        ' zero-padded. Format rounds to two decimals, uses the current culture's decimal point,
        ' and adds digits for values of 100 billion or more, which widens the field.
        FormatAmount = ls_Sign & Format(System.Math.Abs(ac_Amount), "00000000000.00")
    End Function
    ''' <summary>
    ''' Renders the log from the latest DoExport through a new report controller, replacing any
    ''' controller held before. It must be called after DoExport, since before any export mu_Log is
    ''' Nothing.
    ''' </summary>
    Public Shared Sub ShowReport()
        go_RpController = New clsRpController(RpIdentifier.MC_ExLog, "**", 0, Nothing)
        go_RpController.Generate(mu_Log)
        go_RpController.Display()
    End Sub
End Class
