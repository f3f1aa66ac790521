''' <summary>
''' Lets the user move every active payroll record from one pay date to another, optionally also
''' setting their period beginning and ending dates. On load it reads the saved period dates and
''' lists the distinct active pay dates, selecting the latest. Picking a pay date limits the
''' calendar to the days strictly between the neighbouring active pay dates, so a move cannot land
''' on or pass another pay date. OK builds a confirmation sentence from the chosen options and, if
''' the user agrees, runs one parameterized UPDATE and closes the form.
''' </summary>
Public Class frmUtChangePaydate

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub frmUtChangePaydate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' When no setting is stored, today's date is formatted in the company format and CDate
		' parses that text back into a date.
		dtpBeginning.Value = CDate(go_Company.GetSetting("Payroll", "Begin Date", Format(Today, go_Company.DateFormat)))
		dtpEnding.Value = CDate(go_Company.GetSetting("Payroll", "End Date", Format(Today, go_Company.DateFormat)))
		Fill()
	End Sub
	Private Sub Fill()
		Dim oCmd As New OleDb.OleDbCommand
		Dim oRead As OleDb.OleDbDataReader

		oCmd.Connection = go_Company.Connection
		oCmd.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE Status = " & ePyStatus.Active & " ORDER BY PayDate"
		oRead = oCmd.ExecuteReader

		lst.DisplayMember = "Display"
		lst.Items.Clear()
		Do While oRead.Read
			lst.Items.Add(New cListDate(CDate(oRead.Item("PayDate")), go_Company.DateFormat))
		Loop
		oRead.Close()

		If lst.Items.Count > 0 Then
			' Selecting the last item picks the latest pay date, which raises SelectedIndexChanged
			' and sets the calendar range before the user does anything.
			lst.SelectedIndex = lst.Items.Count - 1
		End If
	End Sub
	Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
		cal.MinDate = CDate("1/1/2006")
		cal.MaxDate = CDate("12/31/2006")

		If lst.SelectedItems.Count > 0 Then
			btnOK.Enabled = True

			Dim dPayDate As Date = CType(lst.SelectedItem, cListDate).ListDate

			Dim oCmd As New OleDb.OleDbCommand
			Dim dMaxPayDate, dMinPayDate As Date

			oCmd.Connection = go_Company.Connection

			With oCmd
				' The one positional parameter serves both queries below, since each has a single
				' "?".
				.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = dPayDate

				' dMaxPayDate, despite its name, holds the lower bound. With active pay dates Jan
				' 13, Jan 27 and Feb 10 and Jan 27 selected, the bounds become Jan 14 and Feb 9.
				.CommandText = "SELECT MAX(PayDate) AS MinDate FROM aPy WHERE Status = " & ePyStatus.Active & " AND PayDate < ?"
				If IsDBNull(.ExecuteScalar) Then
					' With no earlier active pay date, the range starts at Jan 1 of
					' go_Program.Year.
					dMaxPayDate = CDate("1/1/" & go_Program.Year)
				Else
					dMaxPayDate = CDate(.ExecuteScalar).AddDays(1)
				End If

				.CommandText = "SELECT MIN(PayDate) AS MinDate FROM aPy WHERE Status = " & ePyStatus.Active & " AND PayDate > ?"
				If IsDBNull(.ExecuteScalar) Then
					' With no later active pay date, the range ends at Dec 31 of go_Program.Year.
					dMinPayDate = CDate("12/31/" & go_Program.Year)
				Else
					dMinPayDate = CDate(.ExecuteScalar).AddDays(-1)
				End If
			End With

			cal.SetDate(dPayDate)
			cal.MinDate = dMaxPayDate
			cal.MaxDate = dMinPayDate
		End If
	End Sub

	Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkBeginning.CheckedChanged, chkEnding.CheckedChanged
		dtpBeginning.Enabled = chkBeginning.Checked
		dtpEnding.Enabled = chkEnding.Checked
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim sWhat As String
		Dim sMessage As String
		Dim dOldPayDate As Date = CType(lst.SelectedItem, cListDate).ListDate
		Dim dNewPayDate As Date = cal.SelectionRange.Start
		Dim oCmd As OleDb.OleDbCommand

		' An unchanged date is accepted only when a period date option is checked, so the update
		' then just rewrites BeginDate and/or EndDate.
		If dOldPayDate = dNewPayDate Then
			If chkBeginning.Checked Or chkEnding.Checked Then
				sMessage = "This will leave all of the active payroll records on " & Format(dOldPayDate, go_Company.DateFormat) & " "
			Else
				MessageBox.Show("The new date is the same as the old date." & _
								"  Select a new date for the payroll records on " & Format(dOldPayDate, go_Company.DateFormat) & _
								" or check the option to change the period beginning or ending date.", _
								"Change Payroll Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
		Else
			sMessage = "This will move all of the active payroll records on " & Format(dOldPayDate, go_Company.DateFormat) & " "
			sMessage = sMessage & "to " & Format(dNewPayDate, go_Company.DateFormat)
		End If

		If chkBeginning.Checked Then
			sMessage = sMessage & ".  It will set the period beginning date for all records to " & Format(dtpBeginning.Value, go_Company.DateFormat)
		End If
		' With both boxes checked the text reads "... beginning date for all records to X and it
		' will set the period ending date to Y.  Is that what you want to do?".
		If chkBeginning.Checked And chkEnding.Checked Then
			sMessage = sMessage & " and it "
		Else
			sMessage = sMessage & ".  "
		End If
		If Not chkBeginning.Checked And chkEnding.Checked Then
			sMessage = sMessage & "It "
		End If

		If chkEnding.Checked Then
			sMessage = sMessage & "will set the period ending date to " & Format(dtpEnding.Value, go_Company.DateFormat) & ".  "
		End If

		sMessage = sMessage & "Is that what you want to do?"

		If MessageBox.Show(sMessage, "Change Payroll Date", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

			' The parameters added below must follow the placeholder order (new date, begin, end,
			' old date), because OleDb binds "?" by position.
			sWhat = "UPDATE aPy SET PayDate = ?"

			If chkBeginning.Checked Then
				sWhat &= ", BeginDate = ?"
			End If
			If chkEnding.Checked Then
				sWhat &= ", EndDate = ?"
			End If

			' Only active records on the old PayDate are matched.
			sWhat &= " WHERE PayDate = ? AND Status = " & ePyStatus.Active

			oCmd = New OleDb.OleDbCommand
			oCmd.Connection = go_Company.Connection
			oCmd.CommandText = sWhat
			oCmd.Parameters.Add("NewPayDate", OleDb.OleDbType.Date).Value = dNewPayDate
			If chkBeginning.Checked Then
				oCmd.Parameters.Add("BeginDate", OleDb.OleDbType.Date).Value = dtpBeginning.Value
			End If
			If chkEnding.Checked Then
				oCmd.Parameters.Add("EndDate", OleDb.OleDbType.Date).Value = dtpEnding.Value
			End If
			oCmd.Parameters.Add("OldPayDate", OleDb.OleDbType.Date).Value = dOldPayDate
			oCmd.ExecuteNonQuery()

			sMessage = "Payroll Date Change Complete."
			MessageBox.Show(sMessage, "Change a Pay Date", MessageBoxButtons.OK, MessageBoxIcon.Information)

			' The form closes only after a Yes answer; No leaves it open for another choice.
			Me.Close()
		End If
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops the default help processing, so only this topic is
		' shown.
		hlpevent.Handled = True
		ShowHelp()
	End Sub
	Private Sub ShowHelp()
		Support.cGenB.ShowHelpTopic(fMain, "UtPyChangeDate")
	End Sub

End Class
