' Moves every Form 1099 payroll record (aPa rows with Status 1) from one pay date to another, and
' can also overwrite their period beginning and ending dates. On load, the date pickers are seeded
' from company settings and Fill lists the distinct pay dates. Fill then selects the latest date,
' which triggers lst_SelectedIndexChanged to limit the calendar to the gap between neighbouring
' pay dates. btnOK_Click reads the selected item, the calendar and the check boxes, asks for
' confirmation, and on Yes runs one UPDATE on the shared company connection before closing.
Imports System.Data.OleDb
Imports RenbeTix.modMain
Imports RenbeTix.Support.cGenB
Public Class frmUtPaChangePaydate

    'VERSION: 1.0.0 METHOD
    Private Sub frmUtPaChangePaydate_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles MyBase.Load

        ' Each picker takes the stored setting, or today's date in the company format when none is
        ' stored.
        dtpBeginning.Value = go_Company.GetSetting("Form 1099", "Begin Date", Format(Today, go_Company.DateFormat))
        dtpEnding.Value = go_Company.GetSetting("Form 1099", "End Date", Format(Today, go_Company.DateFormat))
        Call Fill()

    End Sub

    'VERSION: 1.0.0 METHOD
    Private Sub Fill()
        'PURPOSE: Get a list of pay dates that need to be changed

        Dim oCmd As New OleDbCommand
        Dim oDr As OleDbDataReader

        oCmd.Connection = go_Company.Connection
        ' DISTINCT gives one list entry per pay date even when many records share it, and the
        ' ascending order puts the latest date last.
        oCmd.CommandText = "SELECT DISTINCT PayDate FROM aPa WHERE Status = " & 1 & " ORDER BY PayDate"
        oDr = oCmd.ExecuteReader

        lst.DisplayMember = "Display"

        lst.Items.Clear()
        While oDr.Read
            lst.Items.Add(New cListDate(oDr("PayDate"), go_Company.DateFormat))
        End While
        oDr.Close()

        ' Selecting an item raises lst_SelectedIndexChanged, so the calendar is bounded as soon as
        ' the form opens; with no dates, btnOK stays as the designer left it.
        If lst.Items.Count > 0 Then lst.SelectedIndex = lst.Items.Count - 1 'Display latest pay date selection

    End Sub

    'VERSION: 1.0.0 (ALPHA) METHOD
    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles lst.SelectedIndexChanged
        'PURPOSE: Set the range of the calendar based upon the pay date selected
        '   NOTE: The calendar will only allow dates to be selected before or after the original date

        cal.MinDate = "1/1/2006"
        ' The calendar is first reset to a fixed wide range, so that limits left by the previous
        ' selection cannot reject the SetDate and the new bounds below.
        cal.MaxDate = "12/31/2006"
        If lst.SelectedItems.Count > 0 Then
            btnOK.Enabled = True

            Dim dAfter As Date
            Dim dBefore As Date
            Dim dOld As Date = CType(lst.SelectedItem, cListDate).ListDate
            Dim oCmd As New OleDbCommand

            oCmd.Connection = go_Company.Connection
            ' The nearest earlier pay date plus one day becomes the lower bound. For example, with
            ' pay dates 3/15, 3/31 and 4/15, selecting 3/31 allows only 3/16 through 4/14, so a
            ' moved date can never land on or pass a neighbour.
            oCmd.CommandText = "SELECT MAX(PayDate) AS MinDate FROM aPa WHERE Status = " & _
                1 & " AND PayDate < ?"
            oCmd.Parameters.Add("PayDate", OleDbType.Date).Value = dOld
            If IsDBNull(oCmd.ExecuteScalar) Then
                ' With no earlier pay date (NULL from MAX), the bound falls back to the start of
                ' the program year.
                dBefore = "1/1/" & go_Program.Year
            Else
                dBefore = CType(oCmd.ExecuteScalar, Date).AddDays(1)
            End If
            ' The PayDate parameter added above is reused, so this query still compares against
            ' dOld.
            oCmd.CommandText = "SELECT MIN(PayDate) AS MinDate FROM aPa WHERE Status = " & _
                1 & " AND PayDate > ?"
            If IsDBNull(oCmd.ExecuteScalar) Then
                dAfter = "12/31/" & go_Program.Year
            Else
                dAfter = CType(oCmd.ExecuteScalar, Date).AddDays(-1)
            End If

            cal.SetDate(dOld)
            cal.MinDate = dBefore
            cal.MaxDate = dAfter

        End If

    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles chkEnding.CheckedChanged, chkBeginning.CheckedChanged
        ' Only a checked option enables its picker, and only checked options are included in the
        ' message and the UPDATE.
        dtpBeginning.Enabled = chkBeginning.Checked
        dtpEnding.Enabled = chkEnding.Checked
    End Sub

    'VERSION: 1.0.0 (BETA) METHOD
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnOK.Click
        'PURPOSE: Prompt confirmation and change date

        Dim sSQL As String
        Dim oCmd As OleDbCommand
        Dim dOld As Date = CType(lst.SelectedItem, cListDate).ListDate
        Dim dNew As Date = cal.SelectionRange.Start 'Single Selection only
        Dim sMsg As String

        If dOld = dNew Then 'Inform there is no need to make a change
            ' When the date is unchanged, the update may still proceed if either period date is to
            ' be overwritten; the pay date is then simply rewritten to itself.
            If chkBeginning.Checked Or chkEnding.Checked Then 'Allow if this update applied to the pay records
                sMsg = "This will leave all of the active Form 1099 payroll records on " & _
                       Format(dOld, go_Company.DateFormat) & " "
            Else 'Same date and nothing intended as a change in the ty settings
                MessageBox.Show("The new date is the same as the old date.  " & _
                 "Select a new date for the Form 1099 payroll records on " & Format(dOld, go_Company.DateFormat) & _
                 " or check the option to change the period beginning or ending date.", _
                 "Change Payroll Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Else
            sMsg = "This will move all of the active Form 1099 payroll records on " & _
                   Format(dOld, go_Company.DateFormat) & " "
            sMsg = sMsg & "to " & Format(dNew, go_Company.DateFormat)
        End If

        If chkBeginning.Checked Then
            sMsg += ".  It will set the period beginning date for all records to " & _
                    Format(dtpBeginning.Value, go_Company.DateFormat)
        End If

        'Add the appropriate connectors
        If chkBeginning.Checked And chkEnding.Checked Then
            sMsg += " and it "
        Else
            sMsg += ".  "
        End If

        If Not chkBeginning.Checked And chkEnding.Checked Then  'Not nicessary, make it grammatically correct.
            sMsg += "It "
        End If

        If chkEnding.Checked Then 'Concluding
            sMsg += "will set the period ending date to " & _
                    Format(dtpEnding.Value, go_Company.DateFormat) & ".  "
        End If

        sMsg += "Is that what you want to do?"

        'Confirmation prompt
        If MessageBox.Show(sMsg, "Change Form 1099 Payroll Date", _
         MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            sSQL = "UPDATE aPa SET PayDate = ?"

            'Update the appropriate date controls
            If chkBeginning.Checked Then sSQL = sSQL & ", BeginDate = ?"
            If chkEnding.Checked Then sSQL = sSQL & ", EndDate = ?"

            'Establish the active status and the appropriate criterea
            sSQL = sSQL & " WHERE Status = " & 1 & " "
            sSQL = sSQL & "AND PayDate = ?"

            'Execute the update
            oCmd = New OleDbCommand
            oCmd.Connection = go_Company.Connection
            oCmd.CommandText = sSQL
            ' OleDb binds "?" placeholders by position, so parameters must be added in the same
            ' order as the optional SET clauses: PayDate, BeginDate, EndDate, then OldPayDate.
            oCmd.Parameters.Add("PayDate", OleDbType.Date).Value = dNew
            If chkBeginning.Checked Then oCmd.Parameters.Add("BeginDate", OleDbType.Date).Value = dtpBeginning.Value
            If chkEnding.Checked Then oCmd.Parameters.Add("EndDate", OleDbType.Date).Value = dtpEnding.Value
            oCmd.Parameters.Add("OldPayDate", OleDbType.Date).Value = dOld
            oCmd.ExecuteNonQuery()

            sMsg = "Form 1099 Payroll Date Change Complete."
            MessageBox.Show(sMsg, "Change a Pay Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    'VERSION: 1.0.0 METHOD
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnCancel.Click

        Me.Close()

    End Sub

    'VERSION: 1.0.0 (BETA) METHOD
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnHelp.Click

        ShowHelp()

    End Sub

    'VERSION: 1.0.0 (BETA) METHOD
    Private Sub FormHelpRequested(ByVal sender As Object, _
     ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
     Handles Me.HelpRequested

        ' Marking the event handled stops the default help processing, so only the topic below is
        ' shown.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    'VERSION: 1.0.0 (BETA) METHOD
    Private Sub ShowHelp()

        ShowHelpTopic(fMain, "UtPaChangeDate")

    End Sub
End Class
