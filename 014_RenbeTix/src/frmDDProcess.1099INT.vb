Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports Microsoft.VisualBasic
Partial Public Class frmDDProcess
	Inherits System.Windows.Forms.Form

#Region "Members - Other"
	'-- Mode processing switches
	'-- Whether the Company currently active has data
	'-- Dates
	'-- Vars used in the process of creating the ACH
	'-- Fields for the TYPE 5 record, field 8 for the ACH 94 char record
	'-- Fields for the report creation
	'-- Permissions
#End Region

#Region "Controls"
#End Region

#Region "Process 1099INT"
	''' <summary>
	''' Writes one batch per distinct 1099-INT pay date in the period: a type 5 header, the entries,
	''' any balancing entries and a type 8 trailer. File-wide counters and totals are added to and
	''' never reset here.
	''' </summary>
	Private Sub Process_1099INT(ByVal ao_Cmd As System.Data.OleDb.OleDbCommand, ByVal ao_Stream As IO.StreamWriter)

		Const TOTAL_RECORD_POSITIONS As Integer = 94

		Dim lo_Adp As System.Data.OleDb.OleDbDataAdapter
		Dim lo_Reader As System.Data.OleDb.OleDbDataReader
		Dim li_Result As Integer
		Dim lf_EntryCredit As Decimal
		Dim lf_HashCredit As Decimal
		Dim lc_TotalCreditByBatch As Decimal
		Dim lc_TotalDebitByBatch As Decimal
		Dim ld_PayDate() As Date
		Dim le_TransactionCode As Support.cEnum.DDTransactionCode
		Dim i As Integer
		Dim li_EntryCountByBatch As Integer
		Dim li_NumProcessed As Integer
		Dim li_NumSkippedProcessed As Integer
		Dim li_NumZero As Integer
		Dim li_NumUnauthorized As Integer
		Dim lo_Row As DataRow
		Dim lo_DT As DataTable
		Dim lo_SB As System.Text.StringBuilder
		Dim ls_SQL As String = ""
		Dim lb_IncludeSSAN As Boolean = CBool(go_Company.GetSetting("Direct Deposit", "Include SSAN", "1"))
		Dim ls As String
		Dim j As Integer
		Dim ai_Index As Integer
		Dim k As Integer

		If chkIncludeForm1099INT.Checked Then
			'-- Get all of the distinct pay dates within the period
			ls_SQL += "SELECT DISTINCT PayDate FROM aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa" _
			 & " WHERE PayDate BETWEEN " & DTCHAR & md_Beginning & DTCHAR & " AND " & DTCHAR & md_Ending & DTCHAR _
			 & " AND Status = " & CInt(Support.cEnum.PaymentStatus.Active) _
			 & " AND FormType = " & CInt(Support.cEnum.PayrollFormType.F1099INT) & " "
			If chkExcludeProcessed.Checked Then ls_SQL += "AND IsProcessed = 0 "
		End If

		'-- Now process the results of the query
		li_Result = -1
		' ls_SQL stays empty when the 1099-INT box is unchecked, so li_Result stays -1 and the
		' whole section is skipped.
		If ls_SQL.Trim() <> "" Then
			ao_Cmd.CommandText = ls_SQL
			lo_Reader = ao_Cmd.ExecuteReader
			Do While lo_Reader.Read
				li_Result = li_Result + 1
				' The array grows by one per row, so with no rows it is never dimensioned and the
				' li_Result check below must guard its use.
				ReDim Preserve ld_PayDate(li_Result)
				ld_PayDate(li_Result) = CDate(lo_Reader("PayDate"))
			Loop
			' The reader is closed before ao_Cmd is reused, because the connection cannot run
			' another command while a reader is open.
			lo_Reader.Close()
		End If

		'-- If there is Form 1099-INT, process those items
		If li_Result > -1 Then
			' Each pay date becomes its own batch with its own count, hash and totals.
			For i = 0 To ld_PayDate.GetUpperBound(0)
				mi_LogIndex += 1
				ReDim Preserve ms_Log(mi_LogIndex)
				ms_Log(mi_LogIndex) = "     Form 1099-INT data: " & Format(ld_PayDate(i), go_Company.DateFormat)
				mi_BatchCount += 1
				li_EntryCountByBatch = 0
				lc_TotalCreditByBatch = 0
				lc_TotalDebitByBatch = 0
				lf_HashCredit = 0
				'-- Create the type five record
				lo_SB = New System.Text.StringBuilder(New String(CChar(" "), TOTAL_RECORD_POSITIONS))
				'-- (1-1) Record type code
				lo_SB.Insert(0, "5")
				'-- (2-4) Service class code
				If (me_DDFileBalanceOption = Support.cEnumB.DDFileBalanceOption.BalancedByCheckAct) Or (me_DDFileBalanceOption = Support.cEnumB.DDFileBalanceOption.BalancedByCheckActOffset) Then ls = "200" Else ls = "220"
				lo_SB.Insert(1, ls)
				'-- (5-20) Company name
				lo_SB.Insert(4, go_Company.Name.ToUpper().PadRight(16).Substring(0, 16))

				'-- (21-40) Company dis. data and random company ACH
				If mb_Intercept Then lo_SB.Insert(20, "PAYROLL" & New String(CChar(" "), 13))
				'-- (41-50) Company ID and entry class code (PPD)
				Select Case CByte(go_Company.GetSetting("Direct Deposit", "Company Id Option", CStr(Support.cEnumB.CompanyIdOption.FederalTaxId)))
					' The ID is a one-digit type prefix plus the stored number. Filtering out "-
					' ,." turns "1" & "12-3456789" into "1123456789", which fills 10 positions.
					Case Support.cEnumB.CompanyIdOption.FederalTaxId : ls = "1" & go_Company.GetSetting("Federal", "EIN", "")
					Case Support.cEnumB.CompanyIdOption.Duns : ls = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
					Case Support.cEnumB.CompanyIdOption.Other : ls = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
				End Select
				ls = Support.cGen.FilterString(ls, "- ,.")
				lo_SB.Insert(40, ls)
				lo_SB.Insert(50, "PPD")

				'-- (54-63) Description
				If mb_Intercept Then
					ls = "PAYROLL   "
				Else
					ls = UCase(go_Company.GetSetting("Direct Deposit", "Description INT", "INTEREST  "))
				End If
				lo_SB.Insert(53, ls)
				'-- (64-69) Descriptive Data
				ls = Format(ld_PayDate(i), "yyMMdd")
				lo_SB.Insert(63, ls)
				'-- (70-75) Effective Entry Date
				lo_SB.Insert(69, ls)
				'-- (76-77) Reserved
				lo_SB.Insert(75, "   ")
				'-- (78-78) Originators status code
				lo_SB.Insert(78, "1")
				'-- (79-86) Originating ACH
				lo_SB.Insert(79, ms_OriginatingACH)
				'-- (87-93) Batch #
				ls = CStr(mi_BatchCount).PadLeft(7, "0"c)
				lo_SB.Insert(87, CStr(mi_BatchCount).PadLeft(7, "0"c))
				'-- End
				mi_LineCount += 1
				' Each Insert pushes the prefilled blanks right instead of overwriting them, so
				' fields must be inserted in ascending position. Cutting the length back to 94
				' drops the blanks pushed past the end.
				lo_SB.Length = TOTAL_RECORD_POSITIONS
				ao_Stream.WriteLine(lo_SB)

				li_NumProcessed = 0
				li_NumUnauthorized = 0
				li_NumSkippedProcessed = 0
				li_NumZero = 0
				'-- Initialize the Check Act store
				For ai_Index = 0 To mu_CkActArray.GetUpperBound(0)
					mu_CkActArray(ai_Index).InUse = False
					mu_CkActArray(ai_Index).Amount = 0
				Next

				'-- Get all of the form 1099-INT data
				ao_Cmd.CommandText = "SELECT aRc.Id as IdRc, FirstName, MiddleName, LastName, SSAN, aPa.IdCkAct"
				ao_Cmd.CommandText += ", aPaDD.Id as IdPaDD, BankACH, aPaDD.Account, Amount, TransactionCode, IsProcessed"
				ao_Cmd.CommandText += " FROM aRc INNER JOIN (aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa) ON aRc.Id = aPa.IdRc"
				ao_Cmd.CommandText += " WHERE aPa.Status = " & CInt(Support.cEnum.PaymentStatus.Active)
				' This query does not filter on IsProcessed, so the loop below applies the exclude
				' option row by row.
				ao_Cmd.CommandText += " AND aPa.PayDate = " & DTCHAR & ld_PayDate(i) & DTCHAR
				ao_Cmd.CommandText += " AND aPa.FormType = " & CInt(Support.cEnum.PayrollFormType.F1099INT)
				ao_Cmd.CommandText += " ORDER BY aPa.IdCkAct, aRc.ListPosition"
				'-- Fill the DataTable with the SQL data
				lo_Adp = New System.Data.OleDb.OleDbDataAdapter
				lo_Adp.SelectCommand = ao_Cmd
				lo_DT = New DataTable
				' Fill loads every row before the loop, so reusing ao_Cmd for the UPDATE inside
				' the loop does not disturb the rows being read.
				lo_Adp.Fill(lo_DT)

				For Each lo_Row In lo_DT.Rows
					With lo_Row
						le_TransactionCode = CType(.Item("TransactionCode"), Support.cEnum.DDTransactionCode)
						'-- Record only if either the cheek is included or if the check hasn't been processed
						If CBool(.Item("IsProcessed")) And chkExcludeProcessed.Checked Then
							li_NumSkippedProcessed += 1
						ElseIf CDec(.Item("Amount")) = 0 And (le_TransactionCode = Support.cEnum.DDTransactionCode.ChkAcctCredit Or le_TransactionCode = Support.cEnum.DDTransactionCode.SavingsAcctCredit Or le_TransactionCode = Support.cEnum.DDTransactionCode.LoanAcctCredit) Then
							li_NumZero += 1
						ElseIf clsCMain.IsPermissionGranted(mo_Permissions, clsRc.GetGroup(CInt(.Item("IdRc"))), Support.cEnumB.UserPermission.EFT) = False Then
							li_NumUnauthorized += 1
						Else
							'-- Create the type six record
							lo_SB = New System.Text.StringBuilder(New System.String(CChar(" "), TOTAL_RECORD_POSITIONS))
							lo_SB.Insert(0, "6")
							'-- (1-2) Transaction Code
							Select Case le_TransactionCode
								Case Support.cEnum.DDTransactionCode.ChkAcctCredit : ls = "22"
								Case Support.cEnum.DDTransactionCode.ChkAcctCreditPreNote : ls = "23"
								Case Support.cEnum.DDTransactionCode.SavingsAcctCredit : ls = "32"
								Case Support.cEnum.DDTransactionCode.SavingsAcctCreditPreNote : ls = "33"
								Case Support.cEnum.DDTransactionCode.LoanAcctCredit : ls = "42"
								Case Support.cEnum.DDTransactionCode.LoanAcctCreditPreNote : ls = "43"
							End Select
							lo_SB.Insert(1, ls)
							'-- (3-11) Transit and check digit
							lo_SB.Insert(3, CStr(.Item("BankACH")))
							' The hash uses only the first 8 characters of BankACH, so the value
							' must have at least 8 digits.
							ls = CStr(.Item("BankACH")).Substring(0, 8)
							mc_EntryHash += CInt(ls)
							lf_HashCredit += CInt(ls)
							'-- (18-28) Bank account number
							lo_SB.Insert(12, Support.cGen.FilterString(CStr(.Item("Account")), " A"))
							'-- (29-38) Amount
							lf_EntryCredit = CDec(.Item("Amount"))
							mc_TotalCredit += lf_EntryCredit
							lc_TotalCreditByBatch += lf_EntryCredit
							' The amount is written in cents. For example, 123.45 becomes "12345"
							' and then "0000012345".
							ls = Format(lf_EntryCredit, "0.00")
							ls = Support.cGen.FilterString(ls, ".")
							ls = ls.PadLeft(10, "0"c)
							lo_SB.Insert(29, ls)
							'-- (39-53) Individual ID Number
							If lb_IncludeSSAN Then
								lo_SB.Insert(39, Support.cGen.FilterString(CStr(.Item("SSAN")), "-"))
							Else
								' When the SSAN is excluded, nine zeros fill the ID field.
								lo_SB.Insert(39, New String("0"c, 9))
							End If
							'-- (54-75) Individual name
							ls = Support.cGen.FormatName(Support.cEnum.FormatName.LastFmlnName, CStr(.Item("FirstName")), CStr(.Item("MiddleName")), CStr(.Item("LastName")), "", "")
							lo_SB.Insert(54, ls.ToUpper().PadRight(22).Substring(0, 22))
							lo_SB.Insert(76, "  ")
							'-- (78-78) Discretionary Data
							lo_SB.Insert(78, "0")
							'-- (79-93) ACH trace #
							mi_EntryCount += 1
							li_EntryCountByBatch += 1
							' The trace number uses the file-wide entry counter, so numbering
							' continues across batches and sections.
							ls = ms_OriginatingACH & CStr(mi_EntryCount).PadLeft(7, "0"c)
							lo_SB.Insert(79, ls)
							'-- End
							mi_LineCount += 1
							lo_SB.Length = TOTAL_RECORD_POSITIONS
							ao_Stream.WriteLine(lo_SB)
							'-- Add one to the record counter
							li_NumProcessed += 1
							'-- Flag this check as processed
							ao_Cmd.CommandText = "UPDATE aPaDD SET IsProcessed = 1 WHERE Id = " & CStr(CInt(.Item("IdPaDD")))
							ao_Cmd.ExecuteNonQuery()
							'-- If this check's Check Act has not been included the store, add it.
							For j = 0 To mu_CkActArray.GetUpperBound(0)
								' Amounts are summed per matching check account Id. A row whose
								' IdCkAct is not in the store adds to no balancing entry.
								If mu_CkActArray(j).Id = CInt(.Item("IdCkAct")) Then
									mu_CkActArray(j).InUse = True
									mu_CkActArray(j).Amount += CDec(.Item("Amount"))
								End If
							Next
						End If
					End With
				Next

				'-- Out of the Check Act data, create the integrated balancing entry using the
				'-- Check Act form's ACH (assuming the process is to include the interceptor
				'-- vendor data.)
				For k = 0 To mu_CkActArray.GetUpperBound(0)
					If mu_CkActArray(k).InUse Then
						If (me_DDFileBalanceOption = Support.cEnumB.DDFileBalanceOption.BalancedByCheckAct) Or (me_DDFileBalanceOption = Support.cEnumB.DDFileBalanceOption.BalancedByCheckActOffset) Then
							'-- Create the type six record for Check Act balancing
							lo_SB = New System.Text.StringBuilder(New System.String(CChar(" "), TOTAL_RECORD_POSITIONS))
							lo_SB.Insert(0, "6")
							'-- (1-2) Transaction Code
							Select Case mu_CkActArray(k).TransactionCode
								Case Support.cEnum.DDTransactionCode.ChkAcctDebit : ls = "27"
								Case Support.cEnum.DDTransactionCode.ChkAcctDebitPreNote : ls = "28"
								Case Support.cEnum.DDTransactionCode.SavingsAcctDebit : ls = "37"
								Case Support.cEnum.DDTransactionCode.SavingsAcctDebitPreNote : ls = "38"
								Case Support.cEnum.DDTransactionCode.LoanAcctDebit : ls = "47"
								Case Support.cEnum.DDTransactionCode.LoanAcctDebitPreNote : ls = "48"
							End Select
							lo_SB.Insert(1, ls)
							'-- (3-11) Transit and check digit
							lo_SB.Insert(3, mu_CkActArray(k).BankACH)
							ls = mu_CkActArray(k).BankACH.Substring(0, 8)
							mc_EntryHash += CInt(ls)
							' Balancing entries add their routing prefix to the batch hash, just
							' as payee entries do.
							lf_HashCredit += CInt(ls)
							'-- (18-28) Bank account number
							lo_SB.Insert(12, Support.cGen.FilterString(mu_CkActArray(k).Account, " A"))
							'-- (29-38) Amount
							If (mu_CkActArray(k).TransactionCode = Support.cEnum.DDTransactionCode.ChkAcctDebit) Or (mu_CkActArray(k).TransactionCode = Support.cEnum.DDTransactionCode.SavingsAcctDebit) Or (mu_CkActArray(k).TransactionCode = Support.cEnum.DDTransactionCode.LoanAcctDebit) Then
								' Only the plain debit codes (27, 37, 47) carry the summed amount.
								' Debit prenotes get zero.
								lf_EntryCredit = mu_CkActArray(k).Amount
							Else
								lf_EntryCredit = 0
							End If
							' Under the offset option the balancing entry is written with a zero
							' amount, so no debit total is added.
							If me_DDFileBalanceOption = Support.cEnumB.DDFileBalanceOption.BalancedByCheckActOffset Then lf_EntryCredit = 0
							mc_TotalDebit += lf_EntryCredit
							lc_TotalDebitByBatch += lf_EntryCredit
							ls = Format(lf_EntryCredit, "0.00")
							ls = Support.cGen.FilterString(ls, ".")
							ls = ls.PadLeft(10, "0"c)
							lo_SB.Insert(29, ls)
							'-- (39-53) Individual ID Number
							ls = go_Company.GetSetting("Federal", "EIN", "")
							lo_SB.Insert(39, Support.cGen.FilterString(ls, "-"))
							'-- (54-75) Individual name
							lo_SB.Insert(54, go_Company.Name.ToUpper().PadRight(22).Substring(0, 22))
							lo_SB.Insert(76, "  ")
							'-- (78-78) Discretionary Data
							lo_SB.Insert(78, "0")
							'-- (79-93) ACH trace #
							mi_EntryCount += 1
							li_EntryCountByBatch += 1
							ls = ms_OriginatingACH & CStr(mi_EntryCount).PadLeft(7, "0"c)
							lo_SB.Insert(79, ls)
							'-- End
							mi_LineCount += 1
							lo_SB.Length = TOTAL_RECORD_POSITIONS
							ao_Stream.WriteLine(lo_SB)
						End If
					End If
				Next

				'-- Create the type eight record
				lo_SB = New System.Text.StringBuilder(New String(CChar(" "), TOTAL_RECORD_POSITIONS))
				'-- (1-1) Record type code
				lo_SB.Insert(0, "8")
				'-- (2-4) Service class code
				If (me_DDFileBalanceOption = Support.cEnumB.DDFileBalanceOption.BalancedByCheckAct) Or (me_DDFileBalanceOption = Support.cEnumB.DDFileBalanceOption.BalancedByCheckActOffset) Then ls = "200" Else ls = "220"
				lo_SB.Insert(1, ls)
				'-- (5-10) Entry/Addenda count
				lo_SB.Insert(4, li_EntryCountByBatch.ToString().PadLeft(6, "0"c))
				'-- (11-20) Entry Hash - get the right 10 digits
				ls = lf_HashCredit.ToString().PadLeft(10, "0"c)
				' Only the rightmost 10 digits are kept. For example, a sum of 12345678901 is
				' written as "2345678901".
				ls = ls.Substring(ls.Length - 10)
				lo_SB.Insert(10, ls)
				'-- (21-32) Total Debit Entry dollar amount in this batch
				ls = Format(lc_TotalDebitByBatch, "0.00")
				ls = Support.cGen.FilterString(ls, ".")
				ls = ls.PadLeft(12, "0"c)
				lo_SB.Insert(20, ls)
				'-- (33-44) Total Credit Entry dollar amount in this batch
				ls = Format(lc_TotalCreditByBatch, "0.00")
				ls = Support.cGen.FilterString(ls, ".")
				ls = ls.PadLeft(12, "0"c)
				lo_SB.Insert(32, ls)
				'-- (45-54) Company ID
				Select Case CByte(go_Company.GetSetting("Direct Deposit", "Company Id Option", CStr(Support.cEnumB.CompanyIdOption.FederalTaxId)))
					Case Support.cEnumB.CompanyIdOption.FederalTaxId : ls = "1" & go_Company.GetSetting("Federal", "EIN", "")
					Case Support.cEnumB.CompanyIdOption.Duns : ls = "3" & go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
					Case Support.cEnumB.CompanyIdOption.Other : ls = "9" & go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
				End Select
				ls = Support.cGen.FilterString(ls, "- ,.")
				lo_SB.Insert(44, ls)
				'-- (55-79) Reserved positions
				lo_SB.Insert(54, New String(" "c, 25))
				'-- (80-87) Originating ACH
				lo_SB.Insert(79, ms_OriginatingACH)
				'-- (87-93) Batch #
				lo_SB.Insert(87, CStr(mi_BatchCount).PadLeft(7, "0"c))
				'-- End
				mi_LineCount += 1
				lo_SB.Length = TOTAL_RECORD_POSITIONS
				ao_Stream.WriteLine(lo_SB)

				'-- Write to the log
				mi_LogIndex += 1
				ReDim Preserve ms_Log(mi_LogIndex)
				ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-INT items processed: " & CStr(li_NumProcessed)
				If li_NumSkippedProcessed > 0 Then
					mi_LogIndex += 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-INT items skipped because they were already processed: " & CStr(li_NumSkippedProcessed)
				End If
				If li_NumZero > 0 Then
					mi_LogIndex += 1
					ReDim Preserve ms_Log(mi_LogIndex)
					ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-INT items skipped because the amount is zero: " & CStr(li_NumZero)
				End If
				' The unauthorized count is logged only when the program uses per-user
				' permissions.
				If CInt(go_Program.GetSetting("Program", "Authorization", CStr(Support.cEnumB.ProgramAuthorization.OneCo))) = Support.cEnumB.ProgramAuthorization.Permissions Then
					If li_NumUnauthorized > 0 Then
						mi_LogIndex += 1
						ReDim Preserve ms_Log(mi_LogIndex)
						ms_Log(mi_LogIndex) = vbTab & "Total Form 1099-INT items skipped because you don't have permission: " & CStr(li_NumUnauthorized)
					End If
				End If
			Next

			'-- Checks where data (for reporting purposes)
			mb_CoHasData = True
		End If    'If Form 1099-INT items exist
	End Sub

#End Region

End Class
