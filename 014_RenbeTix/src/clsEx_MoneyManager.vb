' Exports payroll checks drawn on one checking account within a date range to a line-tagged text
' file, then reports the outcome. DoExport first checks that every active income type and every
' active employer-paid deduction type has an account from the export object. If any is missing, it
' writes no file and records the gaps. Otherwise it writes a header and one record per check, with
' split lines for incomes and employer deductions. Results go into the shared log field, which
' ShowReport passes to the report controller, so the report reflects only the most recent DoExport
' call.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports System.Data
Imports System.Data.OleDb
Imports System.Web.Mail
Imports dotnetCHARTING

Public Class clsEx_MoneyManager
	'------------------------------------------------------------------------------- 
	'   Purpose: Export Payroll Data 
	'------------------------------------------------------------------------------- 

	Private Shared mu_Log As clsRpMC_ExLog.ExLogType

	Friend Shared Sub DoExport(ByVal ao_Ex As clsEx, _
				ByVal ad_DateStart As Date, _
				ByVal ad_DateEnd As Date)

		'---------------------------------------
		' Declare local variables
		'---------------------------------------
		Dim lo_Cmd As OleDbCommand
		Dim lo_DA As OleDbDataAdapter
		Dim lo_Pa As clsPy
		Dim k As Integer
		Dim lo_Em As clsEm
		Dim lo_PyInc As clsPyInc
		Dim lo_PyDed As clsPyDed
		Dim lo_DR As DataRow
		Dim lu_SW As IO.StreamWriter
		Dim ls_Account As String
		Dim lb_MissingAcct As Boolean
		Dim li_IdCkAct As Integer

		' The setting defaults to "1". This conversion runs before the Try, so a non-numeric value
		' raises to the caller instead of being logged.
		li_IdCkAct = CInt(ao_Ex.GetSetting("Checking Account", "1"))

		'---------------------------------------
		' Create OLE DB Command
		'---------------------------------------
		lo_Cmd = New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection

		'---------------------------------------
		' Update the Progress Log
		'---------------------------------------
		mu_Log.Identifier = cEnumB.ExIdentifier.MoneyManager
		mu_Log.ExportName = "Export to: " & ao_Ex.Title
		mu_Log.DateStart = ad_DateStart
		mu_Log.DateEnd = ad_DateEnd
		mu_Log.IdCkAct = li_IdCkAct
		mu_Log.IsPyActive = True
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

		' Cleared so that only this run's gaps are reported; the Finally block attaches this same
		' list to the log.
		ao_Ex.MissingAccountAL.Clear()

		Try
			lb_MissingAcct = False

			'-----------------------------------------------
			' Determine the GL Account Number for Payroll
			'-----------------------------------------------

			'---------------------------------------
			' Income Accounts
			'---------------------------------------
			lo_Cmd.CommandText = "SELECT Id FROM aCoInc WHERE Status = " & _
			cEnum.Status.Active

			lo_DA = New OleDbDataAdapter
			lo_DA.SelectCommand = lo_Cmd
			Dim lo_DT As New DataTable
			lo_DA.Fill(lo_DT)
			' Validation covers every active income type, not only those used by checks in the
			' date range.
			For Each lo_DR In lo_DT.Rows
				ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, _
				cEnumB.ExCategory.Payroll, _
				cEnum.ExFamily.PayrollIncome, _
				CInt(lo_DR.Item("Id")))

				If IsNothing(ls_Account) OrElse _
				 ls_Account.Length = 0 Then
					ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, _
					 cEnum.ExFamily.PayrollIncome, _
					 CInt(lo_DR.Item("Id")))
					lb_MissingAcct = True
				End If

			Next

			'---------------------------------------
			' Employer Deduction Accounts
			'---------------------------------------
			lo_Cmd.CommandText = "SELECT Id FROM aCoDed WHERE Status = " & _
				cEnum.Status.Active & _
				" AND Payer = " & _
				cEnum.DedPayer.Employer

			lo_DA = New OleDbDataAdapter
			lo_DA.SelectCommand = lo_Cmd
			lo_DT = New DataTable
			lo_DA.Fill(lo_DT)
			For Each lo_DR In lo_DT.Rows
				ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, _
				cEnumB.ExCategory.Payroll, _
				cEnum.ExFamily.PayrollDed, _
				CInt(lo_DR.Item("Id")))

				If IsNothing(ls_Account) OrElse _
				 ls_Account.Length = 0 Then
					ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, _
					cEnum.ExFamily.PayrollDed, _
					CInt(lo_DR.Item("Id")))
					lb_MissingAcct = True
				End If

			Next

			' Jumping to the label skips creating the file, so lu_SW stays Nothing and the Finally
			' block has nothing to close.
			If lb_MissingAcct Then
				GoTo TerminateRoutine
			End If

			'-------------------------------------------- ---
			' Create MoneyManager Data File
			'------------------------------------------------
			ls_Account = ao_Ex.GetSetting("Export File", "")

			'---------------------------------------
			' Create Text File
			'---------------------------------------
			lu_SW = New IO.StreamWriter(ls_Account)

			'---------------------------------------
			' Create Header Block
			'---------------------------------------
			lu_SW.WriteLine("C" & go_Company.Name)
			lu_SW.WriteLine("F" & go_Company.Database)
			lu_SW.WriteLine("I" & go_Company.GetSetting("Federal", "EIN", ""))


			' OleDb binds "?" placeholders by position, so the three parameters below must be
			' added in this order: start date, end date, checking account. Records come out by pay
			' date, then employee list position, then check id.
			lo_Cmd.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy " & _
			"ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN " & _
			"? AND ? AND aPy.IdCkAct = ?" & _
			" ORDER BY aPy.PayDate, aEm.ListPosition, " & _
			"aPy.Id"
			lo_Cmd.Parameters.Clear()
			lo_Cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = ad_DateStart
			lo_Cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = ad_DateEnd
			lo_Cmd.Parameters.Add("@IdCkAct", OleDbType.Integer).Value = li_IdCkAct

			lo_DA = New OleDbDataAdapter
			lo_DA.SelectCommand = lo_Cmd
			lo_DT = New DataTable
			lo_DA.Fill(lo_DT)
			fMain.ProgressStart("Exporting Payroll Data:", _
			CInt(lo_DT.Rows.Count))

			k = 0
			For Each lo_DR In lo_DT.Rows
				k = k + 1
				fMain.ProgressUpdate(k, "")
				lo_Pa = New clsPy(CInt(lo_DR.Item("Id")), False)
				mu_Log.PyCount = mu_Log.PyCount + 1
				lo_Em = New clsEm(lo_Pa.IdEm, False)

				lu_SW.WriteLine("R" & CStr(lo_Pa.Id))
				' Saved checks are written with the same marker as Deleted ones.
				Select Case lo_Pa.Status
					Case cEnum.Status.Active
						ls_Account = "XActive"
					Case cEnum.Status.Modified
						ls_Account = "XModified"
					Case cEnum.Status.Deleted
						ls_Account = "XDeleted"
					Case cEnum.Status.Saved
						ls_Account = "XDeleted"
				End Select
				lu_SW.WriteLine(ls_Account)

				lu_SW.WriteLine("D" & Format(lo_Pa.PayDate, "MM/dd/yyyy"))
				' Net pay is written negated as money leaving the account, e.g. 1234.5 becomes
				' "T-1234.50".
				lu_SW.WriteLine("T-" & Format(lo_Pa.NetPay, "0.00"))
				' A negative check number is written as N0.
				If lo_Pa.CheckNumber < 0 Then
					lu_SW.WriteLine("N" & "0")
				Else
					lu_SW.WriteLine("N" & CStr(lo_Pa.CheckNumber))
				End If

				If lo_Pa.CheckNumber > 0 Then
					ls_Account = CStr(lo_Pa.CheckNumber)
				Else
					ls_Account = "0"
				End If

				lu_SW.WriteLine("P" & lo_Em.Name.FormattedAs(go_Company.NameFormat))

				' Writes one A line per address line, from index 0 to the upper bound.
				For i As Integer = 0 To lo_Em.Address.Lines2.GetUpperBound(0)
					lu_SW.WriteLine("A" & lo_Em.Address.Lines2(i))
				Next

				'----------------------------------------
				' Incomes
				'----------------------------------------
				For Each lo_PyInc In lo_Pa.IncAL
					' Zero-amount incomes produce no split. Income amounts are negated, e.g. 500
					' becomes "$-500.00", while employer deductions below keep their sign.
					If lo_PyInc.Amount <> 0 Then
						ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, _
						cEnumB.ExCategory.Payroll, _
						cEnum.ExFamily.PayrollIncome, _
						lo_PyInc.IdCoInc)
						If Not IsNothing(ls_Account) AndAlso _
						ls_Account.Length > 0 Then
							lu_SW.WriteLine("S" & ls_Account)
							lu_SW.WriteLine("E" & lo_PyInc.Title)
							lu_SW.WriteLine("$" & Format(-lo_PyInc.Amount, "0.00"))
						Else
							' A gap found here is recorded but does not set lb_MissingAcct, so the
							' split is left out and the export can still be logged as successful.
							' The upfront check only covered active types, so an inactive type on
							' a check can reach this branch.
							ao_Ex.AddToMissingAccounts( _
							cEnumB.ExCategory.Payroll, _
							cEnum.ExFamily.PayrollIncome, lo_PyInc.IdCoInc)
						End If
					End If
				Next

				'----------------------------------------
				' Employer Deductions
				'----------------------------------------
				For Each lo_PyDed In lo_Pa.DedAL
					' Only employer-paid deductions become splits, and unlike incomes, zero
					' amounts are not filtered out.
					If lo_PyDed.Payer = cEnum.DedPayer.Employer Then
						ls_Account = ao_Ex.GetAccount(ao_Ex.Identifier, _
						cEnumB.ExCategory.Payroll, _
						cEnum.ExFamily.PayrollDed, _
						lo_PyDed.IdCoDed)
						If Not IsNothing(ls_Account) AndAlso _
						ls_Account.Length > 0 Then

							lu_SW.WriteLine("S" & ls_Account)
							lu_SW.WriteLine("E" & lo_PyDed.Title)
							lu_SW.WriteLine("$" & Format(lo_PyDed.Amount, "0.00"))
						Else
							ao_Ex.AddToMissingAccounts(cEnumB.ExCategory.Payroll, _
							cEnum.ExFamily.PayrollDed, lo_PyDed.IdCoDed)
						End If
					End If
				Next

				' "^" ends each check record.
				lu_SW.WriteLine("^")
			Next

			fMain.ProgressEnd()
			' This closes the file on the normal path; the Finally block also closes it when an
			' exception interrupts writing.
			lu_SW.Close()

			'-----------------------------------------
			' Establish export status
			'-----------------------------------------
TerminateRoutine:
			' The checks run in order: missing accounts first, then an empty result set, then
			' success. A run that finds no checks still writes the header-only file but is logged
			' as an installation error.
			If lb_MissingAcct Then
				mu_Log.Result = cEnumB.ExResult.InstallationError
				mu_Log.Reason = "The account number for the following " & _
				"items was missing:"
			ElseIf mu_Log.PyCount = 0 Then
				mu_Log.Result = cEnumB.ExResult.InstallationError
				mu_Log.Reason = "There was nothing found to export."
			Else
				mu_Log.Result = cEnumB.ExResult.Successful
				mu_Log.Reason = ""
			End If

		Catch eX As IO.IOException
			' IO errors and all other exceptions are logged the same way, with the exception
			' message as the reason.
			mu_Log.Result = cEnumB.ExResult.SystemError
			mu_Log.Reason = eX.Message
		Catch eX As Exception
			mu_Log.Result = cEnumB.ExResult.SystemError
			mu_Log.Reason = eX.Message
		Finally
			' Runs on every path, so the log always carries this run's missing-account list, even
			' after an exception.
			mu_Log.MissingAL = ao_Ex.MissingAccountAL
			If Not IsNothing(lu_SW) Then
				lu_SW.Close()
			End If
		End Try

	End Sub

	Public Shared Sub ShowReport()

		' Builds an export-log report controller; Generate then reads whatever the last DoExport
		' left in mu_Log.
		go_RpController = _
		  New clsRpController(cEnumR.RpIdentifier.EXPORT_LOG, "**", 0, Nothing)

		'---------------------------------------
		' Generate data for the report
		'---------------------------------------
		go_RpController.Generate(mu_Log)

		'---------------------------------------
		' Display Report
		'---------------------------------------
		go_RpController.Display()

	End Sub

End Class
