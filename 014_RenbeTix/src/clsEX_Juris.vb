Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
''' <summary>
''' Journal export in the ten-column comma-separated layout, covering payroll, tax deposits,
''' deduction payments and 1099 payments.
''' </summary>
Public Class clsEX_Juris
#Region "Attributes"
	''' <summary>
	''' One shared log for the class. ShowReport always reports the most recent DoExport call.
	''' </summary>
	Private Shared mu_Log As clsRpMC_ExLog.ExLogType

#End Region

#Region "Export"
	''' <summary>
	''' Writes one quoted, comma-separated row of ten columns per posting for every enabled section,
	''' between the start and end dates inclusive. It fills the shared log that ShowReport displays.
	''' </summary>
	Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date)
		Dim lo_Command As New OleDb.OleDbCommand
		Dim lo_DA As OleDb.OleDbDataAdapter
		Dim lo_DR As OleDb.OleDbDataReader
		Dim ldb_PayChecks As Boolean
		Dim ldb_Amount As Decimal
		Dim li_CkAct As Integer
		' Slots are indexed by check account Id, not by position. Active Ids 1 and 3 give an upper
		' bound of 3 and four slots, 0 to 3.
		Dim lai_CkAct(0) As Integer	'' most installations only have 1

		lo_Command.Connection = go_Company.Connection


		' Settings are stored as strings: "1" converts to True and "0" to False.
		ldb_PayChecks = CBool(ao_Ex.GetSetting("Include All Items", "0"))

		'   Get check numbering information
		'       = To Be Printed / New
		Dim ls_CheckNumberOption As String = ao_Ex.GetSetting("Check Number Option", "Existing")
		Dim li_NextCkNumber As Integer = CInt(ao_Ex.GetSetting("Next Check Number", "0"))
		' This runs before the Try, so a failure reading check accounts is not turned into a
		' logged result here.
		lo_Command.CommandText = "SELECT Id FROM aCkAct"
		lo_DR = lo_Command.ExecuteReader
		Do While lo_DR.Read
			li_CkAct = CInt(lo_DR("Id"))
			' ReDim without Preserve clears the slots. That only works because every slot is
			' filled from settings in the loop below, after the largest Id is known.
			If li_CkAct > lai_CkAct.GetUpperBound(0) Then ReDim lai_CkAct(li_CkAct)
		Loop
		lo_DR.Close()
		For li_CkAct = 0 To lai_CkAct.GetUpperBound(0)
			' Each check account keeps its own next-number counter under the setting "Next Check
			' Number: " plus its Id. A missing setting starts that account at 0.
			lai_CkAct(li_CkAct) = CInt(ao_Ex.GetSetting("Next Check Number: " & li_CkAct, "0"))
		Next li_CkAct

		' Every log field is reset, because the shared log would otherwise carry counts and flags
		' from an earlier run.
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
		' Cleared so that accounts missing in an earlier run are not reported again.
		ao_Ex.MissingAccountAL.Clear()

		Dim lo_TW As System.IO.StreamWriter = Nothing
		Try

			Dim ls_File As String = ao_Ex.GetSetting("Export File", "")
			' The writer is created inside the Try so that an unusable path is reported through
			' the log result. An existing file at the path is overwritten.
			lo_TW = New System.IO.StreamWriter(ls_File)

			Dim li_Ct As Integer

			' Payroll
			If CBool(ao_Ex.GetSetting("Include Payroll", "1")) Then
				mu_Log.IsPyActive = True
				Dim lo_Em As clsEm
				Dim lo_Py As clsPy
				Dim lo_PyDed As clsPyDed
				Dim lo_PyInc As clsPyInc
				' New check numbers follow the query order: employee list position here, then pay
				' date and recipient list position for 1099 payments. Tax and deduction payments
				' have no ORDER BY, so their numbering follows whatever order the provider
				' returns.
				lo_Command.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND aPy.Status = " & 1 & " ORDER BY aEm.ListPosition"
				lo_DA = New OleDb.OleDbDataAdapter
				lo_DA.SelectCommand = lo_Command
				Dim lo_DT As New DataTable
				lo_DA.Fill(lo_DT)
				fMain.ProgressStart("Exporting Payroll Data:", lo_DT.Rows.Count)
				li_Ct =0
				For Each lo_DR1 As DataRow In lo_DT.Rows
					li_Ct += 1
					fMain.ProgressUpdate(li_Ct, "")
					lo_Py = New clsPy(CInt(lo_DR1("Id")), False)
					' With "Include All Items" on, items already flagged as exported are written
					' again. In "New" mode they also receive fresh check numbers.
					If ldb_PayChecks Or Not BitCheck(lo_Py.Switches, cEnum.PySwitches.Exported) Then
						mu_Log.PyCount += 1
						lo_Em = New clsEm(lo_Py.IdEm, False)

						'    Calculate the checknumber
						Dim ls_CheckNumber As String
						Select Case ls_CheckNumberOption
							Case "Existing"
								' A negative stored check number is written as "0".
								If lo_Py.CheckNumber < 0 Then
									ls_CheckNumber = "0"
								Else
									ls_CheckNumber = lo_Py.CheckNumber
								End If
							Case "To Be Printed"
								ls_CheckNumber = "PRINT"
							Case Else
								' Any option other than "Existing" or "To Be Printed" takes the
								' next number for the item's check account and saves it on the
								' record. The counter then moves on by one. The item's IdCkAct
								' must be between 0 and the largest active Id, or the lookup
								' throws and the export ends as CANT_WRITE_DATA.
								lo_Py.CheckNumber = lai_CkAct(lo_Py.IdCkAct)
								lo_Py.SaveCheckNumber()
								ls_CheckNumber = lo_Py.CheckNumber
								lai_CkAct(lo_Py.IdCkAct) += 1
						End Select

						For Each lo_PyInc In lo_Py.IncAL
							If lo_PyInc.Amount <> 0 Then
								' ls_File is reused from here on to hold the account number. The
								' writer already holds the export path, so overwriting it does not
								' affect output.
								ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PY_EMS, cEnum.ExFamily.INCOME, lo_PyInc.IdCoInc)
								' A missing account is recorded but the row is still written, with
								' an empty quoted account field.
								If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
									ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PY_EMS, cEnum.ExFamily.INCOME, lo_PyInc.IdCoInc)
								End If

								'    Column 1 = Account Number
								lo_TW.Write("""" & ls_File & """" & ",")
								'    Column 2 = PayDate
								lo_TW.Write("""" & Format(lo_Py.PayDate, "MM/dd/yyyy") & """" & ",")
								'    Column 3 = ID
								'    Column 4 = Split Amount
								'    Column 5 = Split Description
								lo_TW.Write("" & "," & "" & "," & "" & ",")
								'    Column 6 = Check Number
								lo_TW.Write("""" & ls_CheckNumber & """" & ",")
								'    Column 7 = Amount (income negative)
								lo_TW.Write("""" & Format(lo_PyInc.Amount, "0.00") & """" & ",")
								'    Column 8 = Post at LDE (N/Y)
								'    Column 9 = Post in JV (N/Y)
								lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
								'    Column 10 = Description (max of 100)
								lo_TW.WriteLine("""" & lo_PyInc.Title & """")
							End If
						Next

						' Deductions
						For Each lo_PyDed In lo_Py.DedAL
							If lo_PyDed.Payer = cEnum.DedPayer.Employer Then
								' For Calculation 15 the amount is computed from the pay date
								' instead of being taken from the stored Amount. The employee loop
								' below uses the same rule.
								If lo_PyDed.Calculation = 15 Then
									ldb_Amount = clsPy.CalculateCoDed(lo_PyDed, lo_Py.PayDate)
								Else
									ldb_Amount = lo_PyDed.Amount
								End If
								ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PY_EMS, cEnum.ExFamily.EMPLOYER_DEDUCTION, lo_PyDed.IdCoDed)
								If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
									ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PY_EMS, cEnum.ExFamily.EMPLOYER_DEDUCTION, lo_PyDed.IdCoDed)
								End If
								'    Column 1 = Account Number
								lo_TW.Write("""" & ls_File & """" & ",")
								'    Column 2 = PayDate
								lo_TW.Write("""" & Format(lo_Py.PayDate, "MM/dd/yyyy") & """" & ",")
								'    Column 3 = ID
								'    Column 4 = Split Amount
								'    Column 5 = Split Description
								lo_TW.Write("" & "," & "" & "," & "" & ",")
								'    Column 6 = Check Number
								lo_TW.Write("""" & ls_CheckNumber & """" & ",")
								'    Column 7 = Amount (income negative)
								lo_TW.Write("""" & Format(ldb_Amount, "0.00") & """" & ",")
								'    Column 8 = Post at LDE (N/Y)
								'    Column 9 = Post in JV (N/Y)
								lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
								'    Column 10 = Description (max of 100)
								lo_TW.WriteLine("""" & lo_PyDed.Title & """")
							End If
						Next lo_PyDed


						' Net Pay
						ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PY_EMS, cEnum.ExFamily.NET_PAY, 1)
						If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
							ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PY_EMS, cEnum.ExFamily.NET_PAY, 1)
						End If
						'    Column 1 = Account Number
						lo_TW.Write("""" & ls_File & """" & ",")
						'    Column 2 = PayDate
						lo_TW.Write("""" & Format(lo_Py.PayDate, "MM/dd/yyyy") & """" & ",")
						'    Column 3 = ID
						'    Column 4 = Split Amount
						'    Column 5 = Split Description
						lo_TW.Write("" & "," & "" & "," & "" & ",")
						'    Column 6 = Check Number
						lo_TW.Write("""" & ls_CheckNumber & """" & ",")
						'    Column 7 = Amount (income negative)
						lo_TW.Write("""" & Format(-lo_Py.NetPay, "0.00") & """" & ",")
						'    Column 8 = Post at LDE (N/Y)
						'    Column 9 = Post in JV (N/Y)
						lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
						'    Column 10 = Description (max of 100)
						lo_TW.WriteLine("""" & "Net Pay" & """")

						' Employee Deductions
						For Each lo_PyDed In lo_Py.DedAL
							' This loop has no payer filter. Employer-paid deductions written
							' above as positive appear again here negated.
							If lo_PyDed.Calculation = 15 Then
								ldb_Amount = clsPy.CalculateCoDed(lo_PyDed, lo_Py.PayDate)
							Else
								ldb_Amount = lo_PyDed.Amount
							End If
							ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PY_EMS, cEnum.ExFamily.DEDUCTION, lo_PyDed.IdCoDed)
							If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
								ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PY_EMS, cEnum.ExFamily.DEDUCTION, lo_PyDed.IdCoDed)
							End If
							'    Column 1 = Account Number
							lo_TW.Write("""" & ls_File & """" & ",")
							'    Column 2 = PayDate
							lo_TW.Write("""" & Format(lo_Py.PayDate, "MM/dd/yyyy") & """" & ",")
							'    Column 3 = ID
							'    Column 4 = Split Amount
							'    Column 5 = Split Description
							lo_TW.Write("" & "," & "" & "," & "" & ",")
							'    Column 6 = Check Number
							lo_TW.Write("""" & ls_CheckNumber & """" & ",")
							'    Column 7 = Amount (income negative)
							lo_TW.Write("""" & Format(-ldb_Amount, "0.00") & """" & ",")
							'    Column 8 = Post at LDE (N/Y)
							'    Column 9 = Post in JV (N/Y)
							lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
							'    Column 10 = Description (max of 100)
							lo_TW.WriteLine("""" & lo_PyDed.Title & """")
						Next lo_PyDed

						' Non-Monetary Items
						For Each lo_PyInc In lo_Py.IncAL
							' Non-monetary income already went out positive in the income loop,
							' since that loop filters only on a nonzero amount. This negated row
							' offsets it, so 50.00 appears once as 50.00 and once as -50.00.
							If lo_PyInc.Amount <> 0 And lo_PyInc.NonMonetary Then
								ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PY_EMS, cEnum.ExFamily.NONMONETARY, lo_PyInc.IdCoInc)
								If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
									ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PY_EMS, cEnum.ExFamily.NONMONETARY, lo_PyInc.IdCoInc)
								End If
								'    Column 1 = Account Number
								lo_TW.Write("""" & ls_File & """" & ",")
								'    Column 2 = PayDate
								lo_TW.Write("""" & Format(lo_Py.PayDate, "MM/dd/yyyy") & """" & ",")
								'    Column 3 = ID
								'    Column 4 = Split Amount
								'    Column 5 = Split Description
								lo_TW.Write("" & "," & "" & "," & "" & ",")
								'    Column 6 = Check Number
								lo_TW.Write("""" & ls_CheckNumber & """" & ",")
								'    Column 7 = Amount (income negative)
								lo_TW.Write("""" & Format(-lo_PyInc.Amount, "0.00") & """" & ",")
								'    Column 8 = Post at LDE (N/Y)
								'    Column 9 = Post in JV (N/Y)
								lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
								'    Column 10 = Description (max of 100)
								lo_TW.WriteLine("""" & lo_PyInc.Title & """")
							End If
						Next

						' The exported flag is set per item as soon as its rows are written,
						' before the file is closed. A later failure leaves earlier items flagged.
						lo_Py.ThrowSwitch(cEnum.PySwitches.Exported, True)
					Else
						mu_Log.PySkipped += 1
					End If

				Next lo_DR1
			Else
				mu_Log.IsPyActive = False
			End If
			' ProgressEnd runs whether or not the payroll block ran. The same applies after each
			' block.
			fMain.ProgressEnd()

			If CBool(ao_Ex.GetSetting("Include Tax Deposits", "0")) Then
				mu_Log.IsPmtTaxActive = True
				Dim lo_Pmt As clsPmt
				Dim lo_PmtLine As clsPmtLine
				Dim lo_CoDpo As clsCoDpo
				' TaxDed = 1 selects tax deposits. The deduction payment block uses 2 with an
				' otherwise identical query.
				lo_Command.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND aCoDpo.TaxDed = " & 1 & " AND aPmt.Status = " & 1
				lo_DA = New OleDb.OleDbDataAdapter
				lo_DA.SelectCommand = lo_Command
				Dim lo_DT As New DataTable
				lo_DA.Fill(lo_DT)
				fMain.ProgressStart("Exporting Tax Deposit Data:", lo_DT.Rows.Count)
				li_Ct = 0
				For Each lo_DR1 As DataRow In lo_DT.Rows
					li_Ct += 1
					fMain.ProgressUpdate(li_Ct, "")
					lo_Pmt = New clsPmt(CInt(lo_DR1("Id")), True)
					If ldb_PayChecks Or Not BitCheck(lo_Pmt.Switches, cEnum.PySwitches.Exported) Then
						mu_Log.PmtTaxCount += 1
						lo_CoDpo = New clsCoDpo(lo_Pmt.IdCoDpo)

						'    Calculate the checknumber
						Dim ls_CheckNumber As String
						Select Case ls_CheckNumberOption
							Case "Existing"
								If lo_Pmt.CheckNumber < 0 Then
									ls_CheckNumber = "0"
								Else
									ls_CheckNumber = lo_Pmt.CheckNumber
								End If
							Case "To Be Printed"
								ls_CheckNumber = "PRINT"
							Case Else
								lo_Pmt.CheckNumber = lai_CkAct(lo_Pmt.IdCkAct)
								lo_Pmt.SaveCheckNumber()
								ls_CheckNumber = lo_Pmt.CheckNumber
								lai_CkAct(lo_Pmt.IdCkAct) += 1
						End Select

						' - Payment Lines
						For Each lo_PmtLine In lo_Pmt.LineAL
							If lo_PmtLine.Amount <> 0 Then
								ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PMT_DPO, cEnum.ExFamily.DEPOSIT_PAYMENT_ITEM, lo_PmtLine.IdCoDpoLine)
								If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
									ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PMT_DPO, cEnum.ExFamily.DEPOSIT_PAYMENT_ITEM, lo_PmtLine.IdCoDpoLine)
								End If
								'    Column 1 = Account Number
								lo_TW.Write("""" & ls_File & """" & ",")
								'    Column 2 = DateOfPayment
								lo_TW.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & """" & ",")
								'    Column 3 = ID
								'    Column 4 = Split Amount
								'    Column 5 = Split Description
								lo_TW.Write("" & "," & "" & "," & "" & ",")
								'    Column 6 = Check Number
								lo_TW.Write("""" & ls_CheckNumber & """" & ",")
								'    Column 7 = Amount (income negative)
								lo_TW.Write("""" & Format(lo_PmtLine.Amount, "0.00") & """" & ",")
								'    Column 8 = Post at LDE (N/Y)
								'    Column 9 = Post in JV (N/Y)
								lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
								'    Column 10 = Description (max of 100)
								lo_TW.WriteLine("""" & lo_PmtLine.Title & """")
							End If
						Next lo_PmtLine

						' - Agency Liabilities
						ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PMT_DPO, cEnum.ExFamily.AGENCY_LIABILITY, lo_Pmt.IdCoDpo)
						If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
							ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PMT_DPO, cEnum.ExFamily.AGENCY_LIABILITY, lo_Pmt.IdCoDpo)
						End If
						'    Column 1 = Account Number
						lo_TW.Write("""" & ls_File & """" & ",")
						'    Column 2 = DateOfPayment
						lo_TW.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & """" & ",")
						'    Column 3 = ID
						'    Column 4 = Split Amount
						'    Column 5 = Split Description
						lo_TW.Write("" & "," & "" & "," & "" & ",")
						'    Column 6 = Check Number
						lo_TW.Write("""" & ls_CheckNumber & """" & ",")
						'    Column 7 = Amount 
						lo_TW.Write("""" & Format(-lo_Pmt.PaymentAmount, "0.00") & """" & ",")
						'    Column 8 = Post at LDE (N/Y)
						'    Column 9 = Post in JV (N/Y)
						lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
						'    Column 10 = Description (max of 100)
						lo_TW.WriteLine("""" & "Deposit Amount" & """")

						' - Payment Corrections
						For Each lo_PmtLine In lo_Pmt.LineAL
							'     - Payment Corrections
							If lo_PmtLine.Amount <> 0 And lo_PmtLine.IsRefund Then
								ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PMT_DPO, cEnum.ExFamily.REFUND, lo_PmtLine.IdCoDpoLine)
								If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
									ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PMT_DPO, cEnum.ExFamily.REFUND, lo_PmtLine.IdCoDpoLine)
								End If
								'    Column 1 = Account Number
								lo_TW.Write("""" & ls_File & """" & ",")
								'    Column 2 = DateOfPayment
								lo_TW.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & """" & ",")
								'    Column 3 = ID
								'    Column 4 = Split Amount
								'    Column 5 = Split Description
								lo_TW.Write("" & "," & "" & "," & "" & ",")
								'    Column 6 = Check Number
								lo_TW.Write("""" & ls_CheckNumber & """" & ",")
								'    Column 7 = Amount 
								lo_TW.Write("""" & Format(-lo_PmtLine.Amount, "0.00") & """" & ",")
								'    Column 8 = Post at LDE (N/Y)
								'    Column 9 = Post in JV (N/Y)
								lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
								'    Column 10 = Description (max of 100)
								lo_TW.WriteLine("""" & lo_PmtLine.Title & """")
							End If
						Next	'   lo_PmtLine
						lo_Pmt.ThrowSwitch(cEnum.PySwitches.Exported, True)
					Else
						mu_Log.PmtTaxSkipped += 1
					End If
				Next lo_DR1
			End If

			fMain.ProgressEnd()
			If CBool(ao_Ex.GetSetting("Include Deduction Payments", "0")) Then
				mu_Log.IsPmtDedActive = True
				Dim lo_Pmt As clsPmt
				Dim lo_PmtLine As clsPmtLine
				Dim lo_CoDpo As clsCoDpo
				lo_Command.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & "WHERE DateOfPayment BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND aCoDpo.TaxDed = " & 2 & " AND aPmt.Status = " & 1
				lo_DA = New OleDb.OleDbDataAdapter
				lo_DA.SelectCommand = lo_Command
				Dim lo_DT As New DataTable
				lo_DA.Fill(lo_DT)
				fMain.ProgressStart("Exporting Deposit Payment Data:", lo_DT.Rows.Count)
				li_Ct = 0
				For Each lo_DR1 As DataRow In lo_DT.Rows
					li_Ct += 1
					fMain.ProgressUpdate(li_Ct, "")
					lo_Pmt = New clsPmt(CInt(lo_DR1("Id")), True)
					If ldb_PayChecks Or Not BitCheck(lo_Pmt.Switches, cEnum.PySwitches.Exported) Then
						mu_Log.PmtDedCount += 1
						lo_CoDpo = New clsCoDpo(lo_Pmt.IdCoDpo)

						'    Calculate the checknumber
						Dim ls_CheckNumber As String
						Select Case ls_CheckNumberOption
							Case "Existing"
								If lo_Pmt.CheckNumber < 0 Then
									ls_CheckNumber = "0"
								Else
									ls_CheckNumber = lo_Pmt.CheckNumber
								End If
							Case "To Be Printed"
								ls_CheckNumber = "PRINT"
							Case Else
								lo_Pmt.CheckNumber = lai_CkAct(lo_Pmt.IdCkAct)
								lo_Pmt.SaveCheckNumber()
								ls_CheckNumber = lo_Pmt.CheckNumber
								lai_CkAct(lo_Pmt.IdCkAct) += 1
						End Select

						' - Payment Lines
						For Each lo_PmtLine In lo_Pmt.LineAL
							If lo_PmtLine.Amount <> 0 Then
								ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.DED_DPO, cEnum.ExFamily.DEPOSIT_PAYMENT_ITEM, lo_PmtLine.IdCoDpoLine)
								If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
									ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.DED_DPO, cEnum.ExFamily.DEPOSIT_PAYMENT_ITEM, lo_PmtLine.IdCoDpoLine)
								End If
								'    Column 1 = Account Number
								lo_TW.Write("""" & ls_File & """" & ",")
								'    Column 2 = PayDate
								lo_TW.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & """" & ",")
								'    Column 3 = ID
								'    Column 4 = Split Amount
								'    Column 5 = Split Description
								lo_TW.Write("" & "," & "" & "," & "" & ",")
								'    Column 6 = Check Number
								lo_TW.Write("""" & ls_CheckNumber & """" & ",")
								'    Column 7 = Amount (income negative)
								lo_TW.Write("""" & Format(lo_PmtLine.Amount, "0.00") & """" & ",")
								'    Column 8 = Post at LDE (N/Y)
								'    Column 9 = Post in JV (N/Y)
								lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
								'    Column 10 = Description (max of 100)
								lo_TW.WriteLine("""" & lo_PmtLine.Title & """")
							End If
						Next	'   lo_PmtLine

						' - Agency Liabilities
						ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.DED_DPO, cEnum.ExFamily.AGENCY_LIABILITY, lo_Pmt.IdCoDpo)
						If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
							ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.DED_DPO, cEnum.ExFamily.AGENCY_LIABILITY, lo_Pmt.IdCoDpo)
						End If
						'    Column 1 = Account Number
						lo_TW.Write("""" & ls_File & """" & ",")
						'    Column 2 = PayDate
						lo_TW.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & """" & ",")
						'    Column 3 = ID
						'    Column 4 = Split Amount
						'    Column 5 = Split Description
						lo_TW.Write("" & "," & "" & "," & "" & ",")
						'    Column 6 = Check Number
						lo_TW.Write("""" & ls_CheckNumber & """" & ",")
						'    Column 7 = Amount (income negative)
						lo_TW.Write("""" & Format(-lo_Pmt.PaymentAmount, "0.00") & """" & ",")
						'    Column 8 = Post at LDE (N/Y)
						'    Column 9 = Post in JV (N/Y)
						lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
						'    Column 10 = Description (max of 100)
						lo_TW.WriteLine("""" & "Payment Amount" & """")

						' - Payment Corrections
						For Each lo_PmtLine In lo_Pmt.LineAL
							'     - Payment Corrections
							If lo_PmtLine.Amount <> 0 And lo_PmtLine.IsRefund Then
								ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.DED_DPO, cEnum.ExFamily.REFUND, lo_PmtLine.IdCoDpoLine)
								If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
									ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.DED_DPO, cEnum.ExFamily.REFUND, lo_PmtLine.IdCoDpoLine)
								End If
								'    Column 1 = Account Number
								lo_TW.Write("""" & ls_File & """" & ",")
								'    Column 2 = PayDate
								lo_TW.Write("""" & Format(lo_Pmt.DateOfPayment, "MM/dd/yyyy") & """" & ",")
								'    Column 3 = ID
								'    Column 4 = Split Amount
								'    Column 5 = Split Description
								lo_TW.Write("" & "," & "" & "," & "" & ",")
								'    Column 6 = Check Number
								lo_TW.Write("""" & ls_CheckNumber & """" & ",")
								'    Column 7 = Amount (income negative)
								lo_TW.Write("""" & Format(-lo_PmtLine.Amount, "0.00") & """" & ",")
								'    Column 8 = Post at LDE (N/Y)
								'    Column 9 = Post in JV (N/Y)
								lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
								'    Column 10 = Description (max of 100)
								lo_TW.WriteLine("""" & lo_PmtLine.Title & """")
							End If
						Next	'   lo_PmtLine
						lo_Pmt.ThrowSwitch(cEnum.PySwitches.Exported, True)
					Else
						mu_Log.PmtDedSkipped += 1
					End If
				Next lo_DR1
			End If
			fMain.ProgressEnd()

			' Form 1099
			If CBool(ao_Ex.GetSetting("Include Form 1099", "0")) Then
				mu_Log.IsPaActive = True
				Dim lo_Pa As clsPa
				Dim lo_PaCmp As clsPaCmp
				Dim lo_PaTax As clsPaTax
				Dim lo_Rc As clsRc
				lo_Command.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & "WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & ad_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND aPa.Status = " & 1 & " ORDER BY aPa.PayDate, aRc.ListPosition"
				lo_DA = New OleDb.OleDbDataAdapter
				lo_DA.SelectCommand = lo_Command
				Dim lo_DT As New DataTable
				lo_DA.Fill(lo_DT)
				fMain.ProgressStart("Exporting Form 1099 Data:", lo_DT.Rows.Count)
				li_Ct = 0
				For Each lo_DR1 As DataRow In lo_DT.Rows
					li_Ct += 1
					fMain.ProgressUpdate(li_Ct, "")
					lo_Pa = New clsPa(CInt(lo_DR1("Id")), False)

					If ldb_PayChecks Or Not BitCheck(lo_Pa.Switches, cEnum.PySwitches.Exported) Then
						mu_Log.PaCount += 1
						lo_Rc = New clsRc(lo_Pa.IdRc)

						'    Calculate the checknumber
						Dim ls_CheckNumber As String
						Select Case ls_CheckNumberOption
							Case "Existing"
								If lo_Pa.CheckNumber < 0 Then
									ls_CheckNumber = "0"
								Else
									ls_CheckNumber = lo_Pa.CheckNumber
								End If
							Case "To Be Printed"
								ls_CheckNumber = "PRINT"
							Case Else
								lo_Pa.CheckNumber = lai_CkAct(lo_Pa.IdCkAct)
								lo_Pa.SaveCheckNumber()
								ls_CheckNumber = lo_Pa.CheckNumber
								lai_CkAct(lo_Pa.IdCkAct) += 1
						End Select

						' Monetary
						For Each lo_PaCmp In lo_Pa.CmpAL
							If lo_PaCmp.Amount <> 0 Then
								ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PA_CMP, cEnum.ExFamily.MONETARY, lo_PaCmp.IdCoCmp)
								If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
									ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PA_CMP, cEnum.ExFamily.MONETARY, lo_PaCmp.IdCoCmp)
								End If
								'    Column 1 = Account Number
								lo_TW.Write("""" & ls_File & """" & ",")
								'    Column 2 = Least Effective Date
								lo_TW.Write("""" & Format(lo_Pa.PayDate, "MM/dd/yyyy") & """" & ",")
								'    Column 3 = ID
								'    Column 4 = Split Amount
								'    Column 5 = Split Description
								lo_TW.Write("" & "," & "" & "," & "" & ",")
								'    Column 6 = Check Number
								lo_TW.Write("""" & ls_CheckNumber & """" & ",")
								'    Column 7 = Amount (income negative)
								lo_TW.Write("""" & Format(lo_PaCmp.Amount, "0.00") & """" & ",")
								'    Column 8 = Post at LDE (N/Y)
								'    Column 9 = Post in JV (N/Y)
								lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
								'    Column 10 = Description (max of 100)
								lo_TW.WriteLine("""" & lo_PaCmp.Title & """")
							End If
						Next

						' Net Pay
						ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PA_CMP, cEnum.ExFamily.NET_PAY, 1)
						If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
							ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PA_CMP, cEnum.ExFamily.NET_PAY, 1)
						End If
						'    Column 1 = Account Number
						lo_TW.Write("""" & ls_File & """" & ",")
						'    Column 2 = Least Effective Date
						lo_TW.Write("""" & Format(lo_Pa.PayDate, "MM/dd/yyyy") & """" & ",")
						'    Column 3 = ID
						'    Column 4 = Split Amount
						'    Column 5 = Split Description
						lo_TW.Write("" & "," & "" & "," & "" & ",")
						'    Column 6 = Check Number
						lo_TW.Write("""" & ls_CheckNumber & """" & ",")
						'    Column 7 = Amount (income negative)
						lo_TW.Write("""" & Format(-lo_Pa.NetPay, "0.00") & """" & ",")
						'    Column 8 = Post at LDE (N/Y)
						'    Column 9 = Post in JV (N/Y)
						lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
						'    Column 10 = Description (max of 100)
						lo_TW.WriteLine("""" & "Net Pay" & """")

						' Monetary Taxes
						For Each lo_PaTax In lo_Pa.TaxAL
							' Tax rows are written without a zero-amount filter, unlike the
							' component rows.
							ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PA_CMP, cEnum.ExFamily.TAX, lo_PaTax.IdCoTax)
							If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
								ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PA_CMP, cEnum.ExFamily.TAX, lo_PaTax.IdCoTax)
							End If
							'    Column 1 = Account Number
							lo_TW.Write("""" & ls_File & """" & ",")
							'    Column 2 = Least Effective Date
							lo_TW.Write("""" & Format(lo_Pa.PayDate, "MM/dd/yyyy") & """" & ",")
							'    Column 3 = ID
							'    Column 4 = Split Amount
							'    Column 5 = Split Description
							lo_TW.Write("" & "," & "" & "," & "" & ",")
							'    Column 6 = Check Number
							lo_TW.Write("""" & ls_CheckNumber & """" & ",")
							'    Column 7 = Amount (income negative)
							lo_TW.Write("""" & Format(-lo_PaTax.Amount, "0.00") & """" & ",")
							'    Column 8 = Post at LDE (N/Y)
							'    Column 9 = Post in JV (N/Y)
							lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
							'    Column 10 = Description (max of 100)
							lo_TW.WriteLine("""" & lo_PaTax.Title & """")
						Next	'   lo_PaTax


						' Non-Monetary Items
						For Each lo_PaCmp In lo_Pa.CmpAL
							If lo_PaCmp.Amount <> 0 And lo_PaCmp.NonMonetary Then
								ls_File = ao_Ex.GetAccount(ao_Ex.Identifier, cEnumB.ExCategory.PA_CMP, cEnum.ExFamily.NONMONETARY, lo_PaCmp.IdCoCmp)
								If IsNothing(ls_File) OrElse ls_File.Length = 0 Then
									ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.PA_CMP, cEnum.ExFamily.NONMONETARY, lo_PaCmp.IdCoCmp)
								End If
								'    Column 1 = Account Number
								lo_TW.Write("""" & ls_File & """" & ",")
								'    Column 2 = PayDate
								lo_TW.Write("""" & Format(lo_Pa.PayDate, "MM/dd/yyyy") & """" & ",")
								'    Column 3 = ID
								'    Column 4 = Split Amount
								'    Column 5 = Split Description
								lo_TW.Write("" & "," & "" & "," & "" & ",")
								'    Column 6 = Check Number
								lo_TW.Write("""" & ls_CheckNumber & """" & ",")
								'    Column 7 = Amount (income negative)
								lo_TW.Write("""" & Format(-lo_PaCmp.Amount, "0.00") & """" & ",")
								'    Column 8 = Post at LDE (N/Y)
								'    Column 9 = Post in JV (N/Y)
								lo_TW.Write("""" & "N" & """" & "," & """" & "N" & """" & ",")
								'    Column 10 = Description (max of 100)
								lo_TW.WriteLine("""" & lo_PaCmp.Title & """")
							End If
						Next
						lo_Pa.ThrowSwitch(cEnum.PySwitches.Exported, True)
					Else
						mu_Log.PaSkipped += 1
					End If
				Next lo_DR1
			Else
				mu_Log.IsPaActive = False
			End If
			fMain.ProgressEnd()

			lo_TW.Close()

			'   Update the check numbers
			For li_CkAct = 0 To lai_CkAct.GetUpperBound(0)
				ao_Ex.SaveSetting("Next Check Number: " & li_CkAct, CStr(lai_CkAct(li_CkAct)))
			Next li_CkAct

			' See if there was anything in that date range.
			If mu_Log.PyCount = 0 And mu_Log.PmtTaxCount = 0 And mu_Log.PmtDedCount = 0 And mu_Log.PaCount = 0 Then
				mu_Log.Result = cEnumB.ExResult.NOTHING_IN_RANGE
				mu_Log.Reason = "There was nothing found to export."
			Else
				mu_Log.Result = cEnumB.ExResult.OK
				mu_Log.Reason = ""
			End If
			' Missing accounts override both OK and NOTHING_IN_RANGE, so the report lists them in
			' either case.
			If ao_Ex.MissingAccountAL.Count > 0 Then
				mu_Log.Result = cEnumB.ExResult.ACCOUNT_MISSING
				mu_Log.Reason = "However, the account number for the following items was missing:"
			End If

		Catch lo_IOEx As System.IO.IOException
			' Write failures and all other exceptions end with the same result, with the exception
			' message as the reason.
			mu_Log.Result = cEnumB.ExResult.CANT_WRITE_DATA
			mu_Log.Reason = lo_IOEx.Message
		Catch lo_Ex As Exception
			mu_Log.Result = cEnumB.ExResult.CANT_WRITE_DATA
			mu_Log.Reason = lo_Ex.Message
		Finally
			If lo_TW IsNot Nothing Then lo_TW.Close()
			' This runs on every path, so the report can list missing accounts even after a
			' failure.
			mu_Log.MissingAL = ao_Ex.MissingAccountAL
		End Try

	End Sub

	''' <summary>
	''' Builds and shows the export log report from the state left by the last DoExport call.
	''' </summary>
	Public Shared Sub ShowReport()
		go_RpController = New clsRpController(cEnumR.RpIdentifier.MC_ExLog, "**", 0, Nothing)
		Call go_RpController.Generate(mu_Log)
		Call go_RpController.Display()
	End Sub
#End Region

End Class
