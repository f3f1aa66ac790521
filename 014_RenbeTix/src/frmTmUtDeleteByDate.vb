' Lists each calendar day that has aTm timesheet rows with Status other than 11, and deletes all
' such rows for the days the user picks. Fill reads those days over the shared company connection
' into the list and disables OK. Selecting a day enables OK, which asks for confirmation, deletes
' day by day, then calls Fill again. The Help button and the form's help request open the same
' topic.
Option Explicit On

#Region " TmUtDeleteByDate "

Public Class frmTmUtDeleteByDate

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	Private Sub frmTmUtDeleteByDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Call Fill()
	End Sub

	Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
		' OK is usable only while at least one date is selected.
		If lst.SelectedItems.Count > 0 Then
			btnOK.Enabled = True
		Else
			btnOK.Enabled = False
		End If
	End Sub

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim sMsg As String
		Dim o_Cmd As System.Data.OleDb.OleDbCommand
		Dim o_ListDate As cListDate

		sMsg = "Are you absolutely sure you want to delete the timesheet data for the selected dates?"
		If System.Windows.Forms.MessageBox.Show(sMsg, "Delete Timesheet Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
			o_Cmd = New System.Data.OleDb.OleDbCommand
			o_Cmd.Connection = go_Company.Connection
			' DateValue drops the time of day, so one selected date matches every unprocessed
			' punch on that calendar day.
			o_Cmd.CommandText = "DELETE FROM aTm WHERE DateValue(PunchIn) = ? AND Status <> " & CStr(11)
			' One parameter object serves every selected date; only its value changes per pass.
			o_Cmd.Parameters.Add("@PunchIn", System.Data.OleDb.OleDbType.Date)

			' Each date runs as its own statement with no transaction, so a failure midway leaves
			' earlier dates already deleted.
			For Each o_ListDate In lst.SelectedItems
				o_Cmd.Parameters(0).Value = o_ListDate.ListDate
				o_Cmd.ExecuteNonQuery()
			Next
		End If

		' Runs even after No, rebuilding the list and disabling OK.
		Call Fill()
	End Sub

	Private Sub Fill()
		Dim o_Cmd As System.Data.OleDb.OleDbCommand
		Dim o_Rs As System.Data.OleDb.OleDbDataReader

		o_Cmd = New System.Data.OleDb.OleDbCommand
		o_Cmd.Connection = go_Company.Connection
		' Uses the same Status filter as the delete, so every listed date is one the delete can
		' match.
		o_Cmd.CommandText = "SELECT DISTINCT DateValue(aTm.PunchIn) as TimesheetDate FROM aTm WHERE Status <> " & CStr(11) & " ORDER BY DateValue(PunchIn)"
		o_Rs = o_Cmd.ExecuteReader
		lst.Items.Clear()
		lst.DisplayMember = "Display"

		Do While o_Rs.Read
			lst.Items.Add(New cListDate(CDate(o_Rs.Item("TimesheetDate")), go_Company.DateFormat))
		Loop
		o_Rs.Close()

		btnOK.Enabled = False
	End Sub

	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking it handled stops the default help processing.
		hlpevent.Handled = True
		Call ShowHelp()
	End Sub

	Private Sub ShowHelp()
		Call Support.cGenB.ShowHelpTopic(fMain, "UtTmDeleteByDate")
	End Sub
End Class

#End Region
