' Writes a fixed-width Comp-U-Floor export file from completed employee checks and completed payee
' (Form 1099) checks whose pay date falls within a date range, then records the outcome in a
' shared export log. DoExport first loads job abbreviations into an array indexed by job Id. It
' then walks each check's job breakdown and writes one 69-character line per job with a nonzero
' amount, giving that job a share of the check's net pay, and flags each processed check as
' exported. ShowReport renders the log left by the most recent DoExport, so it must run after an
' export.
Imports System.Data.OleDb
Imports System.IO

Public Class clsEx_CompUFloor_Orders

    ''' <summary>
    ''' Export log shared by DoExport, which fills it, and ShowReport, which reports it; it holds
    ''' only the latest run's counts and result.
    ''' </summary>
    Private Shared mu_Log As clsRpMC_ExLog.ExLogType

    ''' <summary>
    ''' Only checks not yet flagged ExportOK are exported, unless the "Include All Items" setting is
    ''' on. Every error is caught and recorded in the log as a critical error rather than passed to
    ''' the caller.
    ''' </summary>
    Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, _
     ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)
        ' Purpose: Performes exporting
        Dim li_I As Integer

        Dim lab_IncludeAllItems As Boolean
        Dim lab_OpenedExportFile As Boolean

        Dim lc_Job As clsJob()
        Dim lc_JbAgg As clsJob()
        Dim lc_PyJbAgg As clsJob()
        Dim lc_Cmd As OleDbCommand
        Dim lc_Da As OleDbDataAdapter
        Dim lc_Dr As OleDbDataReader
        Dim lc_Py As clsPy
        Dim lc_PyJb As clsPyJb
        Dim lc_PyJbInc As clsPyJbInc
        Dim lc_PyInc As clsPyInc
        Dim lc_Pa As clsPa
        Dim lc_PaJb As clsPaJb
        Dim lc_PaJbCmp As clsPaJbCmp
        Dim lc_Em As clsEm
        Dim lytw_Export As StreamWriter
        Dim lyr_Row As DataRow
        Dim lsb_Buffer As System.Text.StringBuilder
        Dim ls_Value As String
        Dim ls_CompanyNumber As String
        Dim ld_TotalSelectedAmount As Decimal
        Dim ld_SelectedAmount As Decimal
        Dim ld_SelectedHours As Decimal
        Dim ld_MaxRate As Decimal
        Dim ld_CellAmount As Decimal
        Dim ld_Factor As Decimal

        ' **

        ReDim lc_Job(0)
        ReDim lc_JbAgg(0)
        ReDim lc_PyJbAgg(0)

        Cursor.Current = Cursors.WaitCursor

        ' Setup export log to defaults:
        mu_Log = New clsRpMC_ExLog.ExLogType
        mu_Log.ExportName = "Export to: Comp-U-Floor"
        mu_Log.Identifier = RenbeTix.Support.cEnumB.ExIdentifier.CUF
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

        ' The missing-account list is emptied here and copied into the log in the Finally block,
        ' so the log lists only this run's misses.
        ao_Ex.MissingAccountAL.Clear()

        ' **

        lc_Cmd = New OleDbCommand
        lc_Cmd.Connection = go_Company.Connection

        ' Settings come back as strings such as "0" or "1", and CBool turns them into flags.
        lab_IncludeAllItems = CBool(ao_Ex.GetSetting("Include All Items", "0"))

        Try
            lab_OpenedExportFile = False

            ls_Value = ao_Ex.GetSetting("Export File", "")
            ' This constructor overwrites any existing file at the path rather than appending. The
            ' flag is set only after the writer exists, so the Finally block closes only a file
            ' that was actually opened.
            lytw_Export = New StreamWriter(ls_Value)
            lab_OpenedExportFile = True

            ' Job
            lc_Cmd.CommandText = "SELECT Id, Abbreviation FROM aJ1 ORDER BY Id"
            lc_Dr = lc_Cmd.ExecuteReader
            Do While lc_Dr.Read
                li_I = CType(lc_Dr("Id"), Integer)
                ' Rows arrive in Id order, so the array grows to each new Id. Entries are created
                ' when the Id is above the current upper bound, for the Id and for any Id skipped
                ' below it (a deleted job), so the per-check reset loop finds no empty slot.
                If li_I > lc_Job.GetUpperBound(0) Then
                    ReDim Preserve lc_Job(li_I)
                    lc_Job(li_I) = New clsJob
                    For li_J As Integer = 1 To li_I - 1
                        If lc_Job(li_J) Is Nothing Then lc_Job(li_J) = New clsJob
                    Next li_J
                End If
                lc_Job(li_I).Abbreviation = CType(lc_Dr("Abbreviation"), String).PadLeft(4, " "c)
            Loop

            lc_Dr.Close()

            ' Job 1's database abbreviation is replaced by the configured store number. Any line
            ' for job 1 therefore carries the store number in positions 2 to 5.
            lc_Job(1).Abbreviation = ao_Ex.GetSetting("Store Number", "1").PadLeft(4, " "c)
            ' A company number of one character is padded to two, for example "1" becomes " 1".
            ' PadLeft never shortens, so a longer value makes the line wider.
            ls_CompanyNumber = ao_Ex.GetSetting("Company Number", "1").PadLeft(2, " "c)

            ' ** Payroll

            If CBool(ao_Ex.GetSetting("Include Payroll", "1")) Then
                mu_Log.IsPyActive = True

                ' Select all Employee checks for the given pay period
                lc_Cmd.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy" & _
                 " ON aEm.Id = aPy.IdEm" & _
                 " WHERE PayDate BETWEEN " & DTCHAR & CStr(ad_DateStart) & DTCHAR & " AND " & DTCHAR & CStr(ad_DateEnd) & DTCHAR & _
                 " AND aPy.Status = " & CStr(CInt(RenbeTix.Support.cEnum.CheckStatus.Complete)) & _
                 " ORDER BY aPy.PayDate, aEm.ListPosition"

                lc_Da = New OleDbDataAdapter
                lc_Da.SelectCommand = lc_Cmd

                Dim lyt_Dt1 As DataTable
                lyt_Dt1 = New DataTable
                lc_Da.Fill(lyt_Dt1)

                fMain.ProgressStart("Exporting Payroll Data:", lyt_Dt1.Rows.Count)
                Dim li_ProgCount1 As Integer
                li_ProgCount1 = 0

                For Each lyr_Row In lyt_Dt1.Rows
                    li_ProgCount1 += 1
                    fMain.ProgressUpdate(li_ProgCount1, "")
                    lc_Py = New clsPy(CType(lyr_Row("Id"), Integer), False)
                    lc_Em = New clsEm(lc_Py.IdEm, False)

                    ' A check already flagged ExportOK is counted as skipped unless all items are
                    ' included. A check that passes is counted even if it produces no lines.
                    If lab_IncludeAllItems Or _
                     Not RenbeTix.Support.cGen.BitCheck(lc_Py.Switches, RenbeTix.Support.cEnum.PySwitches.ExportOK) Then

                        mu_Log.PyCount += 1

                        ld_TotalSelectedAmount = 0D
                        ld_CellAmount = 0D

                        ' Index 0 is never filled by the load loop, so the reset starts at 1.
                        For li_I = 1 To _
                         lc_Job.GetUpperBound(0)
                            lc_Job(li_I).Credits = 0D
                            lc_Job(li_I).Debits = 0D
                            lc_Job(li_I).Multiplier = 0D
                        Next li_I

                        ' Handle split job payroll
                        If lc_Py.PayByJob Then

                            ' The denominator for the net-pay split is the sum of the check's own
                            ' increments, not of the job increments. Net pay is shared in
                            ' proportion to each job's part of this total.
                            For Each lc_PyInc In lc_Py.IncAL

                                ld_TotalSelectedAmount += lc_PyInc.Amount

                            Next lc_PyInc

                            ' Job

                            lc_Py.LoadJobs(False)

                            ' Each job entry of a pay-by-job check can become one output line. A
                            ' check not paid by job writes nothing, but it is still flagged as
                            ' exported.
                            For Each lc_PyJb In lc_Py.JbAL

                                ld_SelectedAmount = 0D
                                ld_SelectedHours = 0D
                                ld_MaxRate = 0D

                                ' Increments

                                For Each lc_PyJbInc In lc_PyJb.JbIncAL

                                    ' Zero-amount increments add no hours and cannot raise the
                                    ' rate, so the rate field is the highest rate among paying
                                    ' increments, not an average.
                                    If lc_PyJbInc.Amount <> 0D Then
                                        ld_SelectedAmount += lc_PyJbInc.Amount
                                        ld_SelectedHours += lc_PyJbInc.Hours
                                        If ld_MaxRate < lc_PyJbInc.Rate Then _
                                         ld_MaxRate = lc_PyJbInc.Rate
                                    End If

                                Next lc_PyJbInc

                                ' exclude Job entries with no amount attached
                                If ld_SelectedAmount <> 0D Then

                                    ' Setting Length to 69 fills the buffer with null characters.
                                    ' Each Insert then shifts them right, so every field lands at
                                    ' its offset only if each earlier field exactly fills its
                                    ' width: company 0–1, store/job 2–5, employee number 6–15, J2
                                    ' 16–23, J3 24–26, hours 27–32, rate 33–44, amount 45–56,
                                    ' net-pay share 57–68.
                                    lsb_Buffer = New System.Text.StringBuilder
                                    lsb_Buffer.Length = 43 + 26
                                    lsb_Buffer.Insert(0, ls_CompanyNumber)
                                    ' The job array is indexed directly by the job's J1 Id, so
                                    ' that Id must have been loaded from aJ1.
                                    lsb_Buffer.Insert(2, lc_Job(lc_PyJb.IdJ1).Abbreviation)
                                    ' The employee number is inserted without padding, so the
                                    ' layout relies on it being exactly ten characters.
                                    lsb_Buffer.Insert(6, lc_Em.EmNumber)
                                    ls_Value = clsCoJob.GetAbbreviation( _
                                     lc_PyJb.IdJ2, RenbeTix.Support.cEnum.JobType.J2).PadLeft(8, " "c)
                                    lsb_Buffer.Insert(16, ls_Value)
                                    ls_Value = clsCoJob.GetAbbreviation( _
                                     lc_PyJb.IdJ3, RenbeTix.Support.cEnum.JobType.J3).PadLeft(3, " "c)
                                    lsb_Buffer.Insert(24, ls_Value)
                                    ' Hours use a six-character field; for example 37.5 becomes "
                                    ' 37.50".
                                    lsb_Buffer.Insert(27, Format(ld_SelectedHours, "0.00").PadLeft(6, " "c))
                                    lsb_Buffer.Insert(33, Format(ld_MaxRate, "0.00").PadLeft(12, " "c))
                                    lsb_Buffer.Insert(45, Format(ld_SelectedAmount, "0.00").PadLeft(12, " "c))

                                    ' Compute the portion of the Employee NetPay attributable
                                    ' to this specific line (export) item.
                                    ld_Factor = ld_SelectedAmount / ld_TotalSelectedAmount
                                    ' Example: a job amount of 300 out of a check total of 1200
                                    ' gives a factor of 0.25, and a net pay of 900 puts 225.00 in
                                    ' the last field.
                                    ld_CellAmount = lc_Py.NetPay * ld_Factor

                                    lsb_Buffer.Insert(57, Format(ld_CellAmount, "0.00").PadLeft(12, " "c))

                                    ' Truncating back to 69 drops the null characters pushed past
                                    ' the end by the inserts, leaving exactly the nine fields.
                                    lsb_Buffer.Length = 43 + 26
                                    lytw_Export.WriteLine(lsb_Buffer)

                                End If

                            Next lc_PyJb

                        End If

                        ' Indicate the Employee Check is (successfully) exported
                        lc_Py.ThrowSwitch(RenbeTix.Support.cEnum.PySwitches.ExportOK, True)

                    Else

                        ' Skipped checks are neither written nor re-flagged.
                        mu_Log.PySkipped += 1

                    End If

                Next lyr_Row

            End If

            ' ProgressEnd runs even when payroll was not included, closing the progress display in
            ' either case.
            fMain.ProgressEnd()

            ' **

            ' Include Form 1099s:
            If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) Then
                ' Payee checks follow the same steps as employee checks, with two differences: the
                ' total comes from the job components themselves, and the lines carry no employee
                ' number.
                mu_Log.IsPaActive = True

                ' Select all Payee checks for the given pay period
                lc_Cmd.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa" & _
                 " ON aRc.Id = aPa.IdRc" & _
                 " WHERE PayDate BETWEEN " & DTCHAR & CStr(ad_DateStart) & DTCHAR & " AND " & DTCHAR & CStr(ad_DateEnd) & DTCHAR & _
                 " AND aPa.Status = " & CStr(CInt(RenbeTix.Support.cEnum.CheckStatus.Complete)) & _
                 " ORDER BY aPa.PayDate," & _
                 " aRc.ListPosition"

                lc_Da = New OleDbDataAdapter
                lc_Da.SelectCommand = lc_Cmd

                Dim lyt_Dt4 As DataTable
                lyt_Dt4 = New DataTable
                lc_Da.Fill(lyt_Dt4)

                fMain.ProgressStart("Exporting Form 1099 Data:", lyt_Dt4.Rows.Count)
                Dim li_ProgCount4 As Integer
                li_ProgCount4 = 0

                For Each lyr_Row In lyt_Dt4.Rows
                    li_ProgCount4 += 1
                    fMain.ProgressUpdate(li_ProgCount4, "")
                    ' Payee checks are tested against the PySwitches ExportOK bit, the same flag
                    ' used for employee checks.
                    lc_Pa = New clsPa(CType(lyr_Row("Id"), Integer), False)

                    If lab_IncludeAllItems Or _
                     Not RenbeTix.Support.cGen.BitCheck(lc_Pa.Switches, RenbeTix.Support.cEnum.PySwitches.ExportOK) Then

                        mu_Log.PaCount += 1

                        ld_TotalSelectedAmount = 0D
                        ld_CellAmount = 0D

                        ' Handle split job payroll
                        If lc_Pa.PayByJob Then

                            ' Job

                            lc_Pa.LoadJobs(False)

                            ' A first pass totals every job component so that each job's share can
                            ' be computed in the second pass.
                            For Each lc_PaJb In lc_Pa.JbAL
                                For Each lc_PaJbCmp In lc_PaJb.JbCmpAL
                                    ld_TotalSelectedAmount += lc_PaJbCmp.Amount
                                Next lc_PaJbCmp
                            Next lc_PaJb

                            ' Every component counts toward the total, but each job's amount,
                            ' hours and rate are built only from its nonzero components.
                            For Each lc_PaJb In lc_Pa.JbAL

                                ld_SelectedAmount = 0D
                                ld_SelectedHours = 0D
                                ld_MaxRate = 0D

                                ' Increments

                                For Each lc_PaJbCmp In lc_PaJb.JbCmpAL

                                    If lc_PaJbCmp.Amount <> 0D Then
                                        ld_SelectedAmount += lc_PaJbCmp.Amount
                                        ld_SelectedHours += lc_PaJbCmp.Hours
                                        If ld_MaxRate < lc_PaJbCmp.Rate Then _
                                         ld_MaxRate = lc_PaJbCmp.Rate
                                    End If

                                Next lc_PaJbCmp

                                ' exclude Job entries with no amount attached
                                If ld_SelectedAmount <> 0D Then

                                    lsb_Buffer = New System.Text.StringBuilder
                                    lsb_Buffer.Length = 43 + 26
                                    lsb_Buffer.Insert(0, ls_CompanyNumber)
                                    lsb_Buffer.Insert(2, lc_Job(lc_PaJb.IdJ1).Abbreviation)
                                    ' Inserting an empty string adds nothing, so positions 6 to 15
                                    ' keep the buffer's null characters instead of an employee
                                    ' number.
                                    lsb_Buffer.Insert(6, "")
                                    ls_Value = clsCoJob.GetAbbreviation( _
                                     lc_PaJb.IdJ2, RenbeTix.Support.cEnum.JobType.J2).PadLeft(8, " "c)
                                    lsb_Buffer.Insert(16, ls_Value)
                                    ls_Value = clsCoJob.GetAbbreviation( _
                                     lc_PaJb.IdJ3, RenbeTix.Support.cEnum.JobType.J3).PadLeft(3, " "c)
                                    lsb_Buffer.Insert(24, ls_Value)
                                    lsb_Buffer.Insert(27, Format(ld_SelectedHours, "0.00").PadLeft(6, " "c))
                                    lsb_Buffer.Insert(33, Format(ld_MaxRate, "0.00").PadLeft(12, " "c))
                                    lsb_Buffer.Insert(45, Format(ld_SelectedAmount, "0.00").PadLeft(12, " "c))

                                    ' Compute the portion of the Employee NetPay attributable
                                    ' to this specific line (export) item.
                                    ld_Factor = ld_SelectedAmount / ld_TotalSelectedAmount
                                    ' The payee's net pay is shared the same way; for example,
                                    ' components of 200 and 600 with a net pay of 720 give 180.00
                                    ' and 540.00.
                                    ld_CellAmount = lc_Pa.NetPay * ld_Factor

                                    lsb_Buffer.Insert(57, Format(ld_CellAmount, "0.00").PadLeft(12, " "c))

                                    lsb_Buffer.Length = 43 + 26
                                    lytw_Export.WriteLine(lsb_Buffer)

                                End If

                            Next lc_PaJb

                        End If

                        ' Indicate the Payee Check is (successfully) exported
                        lc_Pa.ThrowSwitch(RenbeTix.Support.cEnum.PySwitches.ExportOK, True)

                    Else

                        mu_Log.PaSkipped += 1

                    End If

                Next lyr_Row

            End If

            fMain.ProgressEnd()

            ' **

            If mu_Log.PyCount = 0 And _
             mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And _
             mu_Log.PaCount = 0 Then

                mu_Log.Result = Support.cEnumB.ExResult.NoAction
                mu_Log.Reason = "There was nothing found to export."

            Else

                mu_Log.Result = Support.cEnumB.ExResult.Successful
                mu_Log.Reason = ""

            End If

            ' **

        Catch lex_IO As IOException

            ' An I/O failure, such as a bad export path, ends the run with the exception message
            ' as the logged reason. Lines already written stay in the file.
            mu_Log.Result = Support.cEnumB.ExResult.CriticalError
            mu_Log.Reason = lex_IO.Message

        Catch lex_Gen As Exception

            mu_Log.Result = Support.cEnumB.ExResult.CriticalError
            mu_Log.Reason = lex_Gen.Message

        Finally

            ' The writer is closed before the run ends, on both the success and the error paths.
            If lab_OpenedExportFile Then
                lytw_Export.Close()
            End If

            ' The log takes the export object's missing-account list as a whole; whether later
            ' changes to that list show up in the log is not visible here.
            mu_Log.MissingAL = ao_Ex.MissingAccountAL

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' A new report controller replaces the global one each time and is fed the shared log. Before
    ''' any export has run, the log it receives is Nothing.
    ''' </summary>
    Public Shared Sub ShowReport()

        go_RpController = New clsRpController( _
         RenbeTix.Support.cEnumR.RpIdentifier.ExportLog, "**", 0, Nothing)
        go_RpController.Generate(mu_Log)
        go_RpController.Display()

    End Sub

    ''' <summary>
    ''' Holds per-job data for one export: the padded abbreviation used in output lines, plus totals
    ''' that are cleared for each exported employee check.
    ''' </summary>
    Private Class clsJob

        Public Abbreviation As String
        Public JobGrossAmount As Decimal
        Public Debits As Decimal
        Public Credits As Decimal
        Public Multiplier As Decimal

    End Class

End Class
