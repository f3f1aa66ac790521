' Writes an export for one date range into up to two tab-separated text files, as the export's
' settings choose. The first is a check register listing each pay, direct deposit and tax or
' deduction payment. The second is a general-ledger file of summed amounts per income, deduction,
' tax line and component, each paired with an account number from the export. DoExport fills the
' Shared structure mu_Log as it goes, counting lines per section, collecting items whose account
' is blank, and finally setting a result and reason. ShowReport hands that same structure to the
' report controller, so it shows the outcome of the latest DoExport call.
Imports RenbeTix.Support

''' <summary>
''' Holds no instance state; both members are Shared and communicate only through mu_Log.
''' </summary>
Public Class clsEx_Business
    ''' <summary>
    ''' Shared between calls, so values persist from one export to the next. DoExport resets the
    ''' section flags and counts at the start of each run but sets Result, Reason and MissingAL only
    ''' later, and ShowReport reads whatever the most recent run left.
    ''' </summary>
    Shared mu_Log As clsRpMC_ExLog.ExLogType
    ''' <summary>
    ''' Failures inside the Try block do not escape. The Catch blocks record ExResult.Error and the
    ''' exception message in mu_Log, so a caller learns the outcome only through mu_Log or
    ''' ShowReport.
    ''' </summary>
    Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)
        ' Set only when the check register is written. The GL section then stops adding to the
        ' counts, so with both files on, the counts reflect check-register lines alone.
        Dim lb_UsingCheck As Boolean = False
        Dim lo_Cn As New OleDb.OleDbCommand
        ' ExecuteScalar in the GL section needs this connection already open, while
        ' OleDbDataAdapter.Fill opens and closes a closed connection by itself.
        lo_Cn.Connection = go_Company.Connection

        ' Every counter and section flag is reset here because mu_Log is Shared and would
        ' otherwise carry the previous export's values into this log.
        mu_Log.ExportName = "Export to: " & ao_Ex.Title
        mu_Log.DateStart = ad_DateStart
        mu_Log.DateEnd = ad_DateEnd
        mu_Log.IdCkAct = 0

        mu_Log.IsPyActive = False
        mu_Log.PyCount = 0
        mu_Log.PySkipped = 0

        mu_Log.IsPmtTaxActive = False
        mu_Log.PmtTaxCount = 0
        mu_Log.PmtTaxSkipped = 0

        mu_Log.IsPmtDedActive = False
        mu_Log.PmtDedCount = 0
        mu_Log.PmtDedSkipped = 0

        mu_Log.IsPaActive = False
        mu_Log.PaCount = 0
        mu_Log.PaSkipped = 0

        ' Cleared before the Try so the list later copied into mu_Log.MissingAL holds only items
        ' from this run.
        ao_Ex.MissingAccountAL.Clear()

        Dim li_Ck As Integer
        Dim li_Line As Integer
        Dim lc_Amount As Decimal
        Dim lo_Pa As clsPa
        Dim lo_PaDD As clsPaDD
        Dim lo_Pmt As clsPmt
        Dim lo_Py As clsPy
        Dim lo_PyDD As clsPyDD
        Dim lo_Row As DataRow
        ' Starts as Nothing so the Finally block can tell whether a file was ever opened.
        Dim lo_Sr As IO.StreamWriter = Nothing
        Dim lo_Tb As DataTable
        Dim ls_CheckNum As String

        Try
            ' Each check-register line holds four tab-separated fields: the check number or
            ' "None", the date as MM/dd/yyyy, the payee name, and the amount with two decimals or
            ' "Void" when negative.
            If ao_Ex.GetSetting("Include Check Data", "1") Then
                lb_UsingCheck = True

                ' ls_CheckNum briefly holds the register's file path here and is then reused for
                ' each written field. StreamWriter creates the file, or overwrites one that
                ' already exists.
                ls_CheckNum = ao_Ex.GetSetting("Check File", "")
                lo_Sr = New IO.StreamWriter(ls_CheckNum)

                If ao_Ex.GetSetting("Include Payroll", "1") Then
                    mu_Log.IsPyActive = True
                    ' BETWEEN includes both ends, and each bound carries its time of day, so an
                    ' end value at midnight leaves out later records on that day. InvariantCulture
                    ' keeps the date text the same whatever the user's regional settings. Only
                    ' records with status OK are read.
                    lo_Cn.CommandText = "SELECT Id FROM aPy WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND Status = " & CInt(cEnum.PayStatus.OK)
                    Dim lo_Da As New OleDb.OleDbDataAdapter
                    lo_Da.SelectCommand = lo_Cn
                    lo_Tb = New DataTable
                    lo_Da.Fill(lo_Tb)

                    For Each lo_Row In lo_Tb.Rows
                        ' Each pay record can give one paper-check line plus one line per
                        ' direct-deposit entry.
                        lo_Py = New clsPy(lo_Row("Id"), False)

                        ' The check carries what is left of net pay after direct deposits. For
                        ' example, NetPay 1000.00 with DDAmount 600.00 gives a 400.00 check line.
                        ' NetPay 600.00 with the same deposits gives 0, so no check line is
                        ' written, only the deposit lines.
                        lc_Amount = lo_Py.NetPay - lo_Py.DDAmount
                        If lc_Amount <> 0 Then
                            ls_CheckNum = lo_Py.CheckNumber
                            ' A negative check number is written as "None" instead of the number.
                            If lo_Py.CheckNumber < 0 Then ls_CheckNum = "None"
                            lo_Sr.Write(ls_CheckNum & vbTab)
                            lo_Sr.Write(Format(lo_Py.PayDate, "MM/dd/yyyy") & vbTab)
                            lo_Sr.Write(clsEm.GetName(lo_Py.IdEm, cEnum.FormatName.Last_Comma_First) & vbTab)
                            ls_CheckNum = Format(lc_Amount, "0.00")
                            ' A negative remainder, such as NetPay 500.00 against DDAmount 600.00,
                            ' is written as "Void" rather than -100.00, yet it is still counted.
                            If lc_Amount < 0 Then ls_CheckNum = "Void"
                            lo_Sr.WriteLine(ls_CheckNum)
                            mu_Log.PyCount = mu_Log.PyCount + 1
                        End If

                        ' Deposit lines put the literal "Direct Deposit" where the check number
                        ' goes and count in PyCount like checks. One pay with two deposits and a
                        ' remaining check therefore adds 3.
                        For Each lo_PyDD In lo_Py.DDAL
                            lc_Amount = lo_PyDD.Amount
                            lo_Sr.Write("Direct Deposit" & vbTab)
                            lo_Sr.Write(Format(lo_Py.PayDate, "MM/dd/yyyy") & vbTab)
                            lo_Sr.Write(clsEm.GetName(lo_Py.IdEm, cEnum.FormatName.Last_Comma_First) & vbTab)
                            ls_CheckNum = Format(lc_Amount, "0.00")
                            If lc_Amount < 0 Then ls_CheckNum = "Void"
                            lo_Sr.WriteLine(ls_CheckNum)
                            mu_Log.PyCount = mu_Log.PyCount + 1
                        Next
                    Next
                End If

                If ao_Ex.GetSetting("Include Tax Deposits", "0") Then
                    mu_Log.IsPmtTaxActive = True
                    ' The same query serves tax deposits here and deduction payments below. The
                    ' loop keeps only payments whose TaxDed is Tax, so the deduction section reads
                    ' the same rows again and keeps the Ded ones.
                    lo_Cn.CommandText = "SELECT Id FROM aPmt WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND Status = " & CInt(cEnum.PmtStatus.OK)
                    Dim lo_Da As New OleDb.OleDbDataAdapter
                    lo_Da.SelectCommand = lo_Cn
                    lo_Tb = New DataTable
                    lo_Da.Fill(lo_Tb)

                    For Each lo_Row In lo_Tb.Rows
                        lo_Pmt = New clsPmt(lo_Row("Id"), True)

                        If lo_Pmt.TaxDed = cEnum.TaxDed.Tax Then
                            ' Same remainder rule as payroll: PaymentAmount 900.00 with DDAmount
                            ' 250.00 gives a 650.00 check line and a separate 250.00 deposit line.
                            ' The payee name comes from clsCoDpo.GetPayee for the payment's
                            ' IdCoDpo.
                            lc_Amount = lo_Pmt.PaymentAmount - lo_Pmt.DDAmount
                            If lc_Amount <> 0 Then
                                ls_CheckNum = lo_Pmt.CheckNumber
                                If lo_Pmt.CheckNumber < 0 Then ls_CheckNum = "None"
                                lo_Sr.Write(ls_CheckNum & vbTab)
                                lo_Sr.Write(Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & vbTab)
                                lo_Sr.Write(clsCoDpo.GetPayee(lo_Pmt.IdCoDpo) & vbTab)
                                ls_CheckNum = Format(lc_Amount, "0.00")
                                If lc_Amount < 0 Then ls_CheckNum = "Void"
                                lo_Sr.WriteLine(ls_CheckNum)
                                mu_Log.PmtTaxCount = mu_Log.PmtTaxCount + 1
                            End If

                            ' A payment has a single deposit total rather than a list, so at most
                            ' one deposit line is written, and only when that total is positive.
                            If lo_Pmt.DDAmount > 0 Then
                                lo_Sr.Write("Direct Deposit" & vbTab)
                                lo_Sr.Write(Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & vbTab)
                                lo_Sr.Write(clsCoDpo.GetPayee(lo_Pmt.IdCoDpo) & vbTab)
                                ls_CheckNum = Format(lo_Pmt.DDAmount, "0.00")
                                If lo_Pmt.DDAmount < 0 Then ls_CheckNum = "Void"
                                lo_Sr.WriteLine(ls_CheckNum)
                                mu_Log.PmtTaxCount = mu_Log.PmtTaxCount + 1
                            End If
                        End If
                    Next
                End If

                If ao_Ex.GetSetting("Include Deduction Payments", "0") Then
                    mu_Log.IsPmtDedActive = True
                    lo_Cn.CommandText = "SELECT Id FROM aPmt WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND Status = " & CInt(cEnum.PmtStatus.OK)
                    Dim lo_Da As New OleDb.OleDbDataAdapter
                    lo_Da.SelectCommand = lo_Cn
                    lo_Tb = New DataTable
                    lo_Da.Fill(lo_Tb)

                    For Each lo_Row In lo_Tb.Rows
                        lo_Pmt = New clsPmt(lo_Row("Id"), True)

                        ' Mirrors the tax-deposit block but keeps only payments whose TaxDed is
                        ' Ded and counts them in PmtDedCount.
                        If lo_Pmt.TaxDed = cEnum.TaxDed.Ded Then
                            lc_Amount = lo_Pmt.PaymentAmount - lo_Pmt.DDAmount
                            If lc_Amount <> 0 Then
                                ls_CheckNum = lo_Pmt.CheckNumber
                                If lo_Pmt.CheckNumber < 0 Then ls_CheckNum = "None"
                                lo_Sr.Write(ls_CheckNum & vbTab)
                                lo_Sr.Write(Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & vbTab)
                                lo_Sr.Write(clsCoDpo.GetPayee(lo_Pmt.IdCoDpo) & vbTab)
                                ls_CheckNum = Format(lc_Amount, "0.00")
                                If lc_Amount < 0 Then ls_CheckNum = "Void"
                                lo_Sr.WriteLine(ls_CheckNum)
                                mu_Log.PmtDedCount = mu_Log.PmtDedCount + 1
                            End If

                            If lo_Pmt.DDAmount > 0 Then
                                lo_Sr.Write("Direct Deposit" & vbTab)
                                lo_Sr.Write(Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & vbTab)
                                lo_Sr.Write(clsCoDpo.GetPayee(lo_Pmt.IdCoDpo) & vbTab)
                                ls_CheckNum = Format(lo_Pmt.DDAmount, "0.00")
                                If lo_Pmt.DDAmount < 0 Then ls_CheckNum = "Void"
                                lo_Sr.WriteLine(ls_CheckNum)
                                mu_Log.PmtDedCount = mu_Log.PmtDedCount + 1
                            End If
                        End If
                    Next
                End If

                If ao_Ex.GetSetting("Include Form 1099", "0") Then
                    mu_Log.IsPaActive = True
                    ' Form 1099 payments follow the payroll pattern but read aPa and name the
                    ' recipient through clsRc.GetName with IdRc.
                    lo_Cn.CommandText = "SELECT Id FROM aPa WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND Status = " & CInt(cEnum.PayStatus.OK)
                    Dim lo_Da As New OleDb.OleDbDataAdapter
                    lo_Da.SelectCommand = lo_Cn
                    lo_Tb = New DataTable
                    lo_Da.Fill(lo_Tb)

                    For Each lo_Row In lo_Tb.Rows
                        lo_Pa = New clsPa(lo_Row("Id"), False)

                        lc_Amount = lo_Pa.NetPay - lo_Pa.DDAmount
                        If lc_Amount <> 0 Then
                            ls_CheckNum = lo_Pa.CheckNumber
                            If lo_Pa.CheckNumber < 0 Then ls_CheckNum = "None"
                            lo_Sr.Write(ls_CheckNum & vbTab)
                            lo_Sr.Write(Format(lo_Pa.PayDate, "MM/dd/yyyy") & vbTab)
                            lo_Sr.Write(clsRc.GetName(lo_Pa.IdRc, cEnum.FormatName.Last_Comma_First) & vbTab)
                            ls_CheckNum = Format(lc_Amount, "0.00")
                            If lc_Amount < 0 Then ls_CheckNum = "Void"
                            lo_Sr.WriteLine(ls_CheckNum)
                            mu_Log.PaCount = mu_Log.PaCount + 1
                        End If

                        For Each lo_PaDD In lo_Pa.DDAL
                            lc_Amount = lo_PaDD.Amount
                            lo_Sr.Write("Direct Deposit" & vbTab)
                            lo_Sr.Write(Format(lo_Pa.PayDate, "MM/dd/yyyy") & vbTab)
                            lo_Sr.Write(clsRc.GetName(lo_Pa.IdRc, cEnum.FormatName.Last_Comma_First) & vbTab)
                            ls_CheckNum = Format(lc_Amount, "0.00")
                            If lc_Amount < 0 Then ls_CheckNum = "Void"
                            lo_Sr.WriteLine(ls_CheckNum)
                            mu_Log.PaCount = mu_Log.PaCount + 1
                        Next
                    Next
                End If

                ' Closing here flushes the check register before lo_Sr is reassigned to the GL
                ' file.
                lo_Sr.Close()
            End If

            ' Each GL line has four tab-separated fields: item title, account number, then an
            ' amount in either the third or the fourth column, with the other left empty. Items
            ' whose account is blank are still written with an empty account field and are also
            ' recorded in the missing-account list.
            If ao_Ex.GetSetting("Include GL Data", "1") Then
                Dim ls_Account As String
                Dim ls_GLData As String

                ls_GLData = ao_Ex.GetSetting("GL File", "")

                lo_Sr = New IO.StreamWriter(ls_GLData)

                If ao_Ex.GetSetting("Include Payroll", "1") Then
                    mu_Log.IsPyActive = True
                    ' This query only counts the matching pay records. The totals come from
                    ' clsRpTax.PyAddup, which is called only when that count is above zero.
                    lo_Cn.CommandText = "SELECT COUNT(Id) AS Total FROM aPy WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND Status = " & CInt(cEnum.PayStatus.OK)
                    If CInt(lo_Cn.ExecuteScalar()) > 0 Then
                        Dim lo_PyAddup As clsRpTax.PyAddupType
                        lo_PyAddup = clsRpTax.PyAddup(ad_DateStart, ad_DateEnd, False, False)

                        ' Index 0 of each totals array is skipped because the loops run from 1 to
                        ' GetUpperBound(0), so an array holding only element 0 yields no lines.
                        ' Each income with data and a nonzero sum writes its total in the third
                        ' column.
                        For li_Ck = 1 To lo_PyAddup.IncData.GetUpperBound(0)
                            If lo_PyAddup.IncData(li_Ck).HasIncData And lo_PyAddup.IncData(li_Ck).Amount <> 0 Then
                                ' li_Ck is both the item number passed to GetAccount and
                                ' AddToMissingAccounts and the key for GetTitle, so an array
                                ' position must match the number of the item it totals.
                                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Payroll, cEnum.ExFamily.Payroll_Income_Money, CInt(li_Ck))
                                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, cEnum.ExFamily.Payroll_Income_Money, CInt(li_Ck))
                                End If
                                lo_Sr.Write(clsCoInc.GetTitle(li_Ck) & vbTab)
                                lo_Sr.Write(ls_Account & vbTab)
                                lo_Sr.Write(Format(lo_PyAddup.IncData(li_Ck).Amount, "0.00") & vbTab)
                                lo_Sr.WriteLine("")
                            End If
                        Next

                        For li_Ck = 1 To lo_PyAddup.DedData.GetUpperBound(0)
                            If lo_PyAddup.DedData(li_Ck).HasDedData And lo_PyAddup.DedData(li_Ck).Amount <> 0 Then
                                ' Only deductions whose payer is Employer go in the third column
                                ' here. Every deduction with a nonzero total, whatever its payer,
                                ' appears again in the fourth column further down.
                                If lo_PyAddup.DedData(li_Ck).Payer = cEnum.DedPayer.Employer Then
                                    ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Payroll, cEnum.ExFamily.Payroll_Deductions_EmployerWithheld, CInt(li_Ck))
                                    If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, cEnum.ExFamily.Payroll_Deductions_EmployerWithheld, CInt(li_Ck))
                                    End If
                                    lo_Sr.Write(clsCoDed.GetTitle(li_Ck) & vbTab)
                                    lo_Sr.Write(ls_Account & vbTab)
                                    lo_Sr.Write(Format(lo_PyAddup.DedData(li_Ck).Amount, "0.00") & vbTab)
                                    lo_Sr.WriteLine("")
                                End If
                            End If
                        Next

                        ' Net pay is one summed line in the fourth column, using family
                        ' Payroll_OtherLiabilities with item 1. It is written even when TotalNet
                        ' is zero, provided at least one pay record was counted.
                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Payroll, cEnum.ExFamily.Payroll_OtherLiabilities, 1)
                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, cEnum.ExFamily.Payroll_OtherLiabilities, 1)
                        End If
                        lo_Sr.Write("Net Pay" & vbTab)
                        lo_Sr.Write(ls_Account & vbTab)
                        lo_Sr.Write("" & vbTab)
                        lo_Sr.WriteLine(Format(lo_PyAddup.TotalNet, "0.00"))

                        ' This loop reuses the same deduction totals and files each nonzero one
                        ' under the ProviderRemitted family. An employer-paid deduction of 30.00
                        ' therefore shows 30.00 in the third column above and again in the fourth
                        ' column here.
                        For li_Ck = 1 To lo_PyAddup.DedData.GetUpperBound(0)
                            If lo_PyAddup.DedData(li_Ck).HasDedData And lo_PyAddup.DedData(li_Ck).Amount <> 0 Then
                                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Payroll, cEnum.ExFamily.Payroll_Deductions_ProviderRemitted, CInt(li_Ck))
                                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, cEnum.ExFamily.Payroll_Deductions_ProviderRemitted, CInt(li_Ck))
                                End If
                                lo_Sr.Write(clsCoDed.GetTitle(li_Ck) & vbTab)
                                lo_Sr.Write(ls_Account & vbTab)
                                lo_Sr.Write("" & vbTab)
                                lo_Sr.WriteLine(Format(lo_PyAddup.DedData(li_Ck).Amount, "0.00"))
                            End If
                        Next

                        For li_Ck = 1 To lo_PyAddup.IncData.GetUpperBound(0)
                            If lo_PyAddup.IncData(li_Ck).HasIncData And lo_PyAddup.IncData(li_Ck).Amount <> 0 Then
                                ' Non-monetary income was already written in the third column by
                                ' the first income loop. Here it is written again in the fourth
                                ' column under the EmployerPaid family, so a 50.00 non-monetary
                                ' item appears once on each side.
                                If lo_PyAddup.IncData(li_Ck).IsNonMonetary Then
                                    ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Payroll, cEnum.ExFamily.Payroll_Expenses_EmployerPaid, CInt(li_Ck))
                                    If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, cEnum.ExFamily.Payroll_Expenses_EmployerPaid, CInt(li_Ck))
                                    End If
                                    lo_Sr.Write(clsCoInc.GetTitle(li_Ck) & vbTab)
                                    lo_Sr.Write(ls_Account & vbTab)
                                    lo_Sr.Write("" & vbTab)
                                    lo_Sr.WriteLine(Format(lo_PyAddup.IncData(li_Ck).Amount, "0.00"))
                                End If
                            End If
                        Next

                    End If

                    ' In a GL-only run the whole payroll section counts as one item. This line
                    ' sits outside the record-count test, so it adds 1 whenever the payroll
                    ' setting is on.
                    If Not lb_UsingCheck Then mu_Log.PyCount = mu_Log.PyCount + 1
                End If

                If ao_Ex.GetSetting("Include Tax Deposits", "0") Then
                    mu_Log.IsPmtTaxActive = True
                    Dim lo_PmtAddup As clsRpTax.PmtAddupType
                    ' PmtAddup returns totals per deposit setup, each with its own per-line
                    ' totals. Only tax-type entries that have data and a nonzero payment amount
                    ' produce lines.
                    lo_PmtAddup = clsRpTax.PmtAddup(ad_DateStart, ad_DateEnd)
                    Dim li_Pmt As Integer

                    For li_Pmt = 1 To lo_PmtAddup.CoDpoData.GetUpperBound(0)
                        If lo_PmtAddup.CoDpoData(li_Pmt).HasDpoData And lo_PmtAddup.CoDpoData(li_Pmt).PaymentAmount <> 0 Then
                            If lo_PmtAddup.CoDpoData(li_Pmt).TaxDed = cEnum.TaxDed.Tax Then
                                ' Each nonzero line amount goes in the third column. The deposit
                                ' total then goes in the fourth column under Taxes_Payments, keyed
                                ' by li_Pmt. Finally, lines flagged IsRefund are written once more
                                ' in the fourth column, so a refund line appears on both sides.
                                For li_Line = 1 To lo_PmtAddup.CoDpoData(li_Pmt).LineData.GetUpperBound(0)
                                    If lo_PmtAddup.CoDpoData(li_Pmt).LineData(li_Line).Amount <> 0 Then
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Taxes, cEnum.ExFamily.Taxes_PeriodLines, CInt(li_Line))
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Taxes, cEnum.ExFamily.Taxes_PeriodLines, CInt(li_Line))
                                        End If
                                        lo_Sr.Write(clsCoDpoLine.GetTitle(CInt(li_Line)) & vbTab)
                                        lo_Sr.Write(ls_Account & vbTab)
                                        lo_Sr.Write(Format(lo_PmtAddup.CoDpoData(li_Pmt).LineData(li_Line).Amount, "0.00") & vbTab)
                                        lo_Sr.WriteLine("")
                                    End If
                                Next
                                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Taxes, cEnum.ExFamily.Taxes_Payments, li_Pmt)
                                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Taxes, cEnum.ExFamily.Taxes_Payments, li_Pmt)
                                End If
                                lo_Sr.Write("Deposit Amount" & vbTab)
                                lo_Sr.Write(ls_Account & vbTab)
                                lo_Sr.Write("" & vbTab)
                                lo_Sr.WriteLine(Format(lo_PmtAddup.CoDpoData(li_Pmt).PaymentAmount, "0.00"))

                                For li_Line = 1 To lo_PmtAddup.CoDpoData(li_Pmt).LineData.GetUpperBound(0)
                                    If lo_PmtAddup.CoDpoData(li_Pmt).LineData(li_Line).Amount <> 0 Then
                                        If lo_PmtAddup.CoDpoData(li_Pmt).LineData(li_Line).IsRefund Then
                                            ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Taxes, cEnum.ExFamily.Taxes_PeriodLinesRefunds, CInt(li_Line))
                                            If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                                ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Taxes, cEnum.ExFamily.Taxes_PeriodLinesRefunds, CInt(li_Line))
                                            End If
                                            lo_Sr.Write(clsCoDpoLine.GetTitle(CInt(li_Line)) & vbTab)
                                            lo_Sr.Write(ls_Account & vbTab)
                                            lo_Sr.Write("" & vbTab)
                                            lo_Sr.WriteLine(Format(lo_PmtAddup.CoDpoData(li_Pmt).LineData(li_Line).Amount, "0.00"))
                                        End If
                                    End If
                                Next

                                ' In a GL-only run each deposit setup written adds one, unlike
                                ' payroll, which adds one for the whole section.
                                If Not lb_UsingCheck Then mu_Log.PmtTaxCount = mu_Log.PmtTaxCount + 1
                            End If
                        End If
                    Next

                End If


                If ao_Ex.GetSetting("Include Deduction Payments", "0") Then
                    mu_Log.IsPmtDedActive = True
                    Dim lo_PmtAddup As clsRpTax.PmtAddupType
                    ' Totals are computed again for the same range. This section keeps the
                    ' deduction-type entries and labels their total "Payment Amount" instead of
                    ' "Deposit Amount".
                    lo_PmtAddup = clsRpTax.PmtAddup(ad_DateStart, ad_DateEnd)
                    Dim li_Pmt As Integer

                    For li_Pmt = 1 To lo_PmtAddup.CoDpoData.GetUpperBound(0)
                        If lo_PmtAddup.CoDpoData(li_Pmt).HasDpoData And lo_PmtAddup.CoDpoData(li_Pmt).PaymentAmount <> 0 Then
                            If lo_PmtAddup.CoDpoData(li_Pmt).TaxDed = cEnum.TaxDed.Ded Then
                                For li_Line = 1 To lo_PmtAddup.CoDpoData(li_Pmt).LineData.GetUpperBound(0)
                                    If lo_PmtAddup.CoDpoData(li_Pmt).LineData(li_Line).Amount <> 0 Then
                                        ' Deduction payments use the Deductions category with the
                                        ' same families as tax lines (Taxes_PeriodLines,
                                        ' Taxes_Payments, Taxes_PeriodLinesRefunds), so their
                                        ' accounts differ from the tax ones only by category.
                                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Deductions, cEnum.ExFamily.Taxes_PeriodLines, CInt(li_Line))
                                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deductions, cEnum.ExFamily.Taxes_PeriodLines, CInt(li_Line))
                                        End If
                                        lo_Sr.Write(clsCoDpoLine.GetTitle(CInt(li_Line)) & vbTab)
                                        lo_Sr.Write(ls_Account & vbTab)
                                        lo_Sr.Write(Format(lo_PmtAddup.CoDpoData(li_Pmt).LineData(li_Line).Amount, "0.00") & vbTab)
                                        lo_Sr.WriteLine("")
                                    End If
                                Next
                                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Deductions, cEnum.ExFamily.Taxes_Payments, li_Pmt)
                                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deductions, cEnum.ExFamily.Taxes_Payments, li_Pmt)
                                End If
                                lo_Sr.Write("Payment Amount" & vbTab)
                                lo_Sr.Write(ls_Account & vbTab)
                                lo_Sr.Write("" & vbTab)
                                lo_Sr.WriteLine(Format(lo_PmtAddup.CoDpoData(li_Pmt).PaymentAmount, "0.00"))
                                For li_Line = 1 To lo_PmtAddup.CoDpoData(li_Pmt).LineData.GetUpperBound(0)
                                    If lo_PmtAddup.CoDpoData(li_Pmt).LineData(li_Line).Amount <> 0 Then
                                        If lo_PmtAddup.CoDpoData(li_Pmt).LineData(li_Line).IsRefund Then
                                            ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Deductions, cEnum.ExFamily.Taxes_PeriodLinesRefunds, CInt(li_Line))
                                            If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                                ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Deductions, cEnum.ExFamily.Taxes_PeriodLinesRefunds, CInt(li_Line))
                                            End If
                                            lo_Sr.Write(clsCoDpoLine.GetTitle(CInt(li_Line)) & vbTab)
                                            lo_Sr.Write(ls_Account & vbTab)
                                            lo_Sr.Write("" & vbTab)
                                            lo_Sr.WriteLine(Format(lo_PmtAddup.CoDpoData(li_Pmt).LineData(li_Line).Amount, "0.00"))
                                        End If
                                    End If
                                Next
                                If Not lb_UsingCheck Then mu_Log.PmtDedCount = mu_Log.PmtDedCount + 1
                            End If
                        End If
                    Next

                End If


                If ao_Ex.GetSetting("Include Form 1099", "0") Then
                    mu_Log.IsPaActive = True
                    ' For 1099 records the GL lines are: each nonzero component total in the third
                    ' column, then net pay, each nonzero tax and each non-monetary component in
                    ' the fourth column.
                    lo_Cn.CommandText = "SELECT COUNT(Id) AS Total FROM aPa WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND Status = " & CInt(cEnum.PayStatus.OK)
                    If CInt(lo_Cn.ExecuteScalar()) > 0 Then
                        Dim lo_Pa1099Addup As clsRpTax.PaAddupType
                        lo_Pa1099Addup = clsRpTax.PaAddup(ad_DateStart, ad_DateEnd, False)

                        For li_Ck = 1 To lo_Pa1099Addup.CmpData.GetUpperBound(0)
                            If lo_Pa1099Addup.CmpData(li_Ck).HasCmpData And lo_Pa1099Addup.CmpData(li_Ck).Amount <> 0 Then
                                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Form1099, cEnum.ExFamily.Form1099_Legacy_Components_NonQualified, CInt(li_Ck))
                                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Form1099, cEnum.ExFamily.Form1099_Legacy_Components_NonQualified, CInt(li_Ck))
                                End If
                                lo_Sr.Write(clsCoCmp.GetTitle(CInt(li_Ck)) & vbTab)
                                lo_Sr.Write(ls_Account & vbTab)
                                lo_Sr.Write(Format(lo_Pa1099Addup.CmpData(li_Ck).Amount, "0.00") & vbTab)
                                lo_Sr.WriteLine("")
                            End If
                        Next

                        ' The family and item match the payroll net-pay line, but the account is
                        ' looked up under the Form1099 category instead of Payroll.
                        ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Form1099, cEnum.ExFamily.Payroll_OtherLiabilities, 1)
                        If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                            ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Form1099, cEnum.ExFamily.Payroll_OtherLiabilities, 1)
                        End If
                        lo_Sr.Write("Net Pay" & vbTab)
                        lo_Sr.Write(ls_Account & vbTab)
                        lo_Sr.Write("" & vbTab)
                        lo_Sr.WriteLine(Format(lo_Pa1099Addup.TotalNet, "0.00"))

                        For li_Ck = 1 To lo_Pa1099Addup.TaxData.GetUpperBound(0)
                            If lo_Pa1099Addup.TaxData(li_Ck).HasTaxData And lo_Pa1099Addup.TaxData(li_Ck).Amount <> 0 Then
                                ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Form1099, cEnum.ExFamily.Form1099_Legacy_Taxes_ProviderRemitted, CInt(li_Ck))
                                If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                    ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Form1099, cEnum.ExFamily.Form1099_Legacy_Taxes_ProviderRemitted, CInt(li_Ck))
                                End If
                                lo_Sr.Write(clsCoTax.GetTitle(CInt(li_Ck)) & vbTab)
                                lo_Sr.Write(ls_Account & vbTab)
                                lo_Sr.Write("" & vbTab)
                                lo_Sr.WriteLine(Format(lo_Pa1099Addup.TaxData(li_Ck).Amount, "0.00"))
                            End If
                        Next

                        For li_Ck = 1 To lo_Pa1099Addup.CmpData.GetUpperBound(0)
                            If lo_Pa1099Addup.CmpData(li_Ck).HasCmpData And lo_Pa1099Addup.CmpData(li_Ck).Amount <> 0 Then
                                If lo_Pa1099Addup.CmpData(li_Ck).IsNonMonetary Then
                                    ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.Form1099, cEnum.ExFamily.Payroll_Expenses_EmployerPaid, CInt(li_Ck))
                                    If IsNothing(ls_Account) OrElse ls_Account.Length = 0 Then
                                        ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Form1099, cEnum.ExFamily.Payroll_Expenses_EmployerPaid, CInt(li_Ck))
                                    End If
                                    lo_Sr.Write(clsCoCmp.GetTitle(CInt(li_Ck)) & vbTab)
                                    lo_Sr.Write(ls_Account & vbTab)
                                    lo_Sr.Write("" & vbTab)
                                    lo_Sr.WriteLine(Format(lo_Pa1099Addup.CmpData(li_Ck).Amount, "0.00"))
                                End If
                            End If
                        Next

                        ' Adds one for the whole 1099 section in a GL-only run, and only when
                        ' records were found, since this line sits inside the count test.
                        If Not lb_UsingCheck Then mu_Log.PaCount = mu_Log.PaCount + 1
                    End If
                End If

                lo_Sr.Close()
            End If

            ' NoData requires all four counts to be zero. With both files on, counts come only
            ' from check-register lines, so GL lines alone never count toward this test.
            If mu_Log.PyCount = 0 And mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And mu_Log.PaCount = 0 Then
                mu_Log.Result = cEnumB.ExResult.NoData
                mu_Log.Reason = "There was nothing found to export."
            Else
                mu_Log.Result = cEnumB.ExResult.Complete
                mu_Log.Reason = ""
            End If

            ' A missing account overrides the result set just above, whether that was Complete or
            ' NoData. The reason ends with a colon, and the items themselves travel separately in
            ' MissingAL.
            If ao_Ex.MissingAccountAL.Count > 0 Then
                mu_Log.Result = cEnumB.ExResult.NoAccount
                mu_Log.Reason = "However, the account number for the following items was missing:"
            End If

        Catch IOEx As System.IO.IOException
            ' A file error, such as a path that cannot be opened, ends the export with Error and
            ' the exception's message. Lines already written stay in the file when the Finally
            ' block closes it.
            mu_Log.Result = cEnumB.ExResult.Error
            mu_Log.Reason = IOEx.Message
        Catch ex As Exception
            mu_Log.Result = cEnumB.ExResult.Error
            mu_Log.Reason = ex.Message
        Finally
            ' Runs on success and failure alike, so the log always receives this run's
            ' missing-account list. Closing lo_Sr again after a normal Close has no effect; after
            ' an exception it flushes and releases the file still open.
            mu_Log.MissingAL = ao_Ex.MissingAccountAL
            If lo_Sr IsNot Nothing Then lo_Sr.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads mu_Log as the most recent DoExport left it; calling this before any export passes
    ''' whatever mu_Log holds at that point. The new controller replaces any earlier one stored in
    ''' go_RpController.
    ''' </summary>
    Public Shared Sub ShowReport()
        go_RpController = New clsRpController(cEnumR.RpIdentifier.Ex_Log, "**", 0, Nothing)
        go_RpController.Generate(mu_Log)
        go_RpController.Display()
    End Sub
End Class
