Imports RenbeTix.Support

''' <summary>
''' Writes the journal file for one export definition and keeps the result in a shared log.
''' ShowReport displays that log, so it always describes the most recent DoExport call.
''' </summary>
Public Class clsEX_Peachtree
#Region "Declarations..."
   Private Shared mu_Log As clsRpMC_ExLog.ExLogType

#End Region


#Region "Methods..."
   ''' <summary>
   ''' Each included section queries the distinct dates in the range and writes one journal entry
   ''' per date, or per deposit type on a date. Every row of an entry repeats the entry's
   ''' posting-line count. Nothing is thrown to the caller: every error ends up in mu_Log.Result and
   ''' mu_Log.Reason.
   ''' </summary>
   Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, _
         ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)
      Dim ll_Cmd As OleDb.OleDbCommand
      Dim lo_Read As OleDb.OleDbDataReader
      Dim ldt_Date As Date
      Dim ll_Fld, ll_Inc, ll_Ded, ll_Misc As Integer
      Dim lal_Date As New ArrayList
      ' Set before the Try so that Finally always restores the default cursor.
      Cursor.Current = Cursors.WaitCursor
      Dim lsw_Text As System.IO.StreamWriter = Nothing
      Dim ls_Format, ls_AccountNumber As String
      Dim lo_Py As clsRpTax.PyAddupType
      Dim lo_PmtTax As clsRpTax.PmtAddupType
      Dim lo_Pa As clsRpTax.PaAddupType

      'Reset the log:
      mu_Log = New clsRpMC_ExLog.ExLogType

      'The log:
      mu_Log.ExportName = "Export to: " & ao_Ex.Title
      mu_Log.DateStart = ad_DateStart
      mu_Log.DateEnd = ad_DateEnd
      mu_Log.IdCkAct = 0 'not used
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

      ' Cleared so the missing-accounts list reflects only this run. The list is handed to the log
      ' in Finally, whatever the outcome.
      ao_Ex.MissingAccountAL.Clear()

      ll_Cmd = New OleDb.OleDbCommand
      ll_Cmd.Connection = go_Company.Connection

      Try
         ' An unset setting gives "", which StreamWriter rejects with an exception, and the
         ' general Catch records that as Failure. After the file is opened, ls_Format is reused to
         ' hold each date's text.
         ls_Format = ao_Ex.GetSetting("Export File", "")
         lsw_Text = New System.IO.StreamWriter(ls_Format)

         'Payroll:
         If CBool(ao_Ex.GetSetting("Include Payroll", "1")) Then
            mu_Log.IsPyActive = True

            lal_Date = New ArrayList

            With ll_Cmd
               .CommandText = "SELECT DISTINCT PayDate FROM aPy" & _
                  " WHERE PayDate BETWEEN ? AND ?" & _
                  " AND Status = " & CInt(cEnum.PyStatus.Verified)
               ' The same command object serves all four sections. Clearing drops the previous
               ' section's parameters so that only these two values bind.
               .Parameters.Clear()
               ' OleDb binds ? placeholders by position and ignores these names, so the start date
               ' must be added before the end date. BETWEEN includes both end dates.
               .Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = ad_DateStart
               .Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = ad_DateEnd
            End With

            'Populate array list:
            lo_Read = ll_Cmd.ExecuteReader
            Do While lo_Read.Read
               lal_Date.Add(CDate(lo_Read.Item("PayDate")))
            Loop
            ' All dates are read into the list and the reader is closed before any per-date work.
            ' The next section's ExecuteReader on this command needs it closed.
            lo_Read.Close()
            If lal_Date.Count > 0 Then
               'Loop through array list:
               For Each ldt_Date In lal_Date
                  'Load addup object for the date:
                  lo_Py = clsRpTax.PyAddup(ldt_Date, ldt_Date, False, False)
                  ls_Format = Format(ldt_Date, "MM/dd/yy")

                  'Count the lines needed for this particular date:
                  ll_Fld = 0

                  'Increases. Add 2 lines for non-monetary (because income and taxes):
                  For ll_Inc = 1 To lo_Py.IncData.GetUpperBound(0)
                     ' Indexing starts at 1, so element 0 is never exported. The index also serves
                     ' as the item number passed to GetAccount, AddToMissingAccounts and GetTitle.
                     With lo_Py.IncData(ll_Inc)
                        If .HasIncData And .Amount <> 0 Then
                           ' Every posting line for this date repeats ll_Fld, so the count must be
                           ' finished before the first line is written. It must also equal the
                           ' lines the print loops below produce. An income with an amount adds
                           ' one credited line, and a non-monetary income adds one more for its
                           ' debited non-monetary deduction.
                           ll_Fld += 1
                           If .IsNonMonetary Then
                              ll_Fld += 1
                           End If
                        End If
                     End With
                  Next

                  'Deductions (add 1 for every employer paid deduction):
                  ll_Fld += 1 'net due employee
                  For ll_Ded = 1 To lo_Py.DedData.GetUpperBound(0)
                     With lo_Py.DedData(ll_Ded)
                        If .HasDedData And .Amount <> 0 Then
                           ' Each deduction with an amount is written once in the
                           ' employee-deducted loop, and an employer-paid one is also written in
                           ' the employer-paid loop. Example: two incomes (one non-monetary) and
                           ' three deductions (one employer paid) give 2+1, plus 1 for net pay,
                           ' plus 3+1, which is 8 lines.
                           ll_Fld += 1
                           If .Payer = cEnum.DedPayer.EmployerPaid Then
                              ll_Fld += 1
                           End If
                        End If
                     End With
                  Next

                  'Now print the file:
                  '-------------------------

                  'Employer deducted liabilities (credited):
                  For ll_Inc = 1 To lo_Py.IncData.GetUpperBound(0)
                     With lo_Py.IncData(ll_Inc)
                        If .HasIncData And .Amount <> 0 Then
                           'Print header info once per date:
                           lsw_Text.Write(ls_Format & ",") 'Transaction Date
                           lsw_Text.Write(("Payroll " & ls_Format) & ",") 'Reference/Description
                           lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                           lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                           'Posting info:
                           ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Py, cEnum.ExFamily.PyIncome, ll_Inc)
                           ' A line with a blank or missing account is still written, with an
                           ' empty account field, so the posting-line count stays true. The item
                           ' is queued for the missing-accounts list, which turns the result into
                           ' Problem.
                           If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Py, cEnum.ExFamily.PyIncome, ll_Inc)
                           End If
                           lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                           lsw_Text.Write(clsCoInc.GetTitle(ll_Inc) & ",") 'Description
                           ' "0.00" uses no digit grouping, so 1234.5 becomes "1234.50" and an
                           ' amount never adds a comma to the row.
                           lsw_Text.Write(Format(.Amount, "0.00") & ",") 'Amount
                           'Two empty columns:
                           lsw_Text.WriteLine(",,,") 'New line
                        End If
                     End With
                  Next

                  'Employer paid (credited):
                  For ll_Ded = 1 To lo_Py.DedData.GetUpperBound(0)
                     With lo_Py.DedData(ll_Ded)
                        If .HasDedData And .Amount <> 0 Then
                           If .Payer = cEnum.DedPayer.EmployerPaid Then
                              'Print header info once per date:
                              lsw_Text.Write(ls_Format & ",") 'Transaction Date
                              lsw_Text.Write(("Payroll " & ls_Format) & ",") 'Reference/Description
                              lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                              lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                              'Posting info:
                              ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Py, cEnum.ExFamily.PyDedEr, ll_Ded)
                              If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                                 ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Py, cEnum.ExFamily.PyDedEr, ll_Ded)
                              End If
                              lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                              lsw_Text.Write(clsCoDed.GetTitle(ll_Ded) & ",") 'Description
                              lsw_Text.Write(Format(.Amount, "0.00") & ",") 'Amount
                              'Two empty columns:
                              lsw_Text.WriteLine(",,,") 'New line
                           End If
                        End If
                     End With
                  Next

                  'Net pay (credited):
                  'Print header info once per date:
                  lsw_Text.Write(ls_Format & ",") 'Transaction Date
                  lsw_Text.Write(("Payroll " & ls_Format) & ",") 'Reference/Description
                  lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                  lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                  'Posting info:
                  ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Py, cEnum.ExFamily.NetPay, 1)
                  If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                     ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Py, cEnum.ExFamily.NetPay, 1)
                  End If
                  lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                  lsw_Text.Write("Net Pay" & ",") 'Description
                  ' Net pay is negated so it carries the opposite sign to the credited incomes. A
                  ' TotalNet of 812.4 is written as "-812.40".
                  lsw_Text.Write(Format(-lo_Py.TotalNet, "0.00") & ",") 'Amount
                  'Two empty columns:
                  lsw_Text.WriteLine(",,,") 'New line

                  'Employee deducted liabilities (debited):
                  For ll_Ded = 1 To lo_Py.DedData.GetUpperBound(0)
                     With lo_Py.DedData(ll_Ded)
                        If .HasDedData And .Amount <> 0 Then
                           'Print header info once per date:
                           lsw_Text.Write(ls_Format & ",") 'Transaction Date
                           lsw_Text.Write(("Payroll " & ls_Format) & ",") 'Reference/Description
                           lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                           lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                           'Posting info:
                           ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Py, cEnum.ExFamily.PyDedEe, ll_Ded)
                           If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Py, cEnum.ExFamily.PyDedEe, ll_Ded)
                           End If
                           lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                           lsw_Text.Write(clsCoDed.GetTitle(ll_Ded) & ",") 'Description
                           ' Employee deductions are negated, like net pay, opposite to the
                           ' credited liabilities above.
                           lsw_Text.Write(Format(-.Amount, "0.00") & ",") 'Amount
                           'Two empty columns:
                           lsw_Text.WriteLine(",,,") 'New line
                        End If
                     End With
                  Next

                  'Non-monetary deductions (debited):
                  For ll_Inc = 1 To lo_Py.IncData.GetUpperBound(0)
                     With lo_Py.IncData(ll_Inc)
                        If .HasIncData And .Amount <> 0 Then
                           If .IsNonMonetary Then
                              'Print header info once per date:
                              lsw_Text.Write(ls_Format & ",") 'Transaction Date
                              lsw_Text.Write(("Payroll " & ls_Format) & ",") 'Reference/Description
                              lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                              lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                              'Posting info:
                              ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Py, cEnum.ExFamily.PyDedNonMon, ll_Inc)
                              If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                                 ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Py, cEnum.ExFamily.PyDedNonMon, ll_Inc)
                              End If
                              lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                              lsw_Text.Write(clsCoInc.GetTitle(ll_Inc) & ",") 'Description
                              ' The non-monetary income is written again here with its sign
                              ' reversed. This is the second line counted for each non-monetary
                              ' income.
                              lsw_Text.Write(Format(-.Amount, "0.00") & ",") 'Amount
                              'Two empty columns:
                              lsw_Text.WriteLine(",,,") 'New line
                           End If
                        End If
                     End With
                  Next

                  'Update the log info:
                  mu_Log.PyCount += 1
               Next
            End If
         End If

         'Tax deposits:
         If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) Then
            mu_Log.IsPmtTaxActive = True

            lal_Date = New ArrayList

            With ll_Cmd
               .CommandText = "SELECT DISTINCT DateOfPayment FROM aCoDpo" & _
                  " INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                  " WHERE DateOfPayment BETWEEN ? AND ?" & _
                  " AND aPmt.Status = " & CInt(cEnum.PmtStatus.Verified) & _
                  " AND TaxDed = " & CInt(cEnum.TaxDed.Tax)
               .Parameters.Clear()
               .Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = ad_DateStart
               .Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = ad_DateEnd
            End With

            'Populate array list:
            lo_Read = ll_Cmd.ExecuteReader
            Do While lo_Read.Read
               lal_Date.Add(CDate(lo_Read.Item("DateOfPayment")))
            Loop
            lo_Read.Close()
            If lal_Date.Count > 0 Then
               'Loop through array list:
               For Each ldt_Date In lal_Date
                  'Load addup object for date:
                  lo_PmtTax = clsRpTax.PmtAddup(ldt_Date, ldt_Date)
                  ls_Format = Format(ldt_Date, "MM/dd/yy")

                  For ll_Inc = 1 To lo_PmtTax.CoDpoData.GetUpperBound(0)
                     With lo_PmtTax.CoDpoData(ll_Inc)
                        ' A deposit with a zero payment amount is skipped entirely, lines
                        ' included, so it adds no entry and no count.
                        If (.HasDpoData = True) And (.PaymentAmount <> 0) Then
                           ' PmtAddup returns every deposit type paid on the date, and the query
                           ' only chose the dates. A date with both tax and deduction payments is
                           ' visited by both sections, and this test keeps each section to its own
                           ' type.
                           If .TaxDed = cEnum.TaxDed.Tax Then
                              'Count the number of lines needed for this particular deposit type:
                              ll_Fld = 0

                              For ll_Misc = 1 To .LineData.GetUpperBound(0)
                                 If .LineData(ll_Misc).Amount <> 0 Then
                                    ' Each non-zero line is written once against the expense
                                    ' account. A refund line is written a second time, negated,
                                    ' against the refund account, so it counts twice.
                                    ll_Fld += 1
                                    'In case they are reporting refunds on separate lines:
                                    If .LineData(ll_Misc).IsRefund Then
                                       ll_Fld += 1
                                    End If
                                 End If
                              Next
                              ' Example: three non-zero lines, one of them a refund, give 3+1,
                              ' plus 1 for the deposit, which is 5 lines. That is 3 expense lines,
                              ' 1 deposit line and 1 refund line.
                              ll_Fld += 1 'Once for the deposit amount
                              'Now write the file entries for taxes:
                              For ll_Misc = 1 To .LineData.GetUpperBound(0)
                                 If .LineData(ll_Misc).Amount <> 0 Then
                                    lsw_Text.Write(ls_Format & ",")
                                    ' The reference column carries the deposit title rather than a
                                    ' fixed text. Each deposit type on a date therefore forms its
                                    ' own entry with its own line count.
                                    lsw_Text.Write(clsCoDpo.GetTitle(ll_Inc) & ",")
                                    lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                                    lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                                    'Posting info:
                                    ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PmtTax, cEnum.ExFamily.PmtExp, ll_Misc)
                                    If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                                       ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PmtTax, cEnum.ExFamily.PmtExp, ll_Misc)
                                    End If
                                    lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                                    lsw_Text.Write(clsCoDpoLine.GetTitle(ll_Misc) & ",") 'Description
                                    lsw_Text.Write(Format(.LineData(ll_Misc).Amount, "0.00") & ",") 'Amount
                                    'Two empty columns:
                                    lsw_Text.WriteLine(",,,") 'New line
                                 End If
                              Next
                              'For the credit on the deposit amount:
                              lsw_Text.Write(ls_Format & ",")
                              lsw_Text.Write(clsCoDpo.GetTitle(ll_Inc) & ",")
                              lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                              lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                              'Posting info:
                              ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PmtTax, cEnum.ExFamily.PmtDeposit, ll_Inc)
                              If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                                 ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PmtTax, cEnum.ExFamily.PmtDeposit, ll_Inc)
                              End If
                              lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                              lsw_Text.Write("Deposit Amount" & ",") 'Description
                              ' The deposit total is negated against the positive expense lines
                              ' written for this deposit.
                              lsw_Text.Write(Format(-.PaymentAmount, "0.00") & ",") 'Amount
                              'Two empty columns:
                              lsw_Text.WriteLine(",,,") 'New line
                              'Now write the reversals for this deposit (if any):
                              For ll_Misc = 1 To .LineData.GetUpperBound(0)
                                 If .LineData(ll_Misc).Amount <> 0 Then
                                    If .LineData(ll_Misc).IsRefund Then
                                       lsw_Text.Write(ls_Format & ",")
                                       lsw_Text.Write(clsCoDpo.GetTitle(ll_Inc) & ",")
                                       lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                                       lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                                       'Posting info:
                                       ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PmtTax, cEnum.ExFamily.PmtExpR, ll_Misc)
                                       If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                                          ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PmtTax, cEnum.ExFamily.PmtExpR, ll_Misc)
                                       End If
                                       lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                                       lsw_Text.Write(clsCoDpoLine.GetTitle(ll_Misc) & ",") 'Description
                                       ' A refund line is written negated against the refund
                                       ' account. Its first, positive posting is among the expense
                                       ' lines above.
                                       lsw_Text.Write(Format(-.LineData(ll_Misc).Amount, "0.00") & ",") 'Amount
                                       lsw_Text.WriteLine(",,,") 'New line
                                    End If
                                 End If
                              Next
                              'Update the log info:
                              mu_Log.PmtTaxCount += 1
                           End If
                        End If
                     End With
                  Next
               Next
            End If
         End If

         'Deduction Payments:
         If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) Then
            mu_Log.IsPmtDedActive = True

            lal_Date = New ArrayList

            With ll_Cmd
               .CommandText = "SELECT DISTINCT DateOfPayment FROM aCoDpo" & _
                  " INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                  " WHERE DateOfPayment BETWEEN ? AND ?" & _
                  " AND aPmt.Status = " & CInt(cEnum.PmtStatus.Verified) & _
                  " AND TaxDed = " & CInt(cEnum.TaxDed.Ded)
               .Parameters.Clear()
               .Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = ad_DateStart
               .Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = ad_DateEnd
            End With

            'Populate array list:
            lo_Read = ll_Cmd.ExecuteReader
            Do While lo_Read.Read
               lal_Date.Add(CDate(lo_Read.Item("DateOfPayment")))
            Loop
            lo_Read.Close()
            If lal_Date.Count > 0 Then
               'Loop through array list:
               For Each ldt_Date In lal_Date
                  'Load addup object for date:
                  lo_PmtTax = clsRpTax.PmtAddup(ldt_Date, ldt_Date)
                  ls_Format = Format(ldt_Date, "MM/dd/yy")

                  For ll_Inc = 1 To lo_PmtTax.CoDpoData.GetUpperBound(0)
                     With lo_PmtTax.CoDpoData(ll_Inc)
                        If (.HasDpoData = True) And (.PaymentAmount <> 0) Then
                           ' Same split as the tax section: only deduction-type deposits are
                           ' written here, so a deposit is never exported twice.
                           If .TaxDed = cEnum.TaxDed.Ded Then
                              'Count the number of lines needed for this particular deposit type:
                              ll_Fld = 0

                              For ll_Misc = 1 To .LineData.GetUpperBound(0)
                                 If .LineData(ll_Misc).Amount <> 0 Then
                                    ll_Fld += 1
                                    'In case they are reporting refunds on separate lines:
                                    If .LineData(ll_Misc).IsRefund Then
                                       ll_Fld += 1
                                    End If
                                 End If
                              Next
                              ll_Fld += 1 'Once for the deposit PaymentAmount
                              'Now write the file entries for deductions:
                              For ll_Misc = 1 To .LineData.GetUpperBound(0)
                                 If .LineData(ll_Misc).Amount <> 0 Then
                                    lsw_Text.Write(ls_Format & ",")
                                    lsw_Text.Write(clsCoDpo.GetTitle(ll_Inc) & ",")
                                    lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                                    lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                                    'Posting info:
                                    ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PmtDed, cEnum.ExFamily.PmtExp, ll_Misc)
                                    If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                                       ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PmtDed, cEnum.ExFamily.PmtExp, ll_Misc)
                                    End If
                                    lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                                    lsw_Text.Write(clsCoDpoLine.GetTitle(ll_Misc) & ",") 'Description
                                    lsw_Text.Write(Format(.LineData(ll_Misc).Amount, "0.00") & ",") 'Amount
                                    'Two empty columns:
                                    lsw_Text.WriteLine(",,,") 'New line
                                 End If
                              Next
                              'For the credit on the deposit PaymentAmount:
                              lsw_Text.Write(ls_Format & ",")
                              lsw_Text.Write(clsCoDpo.GetTitle(ll_Inc) & ",")
                              lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                              lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                              'Posting info:
                              ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PmtDed, cEnum.ExFamily.PmtDeposit, ll_Inc)
                              If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                                 ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PmtDed, cEnum.ExFamily.PmtDeposit, ll_Inc)
                              End If
                              lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                              lsw_Text.Write("Payment Amount" & ",") 'Description
                              lsw_Text.Write(Format(-.PaymentAmount, "0.00") & ",") 'Amount
                              'Two empty columns:
                              lsw_Text.WriteLine(",,,") 'New line
                              'Now write the reversals for this deposit (if any):
                              For ll_Misc = 1 To .LineData.GetUpperBound(0)
                                 If .LineData(ll_Misc).Amount <> 0 Then
                                    If .LineData(ll_Misc).IsRefund Then
                                       lsw_Text.Write(ls_Format & ",")
                                       lsw_Text.Write(clsCoDpo.GetTitle(ll_Inc) & ",")
                                       lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                                       lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                                       'Posting info:
                                       ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PmtDed, cEnum.ExFamily.PmtExpR, ll_Misc)
                                       If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                                          ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PmtDed, cEnum.ExFamily.PmtExpR, ll_Misc)
                                       End If
                                       lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                                       lsw_Text.Write(clsCoDpoLine.GetTitle(ll_Misc) & ",") 'Description
                                       lsw_Text.Write(Format(-.LineData(ll_Misc).Amount, "0.00") & ",") 'Amount
                                       lsw_Text.WriteLine(",,,") 'New line
                                    End If
                                 End If
                              Next
                              'Update the log info:
                              mu_Log.PmtDedCount += 1
                           End If
                        End If
                     End With
                  Next
               Next
            End If
         End If

         'Form 1099 info:
         If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) Then
            mu_Log.IsPaActive = True

            lal_Date = New ArrayList

            With ll_Cmd
               .CommandText = "SELECT DISTINCT PayDate FROM aPa" & _
                  " WHERE PayDate BETWEEN ? AND ?" & _
                  " AND Status = " & CInt(cEnum.PaStatus.Complete)
               .Parameters.Clear()
               .Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = ad_DateStart
               .Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = ad_DateEnd
            End With

            'Populate array list:
            lo_Read = ll_Cmd.ExecuteReader
            Do While lo_Read.Read
               lal_Date.Add(CDate(lo_Read.Item("PayDate")))
            Loop
            lo_Read.Close()
            If lal_Date.Count > 0 Then
               'Loop through array list:
               For Each ldt_Date In lal_Date
                  'Load addup object for the date:
                  lo_Pa = clsRpTax.PaAddup(ldt_Date, ldt_Date, False)
                  ls_Format = Format(ldt_Date, "MM/dd/yy")

                  'Count the lines needed for this particular date:
                  ll_Fld = 0

                  'Compensation. Add for non-monetary (because compensation and taxes):
                  For ll_Inc = 1 To lo_Pa.CmpData.GetUpperBound(0)
                     With lo_Pa.CmpData(ll_Inc)
                        If .HasCmpData And .Amount <> 0 Then
                           ll_Fld += 1
                           If .IsNonMonetary Then
                              ll_Fld += 1
                           End If
                        End If
                     End With
                  Next

                  'Taxes:
                  ll_Fld += 1 'net due payee
                  ' One posting line per tax with an amount. These are written negated in the
                  ' taxes loop below.
                  For ll_Ded = 1 To lo_Pa.TaxData.GetUpperBound(0)
                     With lo_Pa.TaxData(ll_Ded)
                        If .HasTaxData And .Amount <> 0 Then
                           ll_Fld += 1
                        End If
                     End With
                  Next

                  'Now print the file:
                  '-------------------------

                  'Compensation (credited):
                  For ll_Inc = 1 To lo_Pa.CmpData.GetUpperBound(0)
                     With lo_Pa.CmpData(ll_Inc)
                        If .HasCmpData And .Amount <> 0 Then
                           'Print header info once per date:
                           lsw_Text.Write(ls_Format & ",") 'Transaction Date
                           lsw_Text.Write(("Form 1099 " & ls_Format) & ",") 'Reference/Description
                           lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                           lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                           'Posting info:
                           ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Pa, cEnum.ExFamily.PaCmp, ll_Inc)
                           If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Pa, cEnum.ExFamily.PaCmp, ll_Inc)
                           End If
                           lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                           lsw_Text.Write(clsCoCmp.GetTitle(ll_Inc) & ",") 'Description
                           lsw_Text.Write(Format(.Amount, "0.00") & ",") 'Amount
                           'Two empty columns:
                           lsw_Text.WriteLine(",,,") 'New line
                        End If
                     End With
                  Next

                  'Net pay (credited):
                  'Print header info once per date:
                  lsw_Text.Write(ls_Format & ",") 'Transaction Date
                  lsw_Text.Write(("Form 1099 " & ls_Format) & ",") 'Reference/Description
                  lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                  lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                  'Posting info:
                  ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Pa, cEnum.ExFamily.NetPay, 1)
                  If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                     ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Pa, cEnum.ExFamily.NetPay, 1)
                  End If
                  lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                  lsw_Text.Write("Net Pay" & ",") 'Description
                  ' Net pay for Form 1099 is negated the same way as payroll net pay.
                  lsw_Text.Write(Format(-lo_Pa.TotalNet, "0.00") & ",") 'Amount
                  'Two empty columns:
                  lsw_Text.WriteLine(",,,") 'New line

                  'Taxes (debited):
                  For ll_Ded = 1 To lo_Pa.TaxData.GetUpperBound(0)
                     With lo_Pa.TaxData(ll_Ded)
                        If .HasTaxData And .Amount <> 0 Then
                           'Print header info once per date:
                           lsw_Text.Write(ls_Format & ",") 'Transaction Date
                           lsw_Text.Write(("Form 1099 " & ls_Format) & ",") 'Reference/Description
                           lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                           lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                           'Posting info:
                           ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Pa, cEnum.ExFamily.PaTax, ll_Ded)
                           If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                              ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Pa, cEnum.ExFamily.PaTax, ll_Ded)
                           End If
                           lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                           lsw_Text.Write(clsCoTax.GetTitle(ll_Ded) & ",") 'Description
                           lsw_Text.Write(Format(-.Amount, "0.00") & ",") 'Amount
                           'Two empty columns:
                           lsw_Text.WriteLine(",,,") 'New line
                        End If
                     End With
                  Next

                  'Non-monetary compensation (debited):
                  For ll_Inc = 1 To lo_Pa.CmpData.GetUpperBound(0)
                     With lo_Pa.CmpData(ll_Inc)
                        If .HasCmpData And .Amount <> 0 Then
                           If .IsNonMonetary Then
                              'Print header info once per date:
                              lsw_Text.Write(ls_Format & ",") 'Transaction Date
                              lsw_Text.Write(("Form 1099 " & ls_Format) & ",") 'Reference/Description
                              lsw_Text.Write(",") 'Ignore Control Amount, but must be delimited nonetheless
                              lsw_Text.Write(ll_Fld & ",") 'Number of posting lines
                              'Posting info:
                              ls_AccountNumber = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Pa, cEnum.ExFamily.NonMonetary, ll_Inc)
                              If IsNothing(ls_AccountNumber) OrElse ls_AccountNumber.Length = 0 Then
                                 ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Pa, cEnum.ExFamily.NonMonetary, ll_Inc)
                              End If
                              lsw_Text.Write(ls_AccountNumber & ",") 'Account Number
                              lsw_Text.Write(clsCoCmp.GetTitle(ll_Inc) & ",") 'Description
                              lsw_Text.Write(Format(-.Amount, "0.00") & ",") 'Amount
                              'Two empty columns:
                              lsw_Text.WriteLine(",,,") 'New line
                           End If
                        End If
                     End With
                  Next

                  'Update the log info:
                  mu_Log.PaCount += 1
               Next
            End If
         End If


         lsw_Text.Close()

         'Get summary info and display it (this type of function, is not a level type of report, just a totals report):
         If mu_Log.PyCount = 0 And mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And mu_Log.PaCount = 0 Then
            'Show what was exported:
            mu_Log.Result = cEnumB.ExResult.Warning
            mu_Log.Reason = "There was nothing found to export."
         Else
            'Show what was exported:
            mu_Log.Result = cEnumB.ExResult.Success
            mu_Log.Reason = ""
         End If

         'Now list any missing accounts:
         If ao_Ex.MissingAccountAL.Count > 0 Then
            mu_Log.Result = cEnumB.ExResult.Problem
            mu_Log.Reason = "However, the account number for the following items was missing:"
         End If

      Catch lo_Err As System.IO.IOException
         ' An error part way through keeps the entries already written in the file. The counts in
         ' the log match those entries.
         mu_Log.Result = cEnumB.ExResult.Failure
         mu_Log.Reason = lo_Err.Message
      Catch lo_Err As System.Exception
         mu_Log.Result = cEnumB.ExResult.Failure
         mu_Log.Reason = lo_Err.Message
      Finally
         ' Runs after a failure too, so the report still lists the missing accounts found before
         ' the error.
         mu_Log.MissingAL = ao_Ex.MissingAccountAL
         If lsw_Text IsNot Nothing Then
            lsw_Text.Close()
         End If
         Cursor.Current = Cursors.Default
      End Try

   End Sub

   Public Shared Sub ShowReport()
      ' mu_Log is shared and is replaced by every DoExport, so the report shows only the latest
      ' run.
      go_RpController = New clsRpController(cEnumR.RpIdentifier.RpMC_Ex, "**", 0, Nothing)
      go_RpController.Generate(mu_Log)
      go_RpController.Display()
   End Sub
#End Region

End Class
