' Lists the printed payroll, 1099 and payment items on one checking account that have not yet
' cleared the bank, and lets the user tick the ones that have, then writes every row's cleared
' flag back to its own table. Fill runs five queries into mo_CheckAL and turns each entry into a
' list row whose hidden columns 6 and 7 hold the source and row id, which btnOK_Click reads back
' to pick the table and column to update. Ticking a row adjusts the account's BalanceCleared, and
' UpdateStatus shows the ending, cleared and difference figures. On OK the ending balance becomes
' the account balance and the account is saved.
#Region " Imports "

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

#End Region

Public Class frmCkReconcileClear

	''' <summary>
	''' Stores the account and report flag for use by Load and OK; the form is opened as an MDI
	''' child of fMain.
	''' </summary>
	Friend Sub New(ByVal ao_CkAct As Check.cCkAct, ByVal ab_RunReport As Boolean)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		Me.MdiParent = fMain

		mo_CkAct = ao_CkAct
		mb_RunReport = ab_RunReport
	End Sub

	Private mo_CkAct As Check.cCkAct
	''' <summary>
	''' Holds RegisterType entries in query order; Fill builds the list rows in that same order.
	''' </summary>
	Private mo_CheckAL As ArrayList
	''' <summary>
	''' Chooses what happens after OK: clear the form stack and run the report, or just pop back to
	''' the previous form.
	''' </summary>
	Private mb_RunReport As Boolean

	Private Sub frmCkReconcileClear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Text = " Reconcile Checking Account - " & mo_CkAct.Title

		' Centres the form horizontally in fMain at the top, and sizes it to the parent's client
		' height less 60 pixels.
		Me.Location = New Point(CInt(fMain.Width / 2 - Me.Width / 2), 1)
		Me.Height = fMain.ClientSize.Height - 60

		' Fill loads only uncleared items, so every row starts unchecked and BalanceCleared keeps
		' its incoming value until the user ticks something.
		Fill()

		UpdateStatus()
	End Sub

	Private Sub frmCkReconcileClear_Closing(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Runs on every way the form closes, including Cancel and both OK paths.
		go_FormStack.Pop()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Writes a flag for every listed row, not just the checked ones: checked rows get Cleared = 1
	''' and unchecked rows get 0.
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim lo_Cmd As New OleDb.OleDbCommand
		Dim li_Idx As Integer
		Dim lo_Item As ListViewItem
		Dim le_Source As cEnumB.RegisterSource
		Dim ls_Cleared As String
		Dim li_SubId As Integer

		lo_Cmd.Connection = go_Company.Connection
		For li_Idx = 0 To Me.lsv.Items.Count - 1
			lo_Item = Me.lsv.Items(li_Idx)
			' Column 6 holds the RegisterSource as integer text and column 7 the row id, both
			' written by the last loop in Fill.
			le_Source = CType(CInt(lo_Item.SubItems(6).Text), cEnumB.RegisterSource)
			li_SubId = CType(lo_Item.SubItems(7).Text, Integer)
			If lo_Item.Checked Then
				ls_Cleared = "1"
			Else
				ls_Cleared = "0"
			End If
			' Direct deposit and EFTPS rows use their own flag columns on the same aPmt row as the
			' check, so one aPmt record can carry three separate cleared flags.
			Select Case le_Source
				Case cEnumB.RegisterSource.PayEmployee
					lo_Cmd.CommandText = "UPDATE aPy SET Cleared = " & ls_Cleared & " WHERE Id = " & li_SubId
				Case cEnumB.RegisterSource.PayEmployeeDD
					lo_Cmd.CommandText = "UPDATE aPyDD SET Cleared = " & ls_Cleared & " WHERE Id = " & li_SubId
				Case cEnumB.RegisterSource.Pay1099
					lo_Cmd.CommandText = "UPDATE aPa SET Cleared = " & ls_Cleared & " WHERE Id = " & li_SubId
				Case cEnumB.RegisterSource.Pay1099DD
					lo_Cmd.CommandText = "UPDATE aPaDD SET Cleared = " & ls_Cleared & " WHERE Id = " & li_SubId
				Case cEnumB.RegisterSource.CheckDepositPayment,
						cEnumB.RegisterSource.CheckAdjustment
					lo_Cmd.CommandText = "UPDATE aPmt SET Cleared = " & ls_Cleared & " WHERE Id = " & li_SubId
				Case cEnumB.RegisterSource.DirectDeposit
					lo_Cmd.CommandText = "UPDATE aPmt SET DDCleared = " & ls_Cleared & " WHERE Id = " & li_SubId
				Case cEnumB.RegisterSource.EFTPS
					lo_Cmd.CommandText = "UPDATE aPmt SET EFTPSCleared = " & ls_Cleared & " WHERE Id = " & li_SubId
			End Select
			lo_Cmd.ExecuteNonQuery()
		Next li_Idx

		' The statement's ending balance becomes the account balance before saving, so the next
		' reconciliation starts from it.
		mo_CkAct.Balance = mo_CkAct.BalanceEnd

		mo_CkAct.Save()

		' In the report path the report is generated and shown only when SetDates returns True.
		If mb_RunReport Then
			go_FormStack.Clear()
			Me.Close()
			If go_RpController.SetDates Then
				go_RpController.Generate()
				go_RpController.Display()
			End If
		Else
			go_FormStack.PopWithoutShow()
			Me.Close()
		End If
	End Sub

	Private Sub Fill()
		Dim lo_Reg As RegisterType
		Dim lo_Item As ListViewItem
		Dim ls_SQL As String
		Dim lo_Cmd As OleDb.OleDbCommand
		Dim lo_DR As OleDb.OleDbDataReader
		Dim li_Idx As Integer
		Dim le_PayrollFormat As FormatName

		mo_CheckAL = New ArrayList

		' Reads the payroll name format from company settings, passing 7 as the default value.
		le_PayrollFormat = CType(CInt(go_Company.GetSetting("Check Options", "Payroll Name Format", CStr(7))), FormatName)

		' Employee paper checks: printed, on this account, uncleared, and with a positive check
		' portion. For example, NetPay 1000 with DDAmount 600 lists a 400.00 check, while DDAmount
		' 1000 leaves 0 and the row is excluded.
		ls_SQL = "SELECT aPy.Id, Cleared, PayDate, CheckNumber, NetPay, DDAmount, " &
				"Prefix, FirstName, MiddleName, LastName, Suffix " &
				"FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " &
				"WHERE aPy.Status = " & cEnum.PayrollStatus.Printed &
				" AND aPy.IdCkAct = " & mo_CkAct.Id &
				" AND Cleared = 0 " &
				"AND NetPay-DDAmount > 0 " &
				"ORDER BY CheckNumber"
		lo_Cmd = New OleDb.OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.CommandText = ls_SQL
		lo_DR = lo_Cmd.ExecuteReader
		Do While lo_DR.Read
			lo_Reg = New RegisterType
			With lo_Reg
				.Source = cEnumB.RegisterSource.PayEmployee
				.Id = CType(lo_DR("Id"), Integer)
				.Cleared = CType(lo_DR("Cleared"), Boolean)
				.Number = cGenB.CheckNumberAsString(CType(lo_DR("CheckNumber"), Integer))
				.PayDate = CType(lo_DR("PayDate"), Date)
				.Payee = cGen.FormatName(le_PayrollFormat, CType(lo_DR("FirstName"), String), CType(lo_DR("MiddleName"), String), CType(lo_DR("LastName"), String), CStr(lo_DR("Prefix")), CStr(lo_DR("Suffix")))
				.Amount = CType(lo_DR("NetPay"), Decimal) - CType(lo_DR("DDAmount"), Decimal)
				.Type = "Payroll Check"
			End With
			mo_CheckAL.Add(lo_Reg)
		Loop
		lo_DR.Close()

		' Employee direct deposit lines join back to their pay row for status, account and pay
		' date; Number shows the deposit account instead of a check number.
		ls_SQL = "SELECT aPyDD.Id, PayDate, aPyDD.Cleared, Account, Amount, " &
				"Prefix, FirstName, MiddleName, LastName, Suffix " &
				"FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDD ON aPy.Id = aPyDD.IdPy " &
				"WHERE aPy.Status = " & cEnum.PayrollStatus.Printed &
				" AND aPy.IdCkAct = " & mo_CkAct.Id &
				" AND aPyDD.Cleared = 0 " &
				"AND Amount > 0 " &
				"ORDER BY Account"
		lo_Cmd.CommandText = ls_SQL
		lo_DR = lo_Cmd.ExecuteReader
		Do While lo_DR.Read
			lo_Reg = New RegisterType
			With lo_Reg
				.Source = cEnumB.RegisterSource.PayEmployeeDD
				.Id = CType(lo_DR("Id"), Integer)
				.Cleared = CType(lo_DR("Cleared"), Boolean)
				.Number = CType(lo_DR("Account"), String)
				.PayDate = CType(lo_DR("PayDate"), Date)
				.Payee = cGen.FormatName(le_PayrollFormat, CType(lo_DR("FirstName"), String), CType(lo_DR("MiddleName"), String), CType(lo_DR("LastName"), String), CStr(lo_DR("Prefix")), CStr(lo_DR("Suffix")))
				.Amount = CType(lo_DR("Amount"), Decimal)
				.Type = "Payroll Drct Dep"
			End With
			mo_CheckAL.Add(lo_Reg)
		Loop
		lo_DR.Close()

		' The same check query as for employees, run against 1099 recipients (aRc) and their pay
		' rows (aPa).
		ls_SQL = "SELECT aPa.Id, Cleared, PayDate, CheckNumber, NetPay, DDAmount, " &
				"Prefix, FirstName, MiddleName, LastName, Suffix " &
				"FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " &
				"WHERE aPa.Status = " & cEnum.PayrollStatus.Printed &
				" AND aPa.IdCkAct = " & mo_CkAct.Id &
				" AND Cleared = 0 " &
				"AND NetPay-DDAmount > 0 " &
				"ORDER BY CheckNumber"
		lo_Cmd = New OleDb.OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.CommandText = ls_SQL
		lo_DR = lo_Cmd.ExecuteReader
		Do While lo_DR.Read
			lo_Reg = New RegisterType
			With lo_Reg
				.Source = cEnumB.RegisterSource.Pay1099
				.Id = CType(lo_DR("Id"), Integer)
				.Cleared = CType(lo_DR("Cleared"), Boolean)
				.Number = cGenB.CheckNumberAsString(CType(lo_DR("CheckNumber"), Integer))
				.PayDate = CType(lo_DR("PayDate"), Date)
				.Payee = cGen.FormatName(le_PayrollFormat, CType(lo_DR("FirstName"), String), CType(lo_DR("MiddleName"), String), CType(lo_DR("LastName"), String), CStr(lo_DR("Prefix")), CStr(lo_DR("Suffix")))
				.Amount = CType(lo_DR("NetPay"), Decimal) - CType(lo_DR("DDAmount"), Decimal)
				.Type = "Form 1099 Check"
			End With
			mo_CheckAL.Add(lo_Reg)
		Loop
		lo_DR.Close()

		' 1099 direct deposit lines, joined through aPa the same way as the employee deposit
		' lines.
		ls_SQL = "SELECT aPaDD.Id, aPa.PayDate, aPaDD.Cleared, aPaDD.Account, aPaDD.Amount, " &
				"Prefix, FirstName, MiddleName, LastName, Suffix " &
				"FROM (aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc) INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa " &
				"WHERE aPa.Status = " & cEnum.PayrollStatus.Printed &
				" AND aPa.IdCkAct = " & mo_CkAct.Id &
				" AND aPaDD.Cleared = 0 " &
				"AND Amount > 0 " &
				"ORDER BY aPaDD.Account"
		lo_Cmd.CommandText = ls_SQL
		lo_DR = lo_Cmd.ExecuteReader
		Do While lo_DR.Read
			lo_Reg = New RegisterType
			With lo_Reg
				.Source = cEnumB.RegisterSource.Pay1099DD
				.Id = CType(lo_DR("Id"), Integer)
				.Cleared = CType(lo_DR("Cleared"), Boolean)
				.Number = CType(lo_DR("Account"), String)
				.PayDate = CType(lo_DR("PayDate"), Date)
				.Payee = cGen.FormatName(le_PayrollFormat, CType(lo_DR("FirstName"), String), CType(lo_DR("MiddleName"), String), CType(lo_DR("LastName"), String), CStr(lo_DR("Prefix")), CStr(lo_DR("Suffix")))
				.Amount = CType(lo_DR("Amount"), Decimal)
				.Type = "Form 1099 Drct Dep"
			End With
			mo_CheckAL.Add(lo_Reg)
		Loop
		lo_DR.Close()

		' No cleared filter is applied here, because which cleared column matters depends on the
		' row's mode; the loop below checks it per row.
		ls_SQL = "SELECT aPmt.Id, DateOfPayment, Cleared, CheckNumber, PaymentAmount, " &
				"aPmt.DDIsActive, aPmt.DDAccount, DDAmount, DDCleared, " &
				"EFTPSIsActive, EFTPSNumber, EFTPSAmount, EFTPSCleared, Title, Payee, TaxDed " &
				"FROM aCoDpo " &
				"INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " &
				"WHERE aPmt.Status = " & cEnum.PayrollStatus.Printed &
				" AND aPmt.IdCkAct = " & mo_CkAct.Id
		lo_Cmd.CommandText = ls_SQL
		lo_DR = lo_Cmd.ExecuteReader
		Do While lo_DR.Read
			' Direct deposit takes precedence over EFTPS, which takes precedence over a check, so
			' each aPmt row yields at most one list entry.
			If CType(lo_DR("DDIsActive"), Boolean) Then
				If Not CType(lo_DR("DDCleared"), Boolean) Then
					lo_Reg = New RegisterType
					With lo_Reg
						.Source = cEnumB.RegisterSource.DirectDeposit
						.Id = CType(lo_DR("Id"), Integer)
						.Cleared = CType(lo_DR("DDCleared"), Boolean)
						.Number = CType(lo_DR("DDAccount"), String)
						.PayDate = CType(lo_DR("DateOfPayment"), Date)
						' A blank Payee falls back to the title in square brackets.
						If Trim(CStr(lo_DR("Payee"))) <> "" Then
							.Payee = CStr(lo_DR("Payee"))
						Else
							.Payee = "[" & CStr(lo_DR("Title")) & "]"
						End If
						.Amount = CType(lo_DR("DDAmount"), Decimal)
						.Type = "Payment Drct Dep"
					End With
					mo_CheckAL.Add(lo_Reg)
				End If
			ElseIf CType(lo_DR("EFTPSIsActive"), Boolean) Then
				If Not CType(lo_DR("EFTPSCleared"), Boolean) Then
					lo_Reg = New RegisterType
					With lo_Reg
						.Source = cEnumB.RegisterSource.EFTPS
						.Id = CType(lo_DR("Id"), Integer)
						.Cleared = CType(lo_DR("EFTPSCleared"), Boolean)
						.Number = CType(lo_DR("EFTPSNumber"), String)
						.PayDate = CType(lo_DR("DateOfPayment"), Date)
						If Trim(CStr(lo_DR("Payee"))) <> "" Then
							.Payee = CStr(lo_DR("Payee"))
						Else
							.Payee = "[" & CStr(lo_DR("Title")) & "]"
						End If
						.Amount = CType(lo_DR("EFTPSAmount"), Decimal)
						.Type = "Deposit EFTPS"
					End With
					mo_CheckAL.Add(lo_Reg)
				End If
			Else
				If Not CType(lo_DR("Cleared"), Boolean) Then
					lo_Reg = New RegisterType
					With lo_Reg
						.Source = cEnumB.RegisterSource.CheckDepositPayment
						.Id = CType(lo_DR("Id"), Integer)
						.Cleared = CType(lo_DR("Cleared"), Boolean)
						.Number = cGenB.CheckNumberAsString(CType(lo_DR("CheckNumber"), Integer))
						.PayDate = CType(lo_DR("DateOfPayment"), Date)
						If Trim(CStr(lo_DR("Payee"))) <> "" Then
							.Payee = CStr(lo_DR("Payee"))
						Else
							.Payee = "[" & CStr(lo_DR("Title")) & "]"
						End If
						.Amount = CType(lo_DR("PaymentAmount"), Decimal)
						' A TaxDed value of 2 labels the row "Payment Check"; any other value
						' labels it "Deposit Check".
						If CType(lo_DR("TaxDed"), Integer) = 2 Then
							.Type = "Payment Check"
						Else
							.Type = "Deposit Check"
						End If
					End With
					mo_CheckAL.Add(lo_Reg)
				End If
			End If
		Loop
		lo_DR.Close()

		' The first subitem is left blank for the checkbox. The amount is formatted as "0.00"
		' because lsv_ItemCheck parses that text back into a Decimal.
		For li_Idx = 0 To mo_CheckAL.Count - 1
			lo_Reg = CType(mo_CheckAL.Item(li_Idx), RegisterType)
			lo_Item = New ListViewItem()
			lo_Item.Checked = lo_Reg.Cleared
			lo_Item.SubItems(0).Text = ""
			lo_Item.SubItems.Add(lo_Reg.Number)
			lo_Item.SubItems.Add(Format(lo_Reg.PayDate, go_Company.DateFormat))
			lo_Item.SubItems.Add(lo_Reg.Payee)
			lo_Item.SubItems.Add(Format(lo_Reg.Amount, "0.00"))
			lo_Item.SubItems.Add(lo_Reg.Type)
			lo_Item.SubItems.Add(CStr(lo_Reg.Source))
			lo_Item.SubItems.Add(CStr(lo_Reg.Id))
			Me.lsv.Items.Add(lo_Item)
		Next li_Idx
	End Sub

	''' <summary>
	''' The difference is cleared minus ending; for example, cleared 1500.00 and ending 1525.50 show
	''' -25.50.
	''' </summary>
	Private Sub UpdateStatus()
		txtEnding.Text = Format(mo_CkAct.BalanceEnd, "0.00")
		txtCleared.Text = Format(mo_CkAct.BalanceCleared, "0.00")
		txtDifference.Text = Format(CType(mo_CkAct.BalanceCleared, Decimal) - mo_CkAct.BalanceEnd, "0.00")
	End Sub

	''' <summary>
	''' ItemCheck fires before the state changes, so e.CurrentValue is the old state. Ticking an
	''' unchecked row subtracts its amount and unticking adds it back; for example, cleared 2000.00
	''' becomes 1850.00 when a 150.00 row is ticked.
	''' </summary>
	Private Sub lsv_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lsv.ItemCheck
		Dim lo_LVI As ListViewItem

		lo_LVI = Me.lsv.Items(e.Index)
		If e.CurrentValue = CheckState.Checked Then
			mo_CkAct.BalanceCleared += CType(lo_LVI.SubItems(4).Text, Decimal)
		Else
			mo_CkAct.BalanceCleared -= CType(lo_LVI.SubItems(4).Text, Decimal)
		End If

		UpdateStatus()
	End Sub

	Private Sub btnHelp_Click(Byval sender as Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	''' <summary>
	''' Marking the event handled stops the default help processing, so F1 shows the same topic as
	''' the Help button.
	''' </summary>
	Private Sub FormHelpRequested(Byval sender As Object, Byval hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
		hlpevent.Handled = True
		ShowHelp()
	End Sub
	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(fMain, "CkReconcile")
	End Sub

	''' <summary>
	''' One list row's data. Each entry is filled in a local and then added to the ArrayList as a
	''' boxed copy.
	''' </summary>
	Private Structure RegisterType
		Dim Source As cEnumB.RegisterSource
		Dim Id As Integer
		Dim Cleared As Boolean
		Dim Number As String
		Dim PayDate As Date
		Dim Payee As String
		Dim Amount As Decimal
		Dim [Type] As String
	End Structure

End Class
