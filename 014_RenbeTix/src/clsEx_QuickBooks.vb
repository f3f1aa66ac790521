' Writes payroll checks, tax deposit payments, deduction payments and Form 1099 payments dated
' within a range to a tab-delimited transaction file. Each check becomes one TRNS row, then SPL
' split rows, then an ENDTRNS row. DoExport reads its options from the clsEx settings and runs the
' four sections in a fixed order, sharing one OleDb command and one stream writer. It marks each
' written record as exported so later runs skip it. Whenever the pay date changes, the payroll
' section calls PyExportCompany to turn company-paid deduction totals into journal entries. The
' outcome goes into the shared mu_Log, which ShowReport hands to the report controller, so
' ShowReport reflects only the most recent DoExport call.
Imports RenbeTix.Support
Imports RenbeTix.Check

''' <summary>
''' Every member is shared and there is no instance state, so mu_Log is common to all callers.
''' </summary>
Public Class clsEx_QuickBooks
   ''' <summary>
   ''' Export summary (section flags, counts, result, reason, missing accounts) filled by DoExport
   ''' and read by ShowReport. It is replaced with a new instance at the start of each export, so it
   ''' only ever holds the latest run.
   ''' </summary>
   Private Shared mu_Log As clsRpMC_ExLog.ExLogType
   '
   Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)

      Dim lo_Cmd As New OleDb.OleDbCommand
      Dim lo_Da As OleDb.OleDbDataAdapter
      Dim lo_Dr As OleDb.OleDbDataReader
      Dim li_Eof As Integer
      Dim i As Integer
      Dim li_TaxTmp As Integer
      Dim li_Lines As Integer
      Dim lb_Include As Boolean
      Dim lb_Reversing As Boolean
      ' Per-pay-date totals of company-paid deductions, indexed directly by IdCoDed. The declared
      ' bound gives slots 0 through 280, matching the range PyExportCompany walks.
      Dim lac_CoTaxes(280) As Decimal
      ' Pay date of the previous payroll row. It starts at the default Date value, so the first
      ' row always differs. That first row triggers a flush of the still-empty totals, which
      ' writes nothing.
      Dim ld_Tmp As Date
      Dim li_FormatName As cEnum.FormatName
      Dim li_Tmp As Integer
      ' Next check number per check account Id, used only by the numbering option that assigns new
      ' numbers. It is grown below to the largest Id found.
      Dim lai_NextCheck(0) As Integer
      ' Sign multipliers: 1 for active records, -1 for a non-active record exported as a reversal.
      ' li_MulPayroll is reused by the Form 1099 section.
      Dim li_MulPayroll As Integer
      Dim li_MulPayment As Integer
      Dim lo_Pm As clsCoDpo
      '
      Dim lo_Em As clsEm
      Dim lo_Py As clsPy
      Dim lo_PyDed As clsPyDed
      Dim lo_PyInc As clsPyInc
      '
      Dim lo_Pa As clsPa
      Dim lo_Pat As clsPaTax
      Dim lo_Pay As clsPmt
      Dim lo_PayLine As clsPmtLine
      Dim lo_Ck As clsPaCmp
      Dim lo_Rc As clsRc
      Dim lo_Row As DataRow
      Dim lo_StreamWriter As System.IO.StreamWriter
      Dim lo_DT As DataTable
      '
      Dim ls_CheckOption As String
      Dim ls_Tmp As String
      Dim ls_Account As String
      Dim ls_StreamText As String

      lo_Cmd.Connection = go_Company.Connection

      ' Settings are read once, with defaults when a setting is absent: last-name-first names, no
      ' reversals, no re-export of already exported items, and existing check numbers.
      li_FormatName = CInt(ao_Ex.GetSetting("Name Format", CStr(cEnum.FormatName.LastCFirst)))

      lb_Reversing = CBool(ao_Ex.GetSetting("Reversing", "0"))

      lb_Include = CBool(ao_Ex.GetSetting("Include All Items", "0"))

      ls_CheckOption = ao_Ex.GetSetting("Check Number Option", "Existing")

      ' The counter array is sized to the highest check account Id, so each account can
      ' index its own slot directly. ReDim without Preserve is harmless here because every slot is
      ' loaded from settings just below.
      lo_Cmd.CommandText = "SELECT Id FROM aCkAct"
      ' The reader is closed before the shared command is reused for the section queries.
      lo_Dr = lo_Cmd.ExecuteReader
      Do While lo_Dr.Read
         li_Tmp = CInt(lo_Dr("Id"))
         If li_Tmp > lai_NextCheck.GetUpperBound(0) Then
            ReDim lai_NextCheck(li_Tmp)
         End If
      Loop
      lo_Dr.Close()

      ' Every slot from 0 to the highest Id is loaded, including Ids that have no account, and
      ' unset slots read as 0. For example, accounts 1 and 3 give four slots, 0 to 3, read from
      ' "Next Check Number: 0" through "Next Check Number: 3".
      For i = 0 To lai_NextCheck.GetUpperBound(0)
         lai_NextCheck(i) = CInt(ao_Ex.GetSetting("Next Check Number: " & i, "0"))
      Next

      ' A fresh log per run, with every section flag and counter reset, so ShowReport never mixes
      ' two runs.
      mu_Log = New clsRpMC_ExLog.ExLogType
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

      ' Cleared per run. AddToMissingAccounts collects failed lookups here, and the list becomes
      ' mu_Log.MissingAL in the Finally block.
      ao_Ex.MissingAccountAL.Clear()

      Try

         ' An empty or invalid path makes the StreamWriter constructor throw; the handlers below
         ' report that as ExportError. The False argument overwrites any existing file.
         ls_Tmp = ao_Ex.GetSetting("Export File", "")
         lo_StreamWriter = New System.IO.StreamWriter(ls_Tmp, False, System.Text.Encoding.Default)

         ' Header rows that declare the column order of the TRNS, SPL and ENDTRNS rows. Every data
         ' row below is built in these positions with tab separators.
         lo_StreamWriter.WriteLine("!TRNS" & vbTab & "TRNSTYPE" & vbTab & "DATE" & vbTab & "ACCNT" & vbTab & "NAME" & vbTab & "AMOUNT" & vbTab & _
                                   "CLASS" & vbTab & "DOCNUM" & vbTab & "TOPRINT" & vbTab & "ADDR1" & vbTab & "ADDR2" & vbTab & _
                                   "ADDR3" & vbTab & "ADDR4")
         lo_StreamWriter.WriteLine("!SPL" & vbTab & "TRNSTYPE" & vbTab & "DATE" & vbTab & "ACCNT" & vbTab & "AMOUNT")
         lo_StreamWriter.WriteLine("!ENDTRNS")

         '*****************************************************************************************
         '*   Payroll
         '*****************************************************************************************

         If CBool(ao_Ex.GetSetting("Include Payroll", "1")) = True Then

            '  'include this facility
            mu_Log.IsPyActive = True

            ' Payroll is the only section included when its setting is absent. BETWEEN includes
            ' both bounds, which are sent in an invariant yyyy-MM-dd HH:mm:ss form wrapped in
            ' DTCHAR, so the time of day takes part in the comparison. Ordering by PayDate is
            ' required: totals are flushed at each date change, so rows with one date must be
            ' contiguous.
            lo_Cmd.CommandText = "SELECT aPy.Id " & _
                                 "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                                 "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " " & _
                                 "ORDER BY aPy.PayDate, aEm.ListPosition"

            lo_Da = New OleDb.OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd
            lo_DT = New DataTable
            ' Fill reads every Id and closes its result set before the loop, so no reader stays
            ' open on the connection while each record is loaded.
            lo_Da.Fill(lo_DT)

            ' Progress counts rows selected, not rows written; skipped rows still advance it.
            fMain.ProgressStart("Exporting Payroll Data:", lo_DT.Rows.Count)
            li_Eof = 0

            For Each lo_Row In lo_DT.Rows

               li_Eof += 1
               fMain.ProgressUpdate(li_Eof, "")

               lo_Py = New clsPy(CInt(lo_Row.Item("Id")), False)

               If ld_Tmp <> lo_Py.PayDate Then
                  '- there has been a change in PayDate
                  '- write the tax liabilities to the stream
                  PyExportCompany(lo_StreamWriter, ao_Ex, ld_Tmp, lac_CoTaxes)
                  'clear tab
                  Array.Clear(lac_CoTaxes, 0, lac_CoTaxes.Length)
               End If
               ' Updated after the comparison, so the flush above writes the totals under the
               ' previous date, to which they belong.
               ld_Tmp = lo_Py.PayDate

               ' With Include All Items, an active record already marked exported has its bit
               ' cleared so it is written again. Non-active records keep their bit, so this option
               ' never repeats a reversal.
               If lb_Include = True Then
                  If lo_Py.Status = cEnum.Status.Active AndAlso _
                  cGen.BitCheck(lo_Py.Switches, cEnum.PySwitches.Exported) = True Then
                     lo_Py.Switches = cGen.BitReset(lo_Py.Switches, cEnum.PySwitches.Exported)
                  End If
               End If

               ' Records already exported are not written. Only the active ones among them count
               ' as skipped, so a non-active exported record leaves no mark in the log.
               If cGen.BitCheck(lo_Py.Switches, cEnum.PySwitches.Exported) = False Then

                  ' Non-active records are written only when reversing is on; with it off they are
                  ' passed over without being counted anywhere.
                  If lo_Py.Status = cEnum.Status.Active Or lb_Reversing = True Then

                     ' Example: an active check with NetPay 500 gets TRNS amount -500.00 and
                     ' positive income splits. The same check, now non-active and exported with
                     ' reversing on, gets 500.00 and negative income splits, which cancel the
                     ' earlier entry.
                     Select Case lo_Py.Status
                        Case cEnum.Status.Active
                           mu_Log.PyCount += 1
                           li_MulPayroll = 1
                        Case Else
                           mu_Log.PyReversed += 1
                           li_MulPayroll = -1
                     End Select

                     lo_Em = New clsEm(lo_Py.IdEm, False)

                     '#1 sweep feature, create a reversing entry
                     'Format the name to conform to the chosen scheme
                     ls_StreamText = "TRNS" & vbTab & "CHECK" & vbTab
                     ' Format uses the current culture, so the date separator in MM/dd/yy and the
                     ' decimal separator in 0.00 follow the machine's regional settings.
                     ls_StreamText = ls_StreamText & Format(lo_Py.PayDate, "MM/dd/yy") & vbTab
                     ls_StreamText = ls_StreamText & cCkAct.GetTitle(go_Company.Connection, lo_Py.IdCkAct) & vbTab
                     ls_StreamText = ls_StreamText & lo_Em.Name.FormattedAs(li_FormatName) & vbTab
                     ' The check account is credited with the negated net pay; the SPL rows below
                     ' carry the opposing amounts.
                     ls_StreamText = ls_StreamText & Format(-lo_Py.NetPay * li_MulPayroll, "0.00") & vbTab
                     ' Department 1 leaves the CLASS column as a single space; any other
                     ' department Id writes that department's title.
                     If lo_Py.IdDp <> 1 Then
                        ls_StreamText = ls_StreamText & clsCoJob.GetTitle(lo_Py.IdDp, cEnum.JobType.Department) & vbTab
                     Else
                        ls_StreamText = ls_StreamText & " " & vbTab
                     End If

                     ' Existing writes the stored number, with a negative number written as 0, and
                     ' TOPRINT N. To Be Printed leaves DOCNUM blank and sets Y. Any other value
                     ' takes the next number from the counter for the check's account and stores
                     ' it on the record.
                     Select Case ls_CheckOption
                        Case "Existing"
                           If lo_Py.CheckNumber < 0 Then
                              ls_Tmp = "0"
                           Else
                              ls_Tmp = CStr(lo_Py.CheckNumber)
                           End If
                           ls_StreamText = ls_StreamText & ls_Tmp & vbTab & "N" & vbTab
                        Case "To Be Printed"
                           ls_StreamText = ls_StreamText & " " & vbTab & "Y" & vbTab
                        Case Else
                           ' lo_Py.IdCkAct must not exceed the highest check account Id
                           ' found above, or the array index is out of range.
                           lo_Py.CheckNumber = lai_NextCheck(lo_Py.IdCkAct)
                           lo_Py.SaveCheckNumber()
                           ls_StreamText = ls_StreamText & CStr(lo_Py.CheckNumber) & vbTab & "N" & vbTab
                           ' Advanced after use, so the next check on the same account gets the
                           ' following number. For example, counter 1001 gives this check 1001 and
                           ' leaves 1002, which is saved to settings at the end of a successful
                           ' run.
                           lai_NextCheck(lo_Py.IdCkAct) += 1
                     End Select

                     ' The name is written again after TOPRINT, ahead of the address columns.
                     ls_StreamText = ls_StreamText & lo_Em.Name.FormattedAs(li_FormatName) & vbTab

                     ' Four address columns are always written: lines past the fourth are dropped
                     ' and missing lines become empty columns. For example, a two-line address
                     ' (upper bound 1) fills two columns and leaves two empty.
                     li_Lines = lo_Em.Address.Lines.GetUpperBound(0)
                     For li_TaxTmp = 0 To 3
                        If li_TaxTmp <= li_Lines Then
                           ls_StreamText = ls_StreamText & lo_Em.Address.Lines(li_TaxTmp) & vbTab
                        Else
                           ls_StreamText = ls_StreamText & vbTab
                        End If
                     Next

                     ' The trailing space ends the row after its last tab.
                     lo_StreamWriter.WriteLine(ls_StreamText & " ")

                     ' Prefix shared by every split of this check; each split appends its account
                     ' and amount.
                     ls_StreamText = "SPL" & vbTab & "CHECK" & vbTab
                     ls_StreamText = ls_StreamText & Format(lo_Py.PayDate, "MM/dd/yy") & vbTab

                     ' Every non-zero income item, monetary or not, is posted with the record's
                     ' sign; zero amounts are omitted so no empty splits appear.
                     For Each lo_PyInc In lo_Py.IncAL
                        If lo_PyInc.Amount <> 0 Then
                           ' A missing mapping is recorded, but the split is still written with an
                           ' empty account column.
                           ls_Tmp = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Receivable, cEnum.ExFamily.PyInc, lo_PyInc.IdCoInc)
                           If IsNothing(ls_Tmp) OrElse ls_Tmp.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Receivable, cEnum.ExFamily.PyInc, lo_PyInc.IdCoInc)
                           End If

                           lo_StreamWriter.Write(ls_StreamText & ls_Tmp & vbTab)
                           lo_StreamWriter.WriteLine(Format(lo_PyInc.Amount * li_MulPayroll, "0.00"))
                        End If
                     Next

                     For Each lo_PyDed In lo_Py.DedAL
                        If lo_PyDed.Amount <> 0 Then
                           ' Deductions withheld from the employee (payer ThisCompany) are posted
                           ' on the check itself as negative splits.
                           If lo_PyDed.Payer = cEnum.DedPayer.ThisCompany Then
                              ls_Tmp = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Receivable, cEnum.ExFamily.PyDed, lo_PyDed.IdCoDed)
                              If IsNothing(ls_Tmp) OrElse ls_Tmp.Length = 0 Then
                                 ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Receivable, cEnum.ExFamily.PyDed, lo_PyDed.IdCoDed)
                              End If
                              lo_StreamWriter.Write(ls_StreamText & ls_Tmp & vbTab)
                              ' Example: a 40.00 withheld deduction on an active check is written
                              ' as -40.00; on a reversal it becomes 40.00.
                              lo_StreamWriter.WriteLine(Format(-lo_PyDed.Amount * li_MulPayroll, "0.00"))
                           Else
                              ' The company-paid deductions are totalled per IdCoDed and later
                              ' written as one journal pair per pay date. IdCoDed must
                              ' fall in 0..280, and index 0 is never written by PyExportCompany.
                              lac_CoTaxes(lo_PyDed.IdCoDed) = lac_CoTaxes(lo_PyDed.IdCoDed) + (lo_PyDed.Amount * li_MulPayroll)
                           End If
                        End If
                     Next

                     'export non monetary payments
                     'just like normal payments but the account number used is for the advances credit
                     'these items need to be subtracted from the check amount
                     For Each lo_PyInc In lo_Py.IncAL
                        ' Non-monetary income was already posted positive in the first income
                        ' loop. This second split to the advance account posts it negative, so a
                        ' 50.00 non-monetary item nets to zero against the check amount.
                        If lo_PyInc.Amount <> 0 AndAlso lo_PyInc.NonMonetary = True Then
                           ls_Tmp = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Receivable, cEnum.ExFamily.Advance, lo_PyInc.IdCoInc)
                           If IsNothing(ls_Tmp) OrElse ls_Tmp.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Receivable, cEnum.ExFamily.Advance, lo_PyInc.IdCoInc)
                           End If
                           lo_StreamWriter.Write(ls_StreamText & ls_Tmp & vbTab)
                           lo_StreamWriter.WriteLine(Format(-lo_PyInc.Amount * li_MulPayroll, "0.00"))
                        End If
                     Next


                     lo_StreamWriter.WriteLine("ENDTRNS")
                     ' The record is flagged only after its ENDTRNS row has been written. The flag
                     ' is what makes the next run skip it.
                     lo_Py.ThrowSwitch(cEnum.PySwitches.Exported, True)
                  End If

               Else

                  If lo_Py.Status = cEnum.Status.Active Then
                     mu_Log.PySkipped += 1
                  End If

               End If
            Next

            ' Flushes the totals of the last pay date, since no later date change will trigger it.
            ' It also runs when no row was selected; with every slot zero it writes nothing.
            PyExportCompany(lo_StreamWriter, ao_Ex, ld_Tmp, lac_CoTaxes)

         End If

         ' Called whether or not the section ran, like the ProgressEnd calls after the other
         ' sections.
         fMain.ProgressEnd()


         '************************************************************************************************
         '* Tax Deposits
         '************************************************************************************************

         'see if Tax Deposits item has been included

         If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) = True Then

            '  'include this facility
            mu_Log.IsPmtTaxActive = True

            ' Tax deposits and deduction payments come from the same tables and differ only by the
            ' TaxDed type in this filter. No ORDER BY is given, and nothing here accumulates
            ' across rows, so row order changes only the order of entries in the file.
            lo_Cmd.CommandText = "SELECT aPmt.Id " & _
                                 "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                 "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                 " AND aCoDpo.TaxDed = " & CInt(cEnum.DpoType.Tax)

            lo_Da = New OleDb.OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd

            lo_DT = New DataTable
            lo_Da.Fill(lo_DT)
            fMain.ProgressStart("Exporting Tax Deposit Data:", lo_DT.Rows.Count)
            li_Eof = 0

            For Each lo_Row In lo_DT.Rows

               li_Eof += 1
               fMain.ProgressUpdate(li_Eof, "")

               lo_Pay = New clsPmt(CInt(lo_Row.Item("Id")), True)

               ' Same re-export, reversal and skip rules as the payroll section, applied to the
               ' payment's own status and switches.
               If lb_Include = True Then
                  If lo_Pay.Status = cEnum.Status.Active AndAlso _
                  cGen.BitCheck(lo_Pay.Switches, cEnum.PySwitches.Exported) = True Then
                     lo_Pay.Switches = cGen.BitReset(lo_Pay.Switches, cEnum.PySwitches.Exported)
                  End If
               End If

               'check for exported status bit
               If cGen.BitCheck(lo_Pay.Switches, cEnum.PySwitches.Exported) = False Then

                  'ignore payments that are not active
                  If lo_Pay.Status = cEnum.Status.Active Or lb_Reversing = True Then

                     Select Case lo_Pay.Status
                        Case cEnum.Status.Active
                           mu_Log.PmtTaxCount += 1
                           li_MulPayment = 1
                        Case Else
                           mu_Log.PmtTaxReversed += 1
                           li_MulPayment = -1
                     End Select

                     ' The deposit definition supplies the payee for NAME and the address columns.
                     lo_Pm = New clsCoDpo(lo_Pay.IdCoDpo)

                     'start payment credit
                     ls_StreamText = "TRNS" & vbTab & "CHECK" & vbTab
                     ls_StreamText = ls_StreamText & Format(lo_Pay.DateOfPayment, "MM/dd/yy") & vbTab
                     ls_StreamText = ls_StreamText & cCkAct.GetTitle(go_Company.Connection, lo_Pay.IdCkAct) & vbTab
                     ls_StreamText = ls_StreamText & lo_Pm.Payee & vbTab
                     ls_StreamText = ls_StreamText & Format(-lo_Pay.PaymentAmount * li_MulPayment, "0.00") & vbTab
                     ' Payments always leave the CLASS column as a single space.
                     ls_StreamText = ls_StreamText & " " & vbTab

                     Select Case ls_CheckOption
                        Case "Existing"
                           If lo_Pay.CheckNumber < 0 Then
                              ls_Tmp = "0"
                           Else
                              ls_Tmp = CStr(lo_Pay.CheckNumber)
                           End If
                           ls_StreamText = ls_StreamText & ls_Tmp & vbTab & "N" & vbTab
                        Case "To Be Printed"
                           ls_StreamText = ls_StreamText & " " & vbTab & "Y" & vbTab
                        Case Else
                           ' The counter is indexed by the payment's check account. This Id
                           ' must not exceed the highest check account Id.
                           lo_Pay.CheckNumber = lai_NextCheck(lo_Pay.IdCkAct)
                           lo_Pay.SaveCheckNumber()
                           ls_StreamText = ls_StreamText & CStr(lo_Pay.CheckNumber) & vbTab & "N" & vbTab
                           lai_NextCheck(lo_Pay.IdCkAct) += 1
                     End Select

                     ls_StreamText = ls_StreamText & lo_Pm.Payee & vbTab

                     li_Lines = lo_Pm.Address.Lines.GetUpperBound(0)
                     For li_TaxTmp = 0 To 3
                        If li_TaxTmp <= li_Lines Then
                           ls_StreamText = ls_StreamText & lo_Pm.Address.Lines(li_TaxTmp) & vbTab
                        Else
                           ls_StreamText = ls_StreamText & vbTab
                        End If
                     Next

                     lo_StreamWriter.WriteLine(ls_StreamText & " ")

                     'start payment debit
                     ls_StreamText = "SPL" & vbTab & "CHECK" & vbTab
                     ls_StreamText = ls_StreamText & Format(lo_Pay.DateOfPayment, "MM/dd/yy") & vbTab

                     ' Each non-zero line is debited with its own amount. For example, lines of
                     ' 300.00 and 200.00 give splits of 300.00 and 200.00 under a TRNS row of
                     ' -500.00 for a 500.00 payment.
                     For Each lo_PayLine In lo_Pay.LineAL
                        If lo_PayLine.Amount <> 0 Then
                           ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Tax, cEnum.ExFamily.DpoDebit, lo_PayLine.IdCoDpoLine)
                           If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Tax, cEnum.ExFamily.DpoDebit, lo_PayLine.IdCoDpoLine)
                           End If

                           lo_StreamWriter.Write(ls_StreamText & ls_Account & vbTab)
                           lo_StreamWriter.WriteLine(Format(lo_PayLine.Amount * li_MulPayment, "0.00"))
                        End If
                     Next

                     For Each lo_PayLine In lo_Pay.LineAL
                        ' A refund line gets a second split to the credit account with the
                        ' opposite sign. A 75.00 refund line therefore appears as 75.00 on the
                        ' debit account and -75.00 on the credit account.
                        If lo_PayLine.Amount <> 0 And lo_PayLine.IsRefund = True Then
                           ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Tax, cEnum.ExFamily.DpoCredit, lo_PayLine.IdCoDpoLine)
                           If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Tax, cEnum.ExFamily.DpoCredit, lo_PayLine.IdCoDpoLine)
                           End If

                           lo_StreamWriter.Write(ls_StreamText & ls_Account & vbTab)
                           lo_StreamWriter.WriteLine(Format(-lo_PayLine.Amount * li_MulPayment, "0.00"))
                        End If
                     Next

                     lo_StreamWriter.WriteLine("ENDTRNS")
                     lo_Pay.ThrowSwitch(cEnum.PySwitches.Exported, True)

                  End If

               Else

                  If lo_Pay.Status = cEnum.Status.Active Then
                     mu_Log.PmtTaxSkipped += 1
                  End If

               End If

            Next
         End If

         fMain.ProgressEnd()

         '*******************************************************************************************************************
         '*  Deductions Paid
         '*
         '*******************************************************************************************************************

         If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) = True Then

            'include this facility
            mu_Log.IsPmtDedActive = True


            ' Same query as the tax deposits, filtered to deduction deposits. Rows below use the
            ' Deduction category, so their mappings are kept apart from tax mappings that share a
            ' line Id.
            lo_Cmd.CommandText = "SELECT aPmt.Id " & _
                                 "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                 "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
                                 " AND aCoDpo.TaxDed = " & CInt(cEnum.DpoType.Ded)

            lo_Da = New OleDb.OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd

            lo_DT = New DataTable
            lo_Da.Fill(lo_DT)
            fMain.ProgressStart("Exporting Deduction Payment Data:", lo_DT.Rows.Count)
            li_Eof = 0

            For Each lo_Row In lo_DT.Rows

               li_Eof += 1
               fMain.ProgressUpdate(li_Eof, "")

               lo_Pay = New clsPmt(CInt(lo_Row.Item("Id")), True)

               If lb_Include = True Then
                  If lo_Pay.Status = cEnum.Status.Active AndAlso _
                  cGen.BitCheck(lo_Pay.Switches, cEnum.PySwitches.Exported) = True Then
                     lo_Pay.Switches = cGen.BitReset(lo_Pay.Switches, cEnum.PySwitches.Exported)
                  End If
               End If

               'check for exported status bit
               If cGen.BitCheck(lo_Pay.Switches, cEnum.PySwitches.Exported) = False Then

                  'ignore payments that are not active
                  If lo_Pay.Status = cEnum.Status.Active Or lb_Reversing = True Then

                     Select Case lo_Pay.Status
                        Case cEnum.Status.Active
                           mu_Log.PmtDedCount += 1
                           li_MulPayment = 1
                        Case Else
                           mu_Log.PmtDedReversed += 1
                           li_MulPayment = -1
                     End Select

                     lo_Pm = New clsCoDpo(lo_Pay.IdCoDpo)

                     'start payment credit
                     ls_StreamText = "TRNS" & vbTab & "CHECK" & vbTab
                     ls_StreamText = ls_StreamText & Format(lo_Pay.DateOfPayment, "MM/dd/yy") & vbTab
                     ls_StreamText = ls_StreamText & cCkAct.GetTitle(go_Company.Connection, lo_Pay.IdCkAct) & vbTab
                     ls_StreamText = ls_StreamText & lo_Pm.Payee & vbTab
                     ls_StreamText = ls_StreamText & Format(-lo_Pay.PaymentAmount * li_MulPayment, "0.00") & vbTab
                     ls_StreamText = ls_StreamText & " " & vbTab

                     Select Case ls_CheckOption
                        Case "Existing"
                           If lo_Pay.CheckNumber < 0 Then
                              ls_Tmp = "0"
                           Else
                              ls_Tmp = CStr(lo_Pay.CheckNumber)
                           End If
                           ls_StreamText = ls_StreamText & ls_Tmp & vbTab & "N" & vbTab
                        Case "To Be Printed"
                           ls_StreamText = ls_StreamText & " " & vbTab & "Y" & vbTab
                        Case Else
                           lo_Pay.CheckNumber = lai_NextCheck(lo_Pay.IdCkAct)
                           lo_Pay.SaveCheckNumber()
                           ls_StreamText = ls_StreamText & CStr(lo_Pay.CheckNumber) & vbTab & "N" & vbTab
                           lai_NextCheck(lo_Pay.IdCkAct) += 1
                     End Select

                     ls_StreamText = ls_StreamText & lo_Pm.Payee & vbTab

                     li_Lines = lo_Pm.Address.Lines.GetUpperBound(0)
                     For li_TaxTmp = 0 To 3
                        If li_TaxTmp <= li_Lines Then
                           ls_StreamText = ls_StreamText & lo_Pm.Address.Lines(li_TaxTmp) & vbTab
                        Else
                           ls_StreamText = ls_StreamText & vbTab
                        End If
                     Next

                     lo_StreamWriter.WriteLine(ls_StreamText & " ")

                     'start payment debit
                     ls_StreamText = "SPL" & vbTab & "CHECK" & vbTab
                     ls_StreamText = ls_StreamText & Format(lo_Pay.DateOfPayment, "MM/dd/yy") & vbTab

                     For Each lo_PayLine In lo_Pay.LineAL
                        If lo_PayLine.Amount <> 0 Then
                           ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Deduction, cEnum.ExFamily.DpoDebit, lo_PayLine.IdCoDpoLine)
                           If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deduction, cEnum.ExFamily.DpoDebit, lo_PayLine.IdCoDpoLine)
                           End If

                           lo_StreamWriter.Write(ls_StreamText & ls_Account & vbTab)
                           lo_StreamWriter.WriteLine(Format(lo_PayLine.Amount * li_MulPayment, "0.00"))
                        End If
                     Next

                     For Each lo_PayLine In lo_Pay.LineAL
                        If lo_PayLine.Amount <> 0 And lo_PayLine.IsRefund = True Then
                           ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Deduction, cEnum.ExFamily.DpoCredit, lo_PayLine.IdCoDpoLine)
                           If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deduction, cEnum.ExFamily.DpoCredit, lo_PayLine.IdCoDpoLine)
                           End If

                           lo_StreamWriter.Write(ls_StreamText & ls_Account & vbTab)
                           lo_StreamWriter.WriteLine(Format(-lo_PayLine.Amount * li_MulPayment, "0.00"))
                        End If
                     Next

                     lo_StreamWriter.WriteLine("ENDTRNS")
                     lo_Pay.ThrowSwitch(cEnum.PySwitches.Exported, True)

                  End If

               Else

                  If lo_Pay.Status = cEnum.Status.Active Then
                     mu_Log.PmtDedSkipped += 1
                  End If

               End If

            Next
         End If

         fMain.ProgressEnd()

         '*******************************************************************************************************
         '*  Form 1099
         '*
         '*******************************************************************************************************

         'see if Form 1099 item has been included

         If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) = True Then

            'include this facility
            mu_Log.IsPaActive = True

            ' Ordered like the payroll query, although this section keeps no per-date totals.
            lo_Cmd.CommandText = "SELECT aPa.Id " & _
                                 "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
                                 "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " " & _
                                 "ORDER BY aPa.PayDate, aRc.ListPosition"

            lo_Da = New OleDb.OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd

            lo_DT = New DataTable
            lo_Da.Fill(lo_DT)
            fMain.ProgressStart("Exporting Form 1099 Data:", lo_DT.Rows.Count)
            li_Eof = 0

            For Each lo_Row In lo_DT.Rows

               li_Eof += 1
               fMain.ProgressUpdate(li_Eof, "")

               lo_Pa = New clsPa(CInt(lo_Row.Item("Id")), False)

               If lb_Include = True Then
                  If lo_Pa.Status = cEnum.Status.Active AndAlso _
                  cGen.BitCheck(lo_Pa.Switches, cEnum.PySwitches.Exported) = True Then
                     lo_Pa.Switches = cGen.BitReset(lo_Pa.Switches, cEnum.PySwitches.Exported)
                  End If
               End If

               'check for exported status bit
               If cGen.BitCheck(lo_Pa.Switches, cEnum.PySwitches.Exported) = False Then

                  If lo_Pa.Status = cEnum.Status.Active Or lb_Reversing = True Then

                     Select Case lo_Pa.Status
                        Case cEnum.Status.Active
                           mu_Log.PaCount += 1
                           ' Reuses the payroll multiplier variable. It is set again for every
                           ' record, so no value carries over from the payroll section.
                           li_MulPayroll = 1
                        Case Else
                           mu_Log.PaReversed += 1
                           li_MulPayroll = -1
                     End Select

                     ' The recipient supplies the name and the address columns.
                     lo_Rc = New clsRc(lo_Pa.IdRc)

                     '#1 sweep feature, create a reversing entry
                     ls_StreamText = "TRNS" & vbTab & "CHECK" & vbTab
                     ls_StreamText = ls_StreamText & Format(lo_Pa.PayDate, "MM/dd/yy") & vbTab
                     ls_StreamText = ls_StreamText & cCkAct.GetTitle(go_Company.Connection, lo_Pa.IdCkAct) & vbTab
                     ls_StreamText = ls_StreamText & lo_Rc.Name.FormattedAs(li_FormatName) & vbTab
                     ls_StreamText = ls_StreamText & Format(-lo_Pa.NetPay * li_MulPayroll, "0.00") & vbTab
                     If lo_Pa.IdDp <> 1 Then
                        ls_StreamText = ls_StreamText & clsCoJob.GetTitle(lo_Pa.IdDp, cEnum.JobType.Department) & vbTab
                     Else
                        ls_StreamText = ls_StreamText & " " & vbTab
                     End If

                     Select Case ls_CheckOption
                        Case "Existing"
                           If lo_Pa.CheckNumber < 0 Then
                              ls_Tmp = "0"
                           Else
                              ls_Tmp = CStr(lo_Pa.CheckNumber)
                           End If
                           ls_StreamText = ls_StreamText & ls_Tmp & vbTab & "N" & vbTab
                        Case "To Be Printed"
                           ls_StreamText = ls_StreamText & " " & vbTab & "Y" & vbTab
                        Case Else
                           lo_Pa.CheckNumber = lai_NextCheck(lo_Pa.IdCkAct)
                           lo_Pa.SaveCheckNumber()
                           ls_StreamText = ls_StreamText & CStr(lo_Pa.CheckNumber) & vbTab & "N" & vbTab
                           lai_NextCheck(lo_Pa.IdCkAct) += 1
                     End Select

                     ls_StreamText = ls_StreamText & lo_Rc.Name.FormattedAs(li_FormatName) & vbTab

                     li_Lines = lo_Rc.Address.Lines.GetUpperBound(0)
                     For li_TaxTmp = 0 To 3
                        If li_TaxTmp <= li_Lines Then
                           ls_StreamText = ls_StreamText & lo_Rc.Address.Lines(li_TaxTmp) & vbTab
                        Else
                           ls_StreamText = ls_StreamText & vbTab
                        End If
                     Next

                     lo_StreamWriter.WriteLine(ls_StreamText & " ")

                     ls_StreamText = "SPL" & vbTab & "CHECK" & vbTab
                     ls_StreamText = ls_StreamText & Format(lo_Pa.PayDate, "MM/dd/yy") & vbTab

                     ' Compensation items are posted positive and taxes withheld negative.
                     ' Non-monetary compensation is offset to the advance account, as in the
                     ' payroll section.
                     For Each lo_Ck In lo_Pa.CmpAL
                        If lo_Ck.Amount <> 0 Then
                           ls_Tmp = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.FormBox, cEnum.ExFamily.FormBoxCmp, lo_Ck.IdCoCmp)
                           If IsNothing(ls_Tmp) OrElse ls_Tmp.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.FormBox, cEnum.ExFamily.FormBoxCmp, lo_Ck.IdCoCmp)
                           End If

                           lo_StreamWriter.Write(ls_StreamText & ls_Tmp & vbTab)
                           lo_StreamWriter.WriteLine(Format(lo_Ck.Amount * li_MulPayroll, "0.00"))
                        End If
                     Next


                     For Each lo_Pat In lo_Pa.TaxAL
                        If lo_Pat.Amount <> 0 Then
                           ' Tax mappings use the FormBoxTax family, keyed by IdCoTax.
                           ls_Tmp = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.FormBox, cEnum.ExFamily.FormBoxTax, lo_Pat.IdCoTax)
                           If IsNothing(ls_Tmp) OrElse ls_Tmp.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.FormBox, cEnum.ExFamily.FormBoxTax, lo_Pat.IdCoTax)
                           End If

                           lo_StreamWriter.Write(ls_StreamText & ls_Tmp & vbTab)
                           lo_StreamWriter.WriteLine(Format(-lo_Pat.Amount * li_MulPayroll, "0.00"))
                        End If
                     Next

                     For Each lo_Ck In lo_Pa.CmpAL
                        If lo_Ck.Amount <> 0 AndAlso lo_Ck.NonMonetary = True Then
                           ls_Tmp = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.FormBox, cEnum.ExFamily.Advance, lo_Ck.IdCoCmp)
                           If IsNothing(ls_Tmp) OrElse ls_Tmp.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.FormBox, cEnum.ExFamily.Advance, lo_Ck.IdCoCmp)
                           End If

                           lo_StreamWriter.Write(ls_StreamText & ls_Tmp & vbTab)
                           lo_StreamWriter.WriteLine(Format(-lo_Ck.Amount * li_MulPayroll, "0.00"))
                        End If
                     Next

                     lo_StreamWriter.WriteLine("ENDTRNS")
                     lo_Pa.ThrowSwitch(cEnum.PySwitches.Exported, True)
                  End If

               Else

                  If lo_Pa.Status = cEnum.Status.Active Then
                     mu_Log.PaSkipped += 1
                  End If

               End If

            Next
         End If

         fMain.ProgressEnd()

         ' Closed before the counters are saved, so an error while finishing the file skips the
         ' save below.
         lo_StreamWriter.Close()

         ' Counters are saved only when the file closed without error. After an earlier exception
         ' the settings keep their previous values, while check numbers already passed to
         ' SaveCheckNumber stay on their records.
         For i = 0 To lai_NextCheck.GetUpperBound(0)
            ao_Ex.SaveSetting("Next Check Number: " & i, CStr(lai_NextCheck(i)))
         Next

         ' Only active counts decide this, so a run that wrote nothing but reversals is reported
         ' as NothingFound.
         If mu_Log.PyCount = 0 And mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And mu_Log.PaCount = 0 Then
            mu_Log.Result = cEnumB.ExResult.NothingFound
            mu_Log.Reason = "There was nothing found to export."
         Else
            mu_Log.Result = cEnumB.ExResult.Completed
            mu_Log.Reason = ""
         End If

         ' Missing accounts override both results above; the reason text introduces the list
         ' attached in Finally.
         If ao_Ex.MissingAccountAL.Count > 0 Then
            mu_Log.Result = cEnumB.ExResult.MissingAccounts
            mu_Log.Reason = "However, the account number for the following items was missing:"
         End If

      Catch ao_ErrIO As System.IO.IOException
         ' An IOException, such as a locked or unwritable export file, and any other exception
         ' both end the run as ExportError with the exception's message. Records flagged exported
         ' before the failure stay flagged.
         mu_Log.Result = cEnumB.ExResult.ExportError
         mu_Log.Reason = ao_ErrIO.Message
      Catch ao_Err As Exception
         mu_Log.Result = cEnumB.ExResult.ExportError
         mu_Log.Reason = ao_Err.Message
      Finally
         ' Runs on every exit path, so the report always lists the missing accounts collected so
         ' far. The writer is Nothing only if its constructor failed, and closing an already
         ' closed writer has no further effect.
         mu_Log.MissingAL = ao_Ex.MissingAccountAL
         If lo_StreamWriter IsNot Nothing Then lo_StreamWriter.Close()
      End Try

   End Sub

   ''' <summary>
   ''' Writes one general journal entry per non-zero slot from 1 to 280 of ac_CoTaxes, dated
   ''' ad_PayDate. The TRNS row debits the CoTaxEr account mapped to that index; the SPL row credits
   ''' the PyDed account of the same index with the negated total. Lookups use the Company
   ''' identifier rather than ao_Ex.Identifier. This method only reads the array, and DoExport
   ''' clears it after each date-change flush. Example: deduction 5 totalling 50.00 on one date
   ''' gives rows of 50.00 and -50.00.
   ''' </summary>
   Private Shared Sub PyExportCompany(ByVal ao_Stream As System.IO.StreamWriter, _
                                       ByVal ao_Ex As clsEx, _
                                       ByVal ad_PayDate As Date, ByVal ac_CoTaxes() As Decimal)

      Dim i As Integer
      Dim ls_Tmp As String
      '
      For i = 1 To 280
         ' Slot 0 is never read. A zero total writes no entry, including one where a reversal of
         ' 20.00 cancelled an active 20.00 on the same date.
         If ac_CoTaxes(i) <> 0 Then
            'debit the expense account
            ao_Stream.Write("TRNS" & vbTab)
            ao_Stream.Write("GENERAL JOURNAL" & vbTab)
            ao_Stream.Write(Format(ad_PayDate, "MM/dd/yy") & vbTab)
            ls_Tmp = ao_Ex.GetAccount(cEnumB.ExIdentifier.Company, cEnumB.ExCategory.Receivable, cEnum.ExFamily.CoTaxEr, i)
            If IsNothing(ls_Tmp) OrElse ls_Tmp.Length = 0 Then
               ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Receivable, cEnum.ExFamily.CoTaxEr, i)
            End If
            ao_Stream.Write(ls_Tmp & vbTab)
            ' The NAME column is a single space; the journal rows carry no CLASS or later columns.
            ao_Stream.Write(" " & vbTab)
            ao_Stream.WriteLine(Format(ac_CoTaxes(i), "0.00"))
            'credit the liability account

            ao_Stream.Write("SPL" & vbTab)
            ao_Stream.Write("GENERAL JOURNAL" & vbTab)
            ao_Stream.Write(Format(ad_PayDate, "MM/dd/yy") & vbTab)
            ls_Tmp = ao_Ex.GetAccount(cEnumB.ExIdentifier.Company, cEnumB.ExCategory.Receivable, cEnum.ExFamily.PyDed, i)
            If IsNothing(ls_Tmp) OrElse ls_Tmp.Length = 0 Then
               ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Receivable, cEnum.ExFamily.PyDed, i)
            End If
            ao_Stream.Write(ls_Tmp & vbTab)
            ao_Stream.WriteLine(Format(-ac_CoTaxes(i), "0.00"))

            ao_Stream.WriteLine("ENDTRNS")
         End If
      Next

   End Sub
   '
   '
   Public Shared Sub ShowReport()
      '
      ' Add a report identifier and show the report.
      go_RpController = New clsRpController(cEnumR.RpIdentifier.ExportQuickbooks, "**", 0, Nothing)
      '
      ' Generate the report
      '
      go_RpController.Generate(mu_Log)
      '
      ' Display the report
      go_RpController.Display()
   End Sub

End Class
