' Writes the deduction-payment part of an ACH direct deposit file and handles this form's file,
' help and intercept buttons. Process_PmtDed finds each distinct pay date between md_Beginning and
' md_Ending and writes one batch per date: a type 5 header, a type 6 credit per payment with an
' optional type 7 addenda, offset type 6 debits per funding account when the balance option calls
' for them, and a type 8 control. Form-level counters and totals (mi_BatchCount, mi_EntryCount,
' mi_LineCount, mc_EntryHash, mc_TotalCredit, mc_TotalDebit) keep running across batches, so other
' batches can share the same file. mu_CkActArray must already hold each account's Id, BankACH,
' Account and TransactionCode, because only InUse and Amount are reset here.
Option Strict Off
Option Explicit On
Imports RenbeTix.Common
Imports RenbeTix.Support
Partial Public Class frmDDProcess
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' One funding account for the offset debits. Id, BankACH, Account and TransactionCode are only
	''' read here. InUse and Amount are cleared for each batch and then built up from the payments
	''' drawn on that account.
	''' </summary>
	Private Structure CkActType
		Dim InUse As Boolean
		Dim Id As Integer
		Dim Amount As Decimal
		Dim BankACH As String
		Dim Account As String
		Dim TransactionCode As cEnum.DDTransactionCode
	End Structure
	
	''' <summary>
	''' Reuses ao_Cmd for the date query, each detail query and each processed-flag update, so the
	''' detail table is filled before the command text is replaced. Nothing is written, and
	''' mb_CoHasData keeps its value, when chkIncludePayment is unchecked or no pay date matches.
	''' </summary>
	Private Sub Process_PmtDed(ByVal ao_Cmd As System.Data.OleDb.OleDbCommand, ByVal ao_Stream As System.IO.StreamWriter)
		
		Dim lo_Adapter As System.Data.OleDb.OleDbDataAdapter
		Dim lo_Reader As System.Data.OleDb.OleDbDataReader
		
		Dim li_Idx As Integer
		Dim lb_UseAddenda As Boolean
		
		Dim lc_AmountForThisCheckingAccount As Decimal
		Dim lc_CheckingBatchTotalCredit, lc_CheckingBatchTotalDebit, lc_CheckingBatchHash As Decimal
		Dim ldt_PayDates() As Date
		Dim le_TrCode As cEnum.DDTransactionCode
		Dim li_BatchEntryCount, li_PayDateIndex, li_Processed, li_Skipped, li_Unauthorized, li_Zero As Integer
		Dim lo_Row As DataRow
		Dim lo_Table As DataTable
		Dim lo_Format As System.Text.StringBuilder
		Dim ls_Addenda As String
		Dim ls_Begin As String = ""
		Dim ls_Temp As String
		
		' Do Direct Deposits
		If Me.chkIncludePayment.Checked Then
			' With chkExcludeProcessed ticked, a date appears only if it has at least one
			' unprocessed payment. The detail query below still reads processed rows for that date
			' and counts them as skipped.
			ls_Begin = "SELECT DISTINCT DateOfPayment AS PayDate FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN " & DTCHAR & CStr(md_Beginning) & DTCHAR & " AND " & DTCHAR & CStr(md_Ending) & DTCHAR & " AND aPmt.Status = " & CStr(cEnum.PayrollType.DedPmt) & " AND TaxDed = " & CStr(cEnum.TaxDedType.Deduction) & " AND aPmt.DDIsActive <> 0 "
			If Me.chkExcludeProcessed.Checked Then
				ls_Begin = ls_Begin & "AND DDIsProcessed = 0 "
			End If
		End If
		
		' -1 means no date was found. Each row grows ldt_PayDates by one slot, so the index ends
		' on the last slot used.
		li_PayDateIndex = -1
		If Not ls_Begin.Trim = "" Then
			ao_Cmd.CommandText = ls_Begin
			lo_Reader = ao_Cmd.ExecuteReader
			Do While lo_Reader.Read
				li_PayDateIndex = li_PayDateIndex + 1
				ReDim Preserve ldt_PayDates(li_PayDateIndex)
				ldt_PayDates(li_PayDateIndex) = CDate(lo_Reader.Item("PayDate"))
			Loop
			lo_Reader.Close()
		End If
		
		If li_PayDateIndex > -1 Then
			For li_PayDateIndex = 0 To ldt_PayDates.GetUpperBound(0)
				
				mi_LogIndex = mi_LogIndex + 1
				ReDim Preserve ms_Log(mi_LogIndex)
				ms_Log(mi_LogIndex) = "     Deduction payment data: " & Format(ldt_PayDates(li_PayDateIndex), go_Company.DateFormat)
				
				' Batch Header Line  ***************************************
				mi_BatchCount = mi_BatchCount + 1 ' Not necessarily sequential, if we are doing BATES and DEDUCTION, everything goes in the same ACH file
				
				' Totals are for the batch
				li_BatchEntryCount = 0
				' These batch totals restart for each pay date, while the mc_ and mi_ totals keep
				' running for the whole file.
				lc_CheckingBatchHash = 0
				lc_CheckingBatchTotalCredit = 0
				lc_CheckingBatchTotalDebit = 0
				
				' Each record starts as 94 spaces, and fields are inserted at their columns in
				' ascending order. Earlier inserts must exactly fill the columns before the next
				' one: a shorter field leaves padding spaces in the gap, and a longer one shifts
				' later fields right. Setting Length to 94 at the end cuts off the surplus
				' padding. For example, "5" at 0 then "200" at 1 gives "5200", and the company
				' name starts at column 4.
				lo_Format = New System.Text.StringBuilder(New String(Chr(32), 94))
				lo_Format.Insert(0, "5")
				
				Select Case me_DDFileBalanceOption
					Case cEnumB.DDFileBalanceOption.TriControlColumns, cEnumB.DDFileBalanceOption.CreditColumnOnly
						' 200 is the mixed debits and credits service class, used when offset
						' debits are written, with amounts or zero. 220 is credits only.
						ls_Temp = "200"
					Case Else
						ls_Temp = "220"
				End Select
				lo_Format.Insert(1, ls_Temp)
				lo_Format.Insert(4, go_Company.Name.ToUpper.PadRight(16).Substring(0, 16))
				' Only intercept runs fill columns 20–39; otherwise those columns stay as padding.
				If mb_Intercept Then
					lo_Format.Insert(20, "VENDORPYMT" & New String(Chr(32), 10))
				End If
				
				' Company Identification. If this changes on this transaction, also change it on the Direct Deposit Enrollment Report.
				Select Case CByte(go_Company.GetSetting("Direct Deposit", "Company Id Option", CStr(CByte(1))))
					Case 1 ' EIN
						ls_Temp = "1" & go_Company.GetSetting("Federal", "EIN", "")
					Case 2 ' DUNS
						ls_Temp = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
					Case 3 ' Assingned
						ls_Temp = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
				End Select
				' The id gets prefix 1 for the EIN, 3 for DUNS or 9 for an assigned id. The same
				' value is built again for column 44 of the batch control record, so the two must
				' be kept in step.
				ls_Temp = cGen.FilterString(ls_Temp, "- ,.")
				lo_Format.Insert(40, ls_Temp)
				
				' Any Entry Class Ded setting other than "CCD" gives PPD unless this is an
				' intercept run.
				If mb_Intercept Or (go_Company.GetSetting("Direct Deposit", "Entry Class Ded", "PPD") = "CCD") Then
					lo_Format.Insert(50, "CCD")
				Else
					lo_Format.Insert(50, "PPD")
				End If
				
				If mb_Intercept Then
					ls_Temp = "VENDORPYMT"
				Else
					ls_Temp = UCase(go_Company.GetSetting("Direct Deposit", "Description Ded", "PAYMENT   "))
				End If
				lo_Format.Insert(53, ls_Temp)
				
				' The pay date as two-digit year, month and day serves as both the descriptive
				' date and the effective entry date.
				ls_Temp = Format(ldt_PayDates(li_PayDateIndex), "yyMMdd")
				lo_Format.Insert(63, ls_Temp) ' Descriptive Date
				lo_Format.Insert(69, ls_Temp) ' Effective Entry Date
				lo_Format.Insert(75, "   ") ' Settlement Date
				lo_Format.Insert(78, "1") ' Originator Status
				lo_Format.Insert(79, ms_OriginatingACH)
				ls_Temp = mi_BatchCount.ToString.PadLeft(7, "0"c)
				' Batch number padded to 7 digits, e.g. batch 3 gives 0000003; the control record
				' repeats it at column 87.
				lo_Format.Insert(87, mi_BatchCount.ToString.PadLeft(7, "0"c))
				mi_LineCount = mi_LineCount + 1
				lo_Format.Length = 94
				ao_Stream.WriteLine(lo_Format)
				
				' Batch Detail ********************************************************************************
				li_Processed = 0
				li_Unauthorized = 0
				li_Skipped = 0
				li_Zero = 0
				' Clears only the per-batch usage and sums, so an account counts toward a date's
				' offset only if one of that date's payments uses it.
				For li_Idx = 0 To mu_CkActArray.GetUpperBound(0)
					mu_CkActArray(li_Idx).InUse = False
					mu_CkActArray(li_Idx).Amount = 0
				Next
				
				' Rows are selected by pay date alone and are not filtered on DDIsProcessed, so
				' the processed test happens in the loop. Ordering by IdCkAct groups each
				' account's payments together.
				ao_Cmd.CommandText = "SELECT  aCoDpo.Payee, aCoDpo.DDIdNumber, aCoDpo.DDUseAddenda, aCoDpo.DDRelatedInfo, aPmt.Id as IdPmt, aPmt.IdCkAct, aPmt.DDBankACH, aPmt.DDAccount, aPmt.DDAmount, aPmt.DDTransactionCode, aPmt.DDIsProcessed FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & "WHERE aPmt.Status = " & CStr(cEnum.PayrollType.DedPmt) & " AND aCoDpo.TaxDed = " & CStr(cEnum.TaxDedType.Deduction) & " AND aPmt.DDIsActive <> 0 AND aPmt.DateOfPayment = " & DTCHAR & CStr(ldt_PayDates(li_PayDateIndex)) & DTCHAR & " ORDER BY aPmt.IdCkAct, aCoDpo.ListPosition"
				lo_Adapter = New System.Data.OleDb.OleDbDataAdapter
				lo_Adapter.SelectCommand = ao_Cmd
				lo_Table = New System.Data.DataTable
				lo_Adapter.Fill(lo_Table)
				
				For Each lo_Row In lo_Table.Rows
					
					ls_Addenda = CStr(lo_Row.Item("DDRelatedInfo")).Trim.ToUpper
					' An addenda record is written only when the flag is set and the related info
					' is non-blank after trimming.
					If CBool(lo_Row.Item("DDUseAddenda")) And (ls_Addenda.Length > 0) Then
						lb_UseAddenda = True
					Else
						lb_UseAddenda = False
					End If
					
					' The zero test below skips only regular credits, so a prenote credit with a
					' zero amount is still written.
					le_TrCode = CType(lo_Row.Item("DDTransactionCode"), cEnum.DDTransactionCode)
					
					' The tests run in order, so each row lands in exactly one counter. The
					' permission test does not depend on the row: a user lacking both permissions
					' has every row of every date counted as unauthorized.
					If CBool(lo_Row.Item("DDIsProcessed")) And chkExcludeProcessed.Checked Then
						li_Skipped = li_Skipped + 1
						
					ElseIf (CDec(lo_Row.Item("DDAmount")) = 0) And ((le_TrCode = cEnum.DDTransactionCode.Savings_CreditRegular) Or (le_TrCode = cEnum.DDTransactionCode.Checking_CreditRegular) Or (le_TrCode = cEnum.DDTransactionCode.GL_CreditRegular)) Then
						' Skip zeros
						li_Zero = li_Zero + 1
						
					ElseIf (Not mo_Permissions.Checked(cEnumB.UserPermission.CanUseReports)) And (Not mo_Permissions.Checked(cEnumB.UserPermission.ACH_Process)) Then
						' Skip this if the user has no rights to see this info
						li_Unauthorized = li_Unauthorized + 1
						
					Else
						
						' Entry Detail ************************************************************
						
						lo_Format = New System.Text.StringBuilder(New String(Chr(32), 94))
						lo_Format.Insert(0, "6")
						' Maps credit codes: savings 22 regular and 23 prenote, checking 32 and
						' 33, GL 42 and 43.
						Select Case le_TrCode
							Case cEnum.DDTransactionCode.Savings_CreditRegular
								ls_Temp = "22"
							Case cEnum.DDTransactionCode.Savings_CreditPreNote
								ls_Temp = "23"
							Case cEnum.DDTransactionCode.Checking_CreditRegular
								ls_Temp = "32"
							Case cEnum.DDTransactionCode.Checking_CreditPreNote
								ls_Temp = "33"
							Case cEnum.DDTransactionCode.GL_CreditRegular
								ls_Temp = "42"
							Case cEnum.DDTransactionCode.GL_CreditPreNote
								ls_Temp = "43"
						End Select
						lo_Format.Insert(1, ls_Temp)
						lo_Format.Insert(3, CStr(lo_Row.Item("DDBankACH")))
						
						' The first 8 characters of the routing field feed both the file-wide and
						' the batch hash. A routing value shorter than 8 characters makes
						' Substring throw.
						ls_Temp = CStr(lo_Row.Item("DDBankACH")).Substring(0, 8)
						mc_EntryHash = mc_EntryHash + CInt(ls_Temp)
						lc_CheckingBatchHash = lc_CheckingBatchHash + CInt(ls_Temp)
						lo_Format.Insert(12, cGen.FilterString(CStr(lo_Row.Item("DDAccount")), " A"))
						
						lc_AmountForThisCheckingAccount = CDec(lo_Row.Item("DDAmount"))
						mc_TotalCredit = mc_TotalCredit + lc_AmountForThisCheckingAccount
						lc_CheckingBatchTotalCredit = lc_CheckingBatchTotalCredit + lc_AmountForThisCheckingAccount
						' The amount is written in cents without a point, e.g. 123.45 becomes
						' "12345", then 0000012345 when padded to 10.
						ls_Temp = Format(lc_AmountForThisCheckingAccount, "0.00")
						ls_Temp = cGen.FilterString(ls_Temp, ".")
						ls_Temp = ls_Temp.PadLeft(10, "0"c)
						lo_Format.Insert(29, ls_Temp)
						
						' The id number has its dashes filtered out. The payee name is uppercased
						' and padded or cut to 22 characters.
						lo_Format.Insert(39, cGen.FilterString(CStr(lo_Row.Item("DDIdNumber")), "-"))
						ls_Temp = CStr(lo_Row.Item("Payee"))
						lo_Format.Insert(54, ls_Temp.ToUpper.PadRight(22).Substring(0, 22))
						lo_Format.Insert(76, "  ")
						' This addenda indicator must agree with the type 7 record written below
						' for the same row.
						If lb_UseAddenda Then
							lo_Format.Insert(78, "1")
						Else
							lo_Format.Insert(78, "0")
						End If
						mi_EntryCount = mi_EntryCount + 1 ' Get a sequence number for this entry detail, unique within the ACH file
						li_BatchEntryCount = li_BatchEntryCount + 1 ' Get an entry count that is unique within this batch
						
						' The trace number is the originating routing prefix plus the file-wide
						' entry count in 7 digits, e.g. entry 42 gives ...0000042.
						ls_Temp = ms_OriginatingACH & mi_EntryCount.ToString.PadLeft(7, "0"c)
						lo_Format.Insert(79, ls_Temp)
						mi_LineCount = mi_LineCount + 1
						lo_Format.Length = 94
						ao_Stream.WriteLine(lo_Format)
						
						li_Processed = li_Processed + 1 ' How many did we actually do?
						
						'Update this pmt as having been exported
						ao_Cmd.CommandText = "UPDATE aPmt SET DDIsProcessed = 1 WHERE Id = " & CStr(CInt(lo_Row.Item("IdPmt")))
						' Each payment is flagged as soon as its entry line is written, before the
						' batch control. A later failure leaves these rows flagged.
						ao_Cmd.ExecuteNonQuery()
						
						' Mark checking accounts as in use, and add amount to batch total
						For li_Idx = 0 To mu_CkActArray.GetUpperBound(0)
							' Every array entry whose Id matches receives the amount. A payment
							' whose IdCkAct is not in the array gets no offset debit.
							If mu_CkActArray(li_Idx).Id = CInt(lo_Row.Item("IdCkAct")) Then
								mu_CkActArray(li_Idx).InUse = True
								mu_CkActArray(li_Idx).Amount = mu_CkActArray(li_Idx).Amount + CDec(lo_Row.Item("DDAmount"))
							End If
						Next
						
					
					' ==========  Addenda Index Type 05 - so, BRING ON THE PAIN
					If lb_UseAddenda Then
						
						lo_Format = New System.Text.StringBuilder(New String(Chr(32), 94))
						lo_Format.Insert(0, "7")
						lo_Format.Insert(1, "05")
						lo_Format.Insert(3, ls_Addenda)
						' The addenda sequence is always 0001. Columns 87–93 repeat the last 7
						' digits of the parent entry's trace, because mi_EntryCount has not moved
						' since that entry.
						lo_Format.Insert(83, "0001") ' One addenda index type 05 always
						ls_Temp = mi_EntryCount.ToString.PadLeft(7, "0"c)
						lo_Format.Insert(87, ls_Temp)
						mi_LineCount = mi_LineCount + 1
						' Addenda lines count toward the batch entry count but not toward
						' mi_EntryCount, so trace numbers stay consecutive across entries.
						li_BatchEntryCount = li_BatchEntryCount + 1
						lo_Format.Length = 94
						ao_Stream.WriteLine(lo_Format)
						
					End If
					
					End If ' Permission/zero check
					
				Next
				
				' One balancing debit is written per in-use account, and only for the two balance
				' options that use service class 200.
				If me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.TriControlColumns Or me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.CreditColumnOnly Then
					For li_Idx = 0 To mu_CkActArray.GetUpperBound(0)
						
						If mu_CkActArray(li_Idx).InUse Then
							
							lo_Format = New System.Text.StringBuilder(New String(Chr(32), 94))
							lo_Format.Insert(0, "6")
							' Maps debit codes: savings 27 regular and 28 prenote, checking 37 and
							' 38, GL 47 and 48.
							Select Case mu_CkActArray(li_Idx).TransactionCode
								Case cEnum.DDTransactionCode.Savings_DebitRegular
									ls_Temp = "27"
								Case cEnum.DDTransactionCode.Savings_DebitPreNote
									ls_Temp = "28"
								Case cEnum.DDTransactionCode.Checking_DebitRegular
									ls_Temp = "37"
								Case cEnum.DDTransactionCode.Checking_DebitPreNote
									ls_Temp = "38"
								Case cEnum.DDTransactionCode.GL_DebitRegular
									ls_Temp = "47"
								Case cEnum.DDTransactionCode.GL_DebitPreNote
									ls_Temp = "48"
							End Select
							lo_Format.Insert(1, ls_Temp)
							
							lo_Format.Insert(3, mu_CkActArray(li_Idx).BankACH)
							ls_Temp = mu_CkActArray(li_Idx).BankACH.Substring(0, 8)
							mc_EntryHash = mc_EntryHash + CInt(ls_Temp)
							lc_CheckingBatchHash = lc_CheckingBatchHash + CInt(ls_Temp)
							
							lo_Format.Insert(12, cGen.FilterString(mu_CkActArray(li_Idx).Account, " A"))
							
							' Regular debit codes carry the account's summed credits, and prenote
							' codes carry zero. For example, payments of 100.00 and 50.00 from one
							' checking account give a code 37 entry for 150.00 under
							' TriControlColumns, but 0000000000 under CreditColumnOnly.
							If (mu_CkActArray(li_Idx).TransactionCode = cEnum.DDTransactionCode.Savings_DebitRegular) Or (mu_CkActArray(li_Idx).TransactionCode = cEnum.DDTransactionCode.Checking_DebitRegular) Or (mu_CkActArray(li_Idx).TransactionCode = cEnum.DDTransactionCode.GL_DebitRegular) Then
								lc_AmountForThisCheckingAccount = mu_CkActArray(li_Idx).Amount
							Else
								lc_AmountForThisCheckingAccount = 0
							End If
							If me_DDFileBalanceOption = cEnumB.DDFileBalanceOption.CreditColumnOnly Then
								lc_AmountForThisCheckingAccount = 0
							End If
							mc_TotalDebit = mc_TotalDebit + lc_AmountForThisCheckingAccount
							lc_CheckingBatchTotalDebit = lc_CheckingBatchTotalDebit + lc_AmountForThisCheckingAccount
							ls_Temp = Format(lc_AmountForThisCheckingAccount, "0.00")
							ls_Temp = cGen.FilterString(ls_Temp, ".")
							ls_Temp = ls_Temp.PadLeft(10, "0"c)
							lo_Format.Insert(29, ls_Temp)
							' The offset identifies the company itself: the EIN without dashes as
							' the id number, and the company name as the receiver name.
							ls_Temp = go_Company.GetSetting("Federal", "EIN", "")
							lo_Format.Insert(39, cGen.FilterString(ls_Temp, "-"))
							lo_Format.Insert(54, go_Company.Name.ToUpper.PadRight(22).Substring(0, 22))
							
							lo_Format.Insert(76, "  ")
							lo_Format.Insert(78, "0")
							mi_EntryCount = mi_EntryCount + 1 ' Get a sequence number for this entry detail, unique within the ACH file
							li_BatchEntryCount = li_BatchEntryCount + 1
							
							ls_Temp = ms_OriginatingACH & mi_EntryCount.ToString.PadLeft(7, "0"c)
							lo_Format.Insert(79, ls_Temp)
							mi_LineCount = mi_LineCount + 1
							lo_Format.Length = 94
							ao_Stream.WriteLine(lo_Format)
							
						End If
						
					Next li_Idx
					
				End If
				
				' Batch Control Record
				lo_Format = New System.Text.StringBuilder(New String(Chr(32), 94))
				lo_Format.Insert(0, "8")
				' Must match the service class written in this batch's header.
				Select Case me_DDFileBalanceOption
					Case cEnumB.DDFileBalanceOption.TriControlColumns, cEnumB.DDFileBalanceOption.CreditColumnOnly
						ls_Temp = "200"
					Case Else
						ls_Temp = "220"
				End Select
				lo_Format.Insert(1, ls_Temp)
				' Counts entry lines, both credits and offsets, plus addenda lines.
				lo_Format.Insert(4, li_BatchEntryCount.ToString.PadLeft(6, "0"c))
				
				' Keeps only the last 10 digits of the hash, e.g. a sum of 12345678901 is written
				' as 2345678901.
				ls_Temp = lc_CheckingBatchHash.ToString.PadLeft(10, "0"c)
				ls_Temp = ls_Temp.Substring(ls_Temp.Length - 10)
				lo_Format.Insert(10, ls_Temp)
				
				' The debit total goes at column 20 and the credit total at 32, each in cents
				' padded to 12 digits.
				ls_Temp = Format(lc_CheckingBatchTotalDebit, "0.00")
				ls_Temp = cGen.FilterString(ls_Temp, ".")
				ls_Temp = ls_Temp.PadLeft(12, "0"c)
				lo_Format.Insert(20, ls_Temp)
				
				ls_Temp = Format(lc_CheckingBatchTotalCredit, "0.00")
				ls_Temp = cGen.FilterString(ls_Temp, ".")
				ls_Temp = ls_Temp.PadLeft(12, "0"c)
				lo_Format.Insert(32, ls_Temp)
				
				Select Case CByte(go_Company.GetSetting("Direct Deposit", "Company Id Option", CStr(CByte(1))))
					Case 1 ' EIN
						ls_Temp = "1" & go_Company.GetSetting("Federal", "EIN", "")
					Case 2 ' DUNS
						ls_Temp = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
					Case 3 ' Assingned
						ls_Temp = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
				End Select
				ls_Temp = cGen.FilterString(ls_Temp, "- ,.")
				lo_Format.Insert(44, ls_Temp)
				
				lo_Format.Insert(54, New String(Chr(32), 25))
				' The originating routing prefix and batch number match the header so the control
				' record pairs with it.
				lo_Format.Insert(79, ms_OriginatingACH)
				lo_Format.Insert(87, mi_BatchCount.ToString.PadLeft(7, "0"c))
				mi_LineCount = mi_LineCount + 1
				lo_Format.Length = 94
				ao_Stream.WriteLine(lo_Format)
				
				mi_LogIndex = mi_LogIndex + 1
				ReDim Preserve ms_Log(mi_LogIndex)
				ms_Log(mi_LogIndex) = vbTab & "Total deduction payment items processed: " & CStr(li_Processed)
				If li_Skipped > 0 Then
					mi_LogIndex = mi_LogIndex + 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = vbTab & "Total deduction payment items skipped because they were already processed: " & li_Skipped
				End If
				If li_Zero > 0 Then
					mi_LogIndex = mi_LogIndex + 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = vbTab & "Total deduction payment items skipped because the amount is zero: " & li_Zero
				End If
				' The unauthorized count is logged only when the program's Authorization setting,
				' which defaults to 1, equals Department.
				If CInt(go_Program.GetSetting("Program", "Authorization", CStr(1))) = cEnumB.AuthorizationType.Department Then
					If li_Unauthorized > 0 Then
						mi_LogIndex = mi_LogIndex + 1
						ReDim Preserve ms_Log(mi_LogIndex)
						ms_Log(mi_LogIndex) = vbTab & "Total deduction payment items skipped because you don't have permission: " & li_Unauthorized
					End If
				End If
				
			Next li_PayDateIndex
			
			' Set once any pay date was found, even if every row in every batch was skipped.
			mb_CoHasData = True
			
		End If
		
	End Sub
	
	Private Sub btnDDFileSpec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDDFileSpec.Click
		With New SaveFileDialog
			.Title = "Direct Deposit File"
			.InitialDirectory = go_Program.Persisted.JETCommonFolder
			.Filter = "All Files (*.*)|*.*"
			.FilterIndex = 0
			' FileName is seeded from txtFile so the dialog opens on the current path, and is
			' copied back once it closes.
			.FileName = txtFile.Text
			.DefaultExt = ""
			.ShowDialog()
			txtFile.Text = .FileName
		End With
	End Sub
	
	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		' Marking the event handled stops the default help handling, so F1 and the button both
		' open the DDProcessing topic.
		hlpevent.Handled = True
		ShowHelp()
	End Sub
	
	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(fMain, "DDProcessing")
	End Sub
	
	Private Sub btnIntercept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnIntercept.Click
		
		' Save runs before the intercept form opens. This form is then pushed on go_FormStack, and
		' the new form is shown as an MDI child of fMain.
		Save()
		
		Dim lo_Form As frmDDIntercept = New frmDDIntercept(mo_DDOrg)
		
		lo_Form.MdiParent = fMain
		go_FormStack.Push(Me)
		lo_Form.Show()
		
	End Sub
	
End Class
