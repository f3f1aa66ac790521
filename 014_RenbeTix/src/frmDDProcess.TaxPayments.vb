' Writes the tax-deposit part of a NACHA direct deposit file, one ACH batch per distinct payment
' date. Each batch holds a header (type 5), a credit entry (type 6) for each tax payment with an
' optional addenda (type 7), offsetting debit entries for each funding account used, and a batch
' control record (type 8). Payment rows are loaded into a DataTable, so the same command can mark
' each written payment as processed while the loop runs. The form-level batch, entry and line
' counters, entry hash, debit and credit totals, and log lines are only added to here and never
' reset, so their values carry across everything else written to the same stream.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Common

Partial Public Class frmDDProcess
	Inherits System.Windows.Forms.Form
	
	'The following variables are needed to create the Nacha log
	
	Private Sub Process_PmtTax(ByVal ao_Cmd As OleDbCommand, ByVal ao_Stream As IO.StreamWriter)
		Dim lo_DA As OleDbDataAdapter
		Dim lo_DR As OleDbDataReader
		Dim lo_Table As DataTable
		Dim lo_Row As DataRow
		Dim lb_Addenda As Boolean
		Dim ls_Record As Text.StringBuilder
		Dim ls_TaxAddenda As String
		Dim ls_Sql As String = ""
		Dim ls_Text As String
		' Despite its name, this holds the batch entry hash: the sum of the first eight routing
		' digits of every entry in the batch.
		Dim lc_DamtEntry As Decimal
		' Per-batch debit and credit totals, which go into the batch control record.
		Dim lc_DamtBatch As Decimal
		Dim lc_CamtBatch As Decimal
		Dim lc_Amount As Decimal
		Dim ldt_Pay() As Date
		Dim le_TransCode As cEnum.DDTransactionCode
		Dim li_PayIndex As Integer
		Dim li_Index As Integer
		Dim li_PmtCount As Integer
		Dim li_RecordCount As Integer
		Dim li_SkippedCount As Integer
		' A count of zero-amount skips, not an amount.
		Dim li_SkipAmount As Integer
		Dim li_PermissionCount As Integer

		' When the deposit box is unchecked, ls_Sql stays empty, no dates are read and the method
		' writes nothing.
		If chkIncludeDeposit.Checked = True Then
			
			ls_Sql &= "SELECT DISTINCT DateOfPayment AS PayDate " & _
		"FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
		"WHERE DateOfPayment BETWEEN " & DTCHAR & CDate(md_Beginning) & DTCHAR & " AND " & DTCHAR & CDate(md_Ending) & DTCHAR & " " & _
		"AND aPmt.Status = " & CStr(cEnum.PaymentStatus.ChkActPmt) & " " & _
		"AND TaxDed = " & CStr(cEnum.YesNo.Yes) & " " & _
		"AND aPmt.DDIsActive <> 0 "
			' The payment query below does not filter on DDIsProcessed, so processed items still
			' reach the loop, where they are counted as skipped.
			If chkExcludeProcessed.Checked = True Then
				ls_Sql &= "AND DDIsProcessed = 0 "
            End If
        End If
		' -1 marks "no dates found". ldt_Pay stays Nothing until the first row, so the guard below
		' avoids calling GetUpperBound on it.
		li_PayIndex = -1
		If ls_Sql.Trim <> "" Then
			ao_Cmd.CommandText = ls_Sql
			lo_DR = ao_Cmd.ExecuteReader
			While lo_DR.Read
				li_PayIndex = li_PayIndex + 1
				' The array grows by one element per distinct date, giving one batch per date.
				ReDim Preserve ldt_Pay(li_PayIndex)
				ldt_Pay(li_PayIndex) = lo_DR.Item("PayDate")
			End While
			lo_DR.Close()
		End If
		If li_PayIndex > -1 Then
			' li_PayIndex is reused as the loop variable over the collected dates.
			For li_PayIndex = 0 To ldt_Pay.GetUpperBound(0)
				mi_LogIndex = mi_LogIndex + 1
				ReDim Preserve ms_Log(mi_LogIndex)
				ms_Log(mi_LogIndex) = "     Tax deposit data: " & Format(ldt_Pay(li_PayIndex), go_Company.DateFormat)
				'Begin batch
				mi_BatchCount = mi_BatchCount + 1
				' Batch accumulators restart for each date. The form-level totals keep
				' accumulating.
				li_PmtCount = 0
				lc_DamtEntry = 0
				lc_DamtBatch = 0
				lc_CamtBatch = 0
				'Batch header
				ls_Record = New Text.StringBuilder(New String(" "c, 94))
				' Fields are inserted left to right at their offsets. Each insert pushes the spare
				' spaces right, and Length = 94 later cuts them off. A value shorter than its
				' width leaves spaces before the next offset, while a longer one shifts every
				' later field.
				ls_Record.Insert(0, "5")
				' Service class 200 (mixed debits and credits) is used when offsetting debits will
				' be written. Otherwise 220 (credits only) is used.
				If me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.BalanceFile Or me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.AssignedGL Then
					ls_Text = "200"
				Else
					ls_Text = "220"
				End If
				ls_Record.Insert(1, ls_Text)
				ls_Record.Insert(4, go_Company.Name.ToUpper.PadRight(16).Substring(0, 16))
				If mb_Intercept = True Then
					' Company discretionary data, 20 characters wide. It stays blank unless
					' impound is set.
					ls_Record.Insert(20, "TAXIMPOUND" & New String(" "c, 10))
				End If
				' The company identification's first character shows its kind: 1 for EIN, 3 for
				' DUNS, 9 for an assigned id. The batch control record repeats the same choice.
				Select Case CByte(go_Company.GetSetting("Direct Deposit", "Company Id Option", CStr(cEnum.CompanyIdOption.EIN)))
					Case cEnum.CompanyIdOption.EIN
						ls_Text = "1" & go_Company.GetSetting("Federal", "EIN", "")
					Case cEnum.CompanyIdOption.DUNS
						ls_Text = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
					Case cEnum.CompanyIdOption.Assigned
						ls_Text = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
				End Select
				ls_Text = cGen.FilterString(ls_Text, "- ,.")
				ls_Record.Insert(40, ls_Text)
                ' Impound batches are always CCD. Otherwise the tax entry class setting picks CCD,
                ' with PPD as the default.
                If mb_Intercept = True _
                Or go_Company.GetSetting("Direct Deposit", "Entry Class Tax", "PPD") = "CCD" Then
                    ls_Record.Insert(50, "CCD")
                Else
                    ls_Record.Insert(50, "PPD")
                End If
                If mb_Intercept = True Then
                    ls_Text = "TAXIMPOUND"
                Else
                    ls_Text = UCase(go_Company.GetSetting("Direct Deposit", "Description Tax", "DEPOSIT   "))
                End If
                ls_Record.Insert(53, ls_Text)
				' The same yyMMdd date fills both the descriptive date at 63 and the effective
				' entry date at 69. Settlement date at 75 is left blank.
				ls_Text = Format(ldt_Pay(li_PayIndex), "yyMMdd")
				ls_Record.Insert(63, ls_Text)
				ls_Record.Insert(69, ls_Text)
				ls_Record.Insert(75, "   ")
				ls_Record.Insert(78, "1")
				ls_Record.Insert(79, ms_OriginatingACH)
				ls_Text = mi_BatchCount.ToString.PadLeft(7, "0"c)
				' The batch number is zero-padded to 7 digits, so batch 3 becomes 0000003.
				ls_Record.Insert(87, mi_BatchCount.ToString.PadLeft(7, "0"c))
				mi_LineCount = mi_LineCount + 1
                ls_Record.Length = 94
                ao_Stream.WriteLine(ls_Record)

				'Loop through payments process detail records
				li_RecordCount = 0
				li_PermissionCount = 0
				li_SkippedCount = 0
				li_SkipAmount = 0
				' Funding accounts are cleared for each batch, so offsets reflect only this date's
				' payments.
				For li_Index = 0 To mu_CkActArray.GetUpperBound(0)
					mu_CkActArray(li_Index).InUse = False
					mu_CkActArray(li_Index).Amount = 0
				Next
				'Payment loop
                ao_Cmd.CommandText = "SELECT  aCoDpo.Payee, aCoDpo.DDIdNumber, aCoDpo.DDUseAddenda, aCoDpo.DDRelatedInfo, " & _
                "aPmt.Id as IdPmt, aPmt.IdCkAct, aPmt.DDBankACH, aPmt.DDAccount, aPmt.DDAmount, aPmt.DDTransactionCode, " & _
                "aPmt.DDIsProcessed " & _
                "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                "WHERE aPmt.Status = " & CStr(cEnum.PaymentStatus.ChkActPmt) & " " & _
                "AND aCoDpo.TaxDed = " & CStr(cEnum.YesNo.Yes) & " " & _
                "AND aPmt.DDIsActive <> 0 " & _
                "AND aPmt.DateOfPayment = " & DTCHAR & CDate(ldt_Pay(li_PayIndex)) & DTCHAR & " ORDER BY aPmt.IdCkAct, aCoDpo.ListPosition"
                ' Fill reads every row before the loop, freeing ao_Cmd for the UPDATE inside it.
                ' An open DataReader on the same command would block that.
                lo_DA = New OleDbDataAdapter()
                lo_DA.SelectCommand = ao_Cmd
                lo_Table = New DataTable
                lo_DA.Fill(lo_Table)
				For Each lo_Row In lo_Table.Rows
					ls_TaxAddenda = CStr(lo_Row("DDRelatedInfo")).Trim.ToUpper
					' An addenda is written only if the payee uses addenda and its related info is
					' not blank after trimming.
					If CBool(lo_Row("DDUseAddenda")) = True And ls_TaxAddenda.Length > 0 Then
						lb_Addenda = True
					Else
						lb_Addenda = False
					End If
                    le_TransCode = lo_Row("DDTransactionCode")
					' Skip rules apply in order: already processed (when excluded), then a zero
					' amount on a live entry, then missing permission. A zero-amount
					' prenotification still gets through. Each skip turns off the addenda, so no
					' orphan type 7 record is written.
					If CBool(lo_Row("DDIsProcessed")) = True And chkExcludeProcessed.Checked = True Then
						li_SkippedCount = li_SkippedCount + 1
						lb_Addenda = False
					ElseIf CDec(lo_Row("DDAmount")) = 0 _
					And (le_TransCode = cEnum.DDTransactionCode.Check Or le_TransCode = cEnum.DDTransactionCode.Savings Or le_TransCode = cEnum.DDTransactionCode.GL) Then
						li_SkipAmount = li_SkipAmount + 1
						lb_Addenda = False
					ElseIf Not mo_Permissions.Checked(cEnumB.UserPermission.FundsTransfer) And Not mo_Permissions.Checked(cEnumB.UserPermission.PayBillsWizard) Then
                        li_PermissionCount += 1
                        lb_Addenda = False
                    Else
						'Detail record
						ls_Record = New Text.StringBuilder(New String(" "c, 94))
						ls_Record.Insert(0, "6")
                        ' Credit codes: 22/32/42 are live and 23/33/43 are prenotifications, for
                        ' checking, savings and GL.
                        Select Case le_TransCode
                            Case cEnum.DDTransactionCode.Check
                                ls_Text = "22"
                            Case cEnum.DDTransactionCode.CheckPrenotification
                                ls_Text = "23"
                            Case cEnum.DDTransactionCode.Savings
                                ls_Text = "32"
                            Case cEnum.DDTransactionCode.SavingsPrenotification
                                ls_Text = "33"
                            Case cEnum.DDTransactionCode.GL
                                ls_Text = "42"
                            Case cEnum.DDTransactionCode.GLPrenotification
                                ls_Text = "43"
                        End Select
                        ls_Record.Insert(1, ls_Text)

                        ls_Record.Insert(3, CStr(lo_Row("DDBankACH")))
                        ' DDBankACH must have at least 8 digit characters. For example, routing
                        ' 123456789 adds 12345678 to both the file and batch hash.
                        ls_Text = CStr(lo_Row("DDBankACH")).Substring(0, 8)
                        mc_EntryHash = mc_EntryHash + CInt(ls_Text)
                        lc_DamtEntry = lc_DamtEntry + CInt(ls_Text)
                        ls_Record.Insert(12, cGen.FilterString(lo_Row("DDAccount"), " A"))
						lc_Amount = lo_Row("DDAmount")
						mc_TotalCredit = mc_TotalCredit + lc_Amount
						lc_CamtBatch = lc_CamtBatch + lc_Amount
						' Amounts become 10 cents digits with no decimal point. For example,
						' 123.45 gives "12345" and then "0000012345".
						ls_Text = Format(lc_Amount, "0.00")
						ls_Text = cGen.FilterString(ls_Text, ".")
						ls_Text = ls_Text.PadLeft(10, "0"c)
						ls_Record.Insert(29, ls_Text)
						ls_Record.Insert(39, cGen.FilterString(lo_Row("DDIdNumber"), "-"))
						ls_Text = CStr(lo_Row("Payee"))
						' The payee name is upper-cased and padded or cut to exactly 22
						' characters.
						ls_Record.Insert(54, ls_Text.ToUpper.PadRight(22).Substring(0, 22))
                        ls_Record.Insert(76, "  ")
                        If lb_Addenda = True Then
                            ls_Record.Insert(78, "1")
                        Else
                            ls_Record.Insert(78, "0")
                        End If
                        mi_EntryCount = mi_EntryCount + 1
						li_PmtCount = li_PmtCount + 1
						' The trace number is the originating routing id followed by the file-wide
						' entry sequence. Addenda records point back to it.
						ls_Text = ms_OriginatingACH & mi_EntryCount.ToString.PadLeft(7, "0"c)
						ls_Record.Insert(79, ls_Text)
						mi_LineCount = mi_LineCount + 1
                        ls_Record.Length = 94
                        ao_Stream.WriteLine(ls_Record)

                        li_RecordCount = li_RecordCount + 1
                        ' Each payment is marked processed as soon as its entry is written. This
                        ' is not held back until the file finishes.
                        ao_Cmd.CommandText = "UPDATE aPmt SET DDIsProcessed = 1 WHERE Id = " & CInt(lo_Row("IdPmt"))
                        ao_Cmd.ExecuteNonQuery()
                        ' The credited amount is added to the funding account with the same Id.
                        ' This gives the total for the offsetting debit written after the loop.
                        For li_Index = 0 To mu_CkActArray.GetUpperBound(0)
                            If mu_CkActArray(li_Index).Id = CInt(lo_Row("IdCkAct")) Then
                                mu_CkActArray(li_Index).InUse = True
                                mu_CkActArray(li_Index).Amount = mu_CkActArray(li_Index).Amount + CDec(lo_Row("DDAmount"))
                            End If
                        Next
                    End If
                    ' Both a written entry and the addenda flag are needed to reach here, because
                    ' every skip branch cleared the flag.
                    If lb_Addenda = True Then
                        'Addenda detail record
                        ls_Record = New Text.StringBuilder(New String(" "c, 94))
                        ls_Record.Insert(0, "7")
                        ls_Record.Insert(1, "05")
                        ' Tax related info occupies 80 characters (3–82). The addenda sequence
                        ' 0001 follows, then the parent entry's 7-digit sequence.
                        ls_Record.Insert(3, ls_TaxAddenda)
                        ls_Record.Insert(83, "0001")
                        ls_Text = mi_EntryCount.ToString.PadLeft(7, "0"c)
                        ls_Record.Insert(87, ls_Text)
                        li_PmtCount = li_PmtCount + 1
                        mi_LineCount = mi_LineCount + 1
                        ls_Record.Length = 94
                        ao_Stream.WriteLine(ls_Record)
                    End If
				Next

				'Detail record(s) for funds transfer
				For li_Index = 0 To mu_CkActArray.GetUpperBound(0)
					' One offsetting debit is written for each funding account used, and only when
					' the balance option calls for offsets. Otherwise the batch holds credits
					' only.
					If mu_CkActArray(li_Index).InUse = True Then
						If me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.BalanceFile Or me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.AssignedGL Then
							ls_Record = New Text.StringBuilder(New String(" "c, 94))
							ls_Record.Insert(0, "6")
                            ' Debit codes: 27/37/47 are live and 28/38/48 are prenotifications.
                            Select Case mu_CkActArray(li_Index).TransactionCode
                                Case cEnum.DDTransactionCode.CheckDebit
                                    ls_Text = "27"
                                Case cEnum.DDTransactionCode.CheckDebitPrenotification
                                    ls_Text = "28"
                                Case cEnum.DDTransactionCode.SavingsDebit
                                    ls_Text = "37"
                                Case cEnum.DDTransactionCode.SavingsDebitPrenotification
                                    ls_Text = "38"
                                Case cEnum.DDTransactionCode.GLDebit
                                    ls_Text = "47"
                                Case cEnum.DDTransactionCode.GLDebitPrenotification
                                    ls_Text = "48"
                            End Select
                            ls_Record.Insert(1, ls_Text)
                            ls_Record.Insert(3, mu_CkActArray(li_Index).BankACH)
							ls_Text = mu_CkActArray(li_Index).BankACH.Substring(0, 8)
							mc_EntryHash = mc_EntryHash + CInt(ls_Text)
							lc_DamtEntry = lc_DamtEntry + CInt(ls_Text)
							ls_Record.Insert(12, cGen.FilterString(mu_CkActArray(li_Index).Account, " A"))
							' Only live debit codes carry the summed amount. Prenotifications
							' carry zero, and AssignedGL forces zero in every case. For example,
							' payments of 100.00 and 50.25 from one account give 0000015025, or
							' 0000000000 under AssignedGL.
							If mu_CkActArray(li_Index).TransactionCode = cEnum.DDTransactionCode.CheckDebit Or mu_CkActArray(li_Index).TransactionCode = cEnum.DDTransactionCode.SavingsDebit Or mu_CkActArray(li_Index).TransactionCode = cEnum.DDTransactionCode.GLDebit Then
								lc_Amount = mu_CkActArray(li_Index).Amount
							Else
								lc_Amount = 0
							End If
							If me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.AssignedGL Then
								lc_Amount = 0
							End If
							mc_TotalDebit = mc_TotalDebit + lc_Amount
							lc_DamtBatch = lc_DamtBatch + lc_Amount
							ls_Text = Format(lc_Amount, "0.00")
							ls_Text = cGen.FilterString(ls_Text, ".")
							ls_Text = ls_Text.PadLeft(10, "0"c)
							ls_Record.Insert(29, ls_Text)
							' The offset's individual id is the company EIN, not the payee id.
							ls_Text = go_Company.GetSetting("Federal", "EIN", "")
							ls_Record.Insert(39, cGen.FilterString(ls_Text, "-"))
							ls_Record.Insert(54, go_Company.Name.ToUpper.PadRight(22).Substring(0, 22))
                            ls_Record.Insert(76, "  ")
                            ls_Record.Insert(78, "0")
                            mi_EntryCount = mi_EntryCount + 1
							li_PmtCount = li_PmtCount + 1
							ls_Text = ms_OriginatingACH & mi_EntryCount.ToString.PadLeft(7, "0"c)
							ls_Record.Insert(79, ls_Text)
							mi_LineCount = mi_LineCount + 1
                            ls_Record.Length = 94
                            ao_Stream.WriteLine(ls_Record)
							
						End If
					End If
				Next 
				
				'Batch control record
				ls_Record = New Text.StringBuilder(New String(" "c, 94))
				ls_Record.Insert(0, "8")
				If me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.BalanceFile Or me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.AssignedGL Then
					ls_Text = "200"
				Else
					ls_Text = "220"
				End If
				ls_Record.Insert(1, ls_Text)
				' This counts payee, offset and addenda lines.
				ls_Record.Insert(4, li_PmtCount.ToString.PadLeft(6, "0"c))
				ls_Text = lc_DamtEntry.ToString.PadLeft(10, "0"c)
				' Only the rightmost 10 digits of the hash are kept. For example, 23456789012
				' becomes 3456789012, and smaller sums are zero-padded.
				ls_Text = ls_Text.Substring(ls_Text.Length - 10)
				ls_Record.Insert(10, ls_Text)
				' Batch debit and credit totals use the same cents formatting as entries, but are
				' 12 digits wide.
				ls_Text = Format(lc_DamtBatch, "0.00")
				ls_Text = cGen.FilterString(ls_Text, ".")
				ls_Text = ls_Text.PadLeft(12, "0"c)
				ls_Record.Insert(20, ls_Text)
				ls_Text = Format(lc_CamtBatch, "0.00")
				ls_Text = cGen.FilterString(ls_Text, ".")
				ls_Text = ls_Text.PadLeft(12, "0"c)
				ls_Record.Insert(32, ls_Text)
				Select Case CByte(go_Company.GetSetting("Direct Deposit", "Company Id Option", CStr(cEnum.CompanyIdOption.EIN)))
					Case cEnum.CompanyIdOption.EIN
						ls_Text = "1" & go_Company.GetSetting("Federal", "EIN", "")
					Case cEnum.CompanyIdOption.DUNS
						ls_Text = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
					Case cEnum.CompanyIdOption.Assigned
						ls_Text = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
				End Select
				ls_Text = cGen.FilterString(ls_Text, "- ,.")
				ls_Record.Insert(44, ls_Text)
				' Message authentication code (19) and reserved (6) are left blank.
				ls_Record.Insert(54, New String(" "c, 25))
				ls_Record.Insert(79, ms_OriginatingACH)
				ls_Record.Insert(87, mi_BatchCount.ToString.PadLeft(7, "0"c))
				mi_LineCount = mi_LineCount + 1
                ls_Record.Length = 94
                ao_Stream.WriteLine(ls_Record)
				
				mi_LogIndex = mi_LogIndex + 1
				ReDim Preserve ms_Log(mi_LogIndex)
				ms_Log(mi_LogIndex) = vbTab & "Total tax deposit items processed: " & li_RecordCount
				If li_SkippedCount > 0 Then
					mi_LogIndex = mi_LogIndex + 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = vbTab & "Total tax deposit items skipped because they were already processed: " & li_SkippedCount
				End If
				If li_SkipAmount > 0 Then
					mi_LogIndex = mi_LogIndex + 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = vbTab & "Total tax deposit items skipped because the amount is zero: " & li_SkipAmount
				End If
                ' The permission-skip line is logged only for the FullClient authorization.
                If CInt(go_Program.GetSetting("Program", "Authorization", CStr(cEnum.Authorization.FreeClient))) = cEnum.Authorization.FullClient _
                AndAlso li_PermissionCount > 0 Then
                    mi_LogIndex = mi_LogIndex + 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = vbTab & "Total tax deposit items skipped because you don't have permission: " & li_PermissionCount
                End If
                'End batch
            Next
			' Set whenever at least one tax date was found, even if every item in it was skipped.
			mb_CoHasData = True
		End If
	End Sub
End Class
