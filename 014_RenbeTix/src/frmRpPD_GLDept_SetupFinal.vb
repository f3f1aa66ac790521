' Shows a setup grid of general-ledger accounts for each active item at the controller's current
' level, and saves what the user types into each account cell. The constructor records the
' controller and level. The Load handler then labels the ancestor levels and calls Fill. Fill
' queries the item table for that level's breakout and builds one clsExAccount per row, keeping
' them in mo_AccountAL. On OK, each edited cell is written back to its account and saved.
Imports System.ComponentModel
Imports System.Data.OleDb

Partial Public Class frmRpPD_GLDept_SetupFinal
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The form opens 40 pixels right of and 20 pixels below the given point, so it sits offset
	''' over the window that opened it.
	''' </summary>
	Friend Sub New(ByVal au_GLController As clsRpPD_GLDept.GLController, ByVal ao_Location As System.Drawing.Point)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call
		mu_GLController = au_GLController
		mi_LocalLevel = au_GLController.CurrentLevel

		Me.Top = ao_Location.Y + 20
		Me.Left = ao_Location.X + 40

	End Sub

	''' <summary>
	''' Copied once from CurrentLevel in the constructor, so later changes to the controller's level
	''' do not affect this form.
	''' </summary>
	Private mi_LocalLevel As Int32
	Private mu_GLController As clsRpPD_GLDept.GLController

	''' <summary>
	''' Filled in grid order, with each account's Index equal to its grid row; btnOK_Click relies on
	''' that match to read each edit back.
	''' </summary>
	Private mo_AccountAL As ArrayList

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Close()
	End Sub

	Private Sub frmRpPD_GLDept_SetupFinal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim li_Level As Int32

		With grd
			.Column(0).Alignment = System.Drawing.ContentAlignment.MiddleLeft
			.Column(0).Width = 200
			.Column(0).Text = BreakoutTitle(mu_GLController.Level(mi_LocalLevel).Breakout)
			.Column(1).Alignment = System.Drawing.ContentAlignment.MiddleLeft
			.Column(1).Width = 100
			.Column(1).Text = "Account"
			.ColumnCalc()
		End With

		lbl_Level0.Text = mu_GLController.ItemTitle
		lbl_Level0_Type.Text = mu_GLController.ItemType

		' Levels below mi_LocalLevel get labels and the rest are hidden. For example, with
		' mi_LocalLevel = 2, only level 1 is labelled, levels 2 and 3 are hidden, and the grid
		' moves up to lbl_Level2.Top. Every branch ends in Fill.
		li_Level = 1
		If li_Level < mi_LocalLevel Then
			lbl_Level1_Type.Text = BreakoutTitle(mu_GLController.Level(1).Breakout)
			lbl_Level1.Text = mu_GLController.Level(1).Title

			li_Level = 2
			If li_Level < mi_LocalLevel Then
				lbl_Level2_Type.Text = BreakoutTitle(mu_GLController.Level(2).Breakout)
				lbl_Level2.Text = mu_GLController.Level(2).Title

				li_Level = 3
				If li_Level < mi_LocalLevel Then
					lbl_Level3_Type.Text = BreakoutTitle(mu_GLController.Level(3).Breakout)
					lbl_Level3.Text = mu_GLController.Level(3).Title

					li_Level = 4
					Fill()
				Else
					lbl_Level3.Visible = False
					lbl_Level3_Type.Visible = False
					grd.Top = lbl_Level3.Top
					Fill()
				End If
			Else
				lbl_Level3.Visible = False
				lbl_Level3_Type.Visible = False
				lbl_Level2.Visible = False
				lbl_Level2_Type.Visible = False

				grd.Top = lbl_Level2.Top
				Fill()
			End If
		Else
			lbl_Level3.Visible = False
			lbl_Level3_Type.Visible = False
			lbl_Level2.Visible = False
			lbl_Level2_Type.Visible = False
			lbl_Level1.Visible = False
			lbl_Level1_Type.Visible = False

			grd.Top = lbl_Level1.Top
			Fill()
		End If
	End Sub

	Private Sub Fill()
		Dim lcmd_Command As OleDbCommand
		Dim lo_Adapter As OleDbDataAdapter
		Dim ltb_Account As DataTable

		Dim lrw_Account As DataRow
		Dim lu_Account As clsExAccount
		Dim li_Level As Int32

		Dim li_Department As Int32
		Dim li_Job As Int32
		Dim li_Class As Int32
		Dim li_JobCategory As Int32
		Dim ls_TableName As String
		Dim li_Row As Int32

		grd.Clear()

		lcmd_Command = New OleDbCommand

		lcmd_Command.Connection = go_Company.Connection

		' The table read depends on the breakout of this form's level, the same breakout that
		' titles grid column 0.
		Select Case mu_GLController.Level(mi_LocalLevel).Breakout
			Case Support.cEnumB.Breakout.D : ls_TableName = "aDp"
			Case Support.cEnumB.Breakout.J1 : ls_TableName = "aJ1"
			Case Support.cEnumB.Breakout.J2 : ls_TableName = "aJ2"
			Case Support.cEnumB.Breakout.J3 : ls_TableName = "aJ3"
		End Select

		' Only rows with Status 1 are listed, in ListPosition order, which sets the grid row
		' order.
		lcmd_Command.CommandText = "SELECT Id, Title FROM " + ls_TableName + _
			" WHERE Status = " + CStr(1) + " ORDER BY ListPosition"

		lo_Adapter = New OleDbDataAdapter
		lo_Adapter.SelectCommand = lcmd_Command

		ltb_Account = New DataTable
		lo_Adapter.Fill(ltb_Account)

		mo_AccountAL = New ArrayList

		li_Row = -1

		' These defaults of 1 are set once, before the row loop, not again for each row.
		li_Department = 1
		li_Job = 1
		li_Class = 1
		li_JobCategory = 1

		For Each lrw_Account In ltb_Account.Rows
			' Each of the four controller levels fills the dimension its breakout names with that
			' level's Id; the current row's Id is applied after this loop and wins.
			For li_Level = 1 To 4
				Select Case mu_GLController.Level(li_Level).Breakout
					Case Support.cEnumB.Breakout.D : li_Department = mu_GLController.Level(li_Level).Id
					Case Support.cEnumB.Breakout.J1 : li_Job = mu_GLController.Level(li_Level).Id
					Case Support.cEnumB.Breakout.J2 : li_Class = mu_GLController.Level(li_Level).Id
					Case Support.cEnumB.Breakout.J3 : li_JobCategory = mu_GLController.Level(li_Level).Id
				End Select
			Next

			' The row's Id goes into the dimension of the controller's TopLevel breakout,
			' overriding the value from the level loop.
			Select Case mu_GLController.Level(mu_GLController.TopLevel).Breakout
				Case Support.cEnumB.Breakout.D : li_Department = CInt(lrw_Account.Item("Id"))
				Case Support.cEnumB.Breakout.J1 : li_Job = CInt(lrw_Account.Item("Id"))
				Case Support.cEnumB.Breakout.J2 : li_Class = CInt(lrw_Account.Item("Id"))
				Case Support.cEnumB.Breakout.J3 : li_JobCategory = CInt(lrw_Account.Item("Id"))
			End Select

			lu_Account = New clsExAccount(Support.cEnumB.ExIdentifier.AutoProfitCenter, mu_GLController.Category, mu_GLController.ItemFamily, mu_GLController.IdItem, CStr(lrw_Account.Item("Title")), _
				 li_Department, li_Job, li_Class, li_JobCategory)

			' li_Row starts at -1, so the first account gets row 0; the grid grows by one row for
			' each account.
			li_Row += 1
			lu_Account.Index = li_Row

			With grd
				.Rows = li_Row + 1

				.Row(li_Row).Cell(0).Text = lu_Account.Title
				.Row(li_Row).Cell(1).Text = lu_Account.Account
				.Row(li_Row).Cell(1).EditStatus = Support.cEnumB.EditStatus.Optional
			End With

			mo_AccountAL.Add(lu_Account)
		Next
		Me.Refresh()
	End Sub


	''' <summary>
	''' Breakouts other than the four listed return Nothing.
	''' </summary>
	Private Function BreakoutTitle(ByVal ae_Breakout As Support.cEnumB.Breakout) As String
		Select Case ae_Breakout
			Case Support.cEnumB.Breakout.D : BreakoutTitle = "Department:"
			Case Support.cEnumB.Breakout.J1 : BreakoutTitle = "Job Code:"
			Case Support.cEnumB.Breakout.J2 : BreakoutTitle = "Job Class:"
			Case Support.cEnumB.Breakout.J3 : BreakoutTitle = "Job Category:"
		End Select
	End Function

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim lu_Account As clsExAccount
		Dim ls_Account As String

		For Each lu_Account In mo_AccountAL
			ls_Account = grd.Row(lu_Account.Index).Cell(1).Text.Trim
			' The trimmed entry is cut to its first 100 characters before it is stored and saved.
			' An empty cell is still saved as an empty account.
			If ls_Account.Length > 100 Then ls_Account = ls_Account.Substring(0, 100)

			lu_Account.Account = ls_Account
			lu_Account.Save()

		Next

		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops the default help processing, so only the topic from
		' ShowHelp is shown.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpPD_GLDept_Setup")
	End Sub

End Class
