' Lets the user pick one recipient and one or more pay dates, then changes the status of that
' recipient's active payroll records on those dates to deleted or void. Loading the form fills
' both lists from the shared go_Company.Connection, and checking chkInactive refills the recipient
' list. OK is enabled only while both lists have a selection. btnOK_Click first warns if the dates
' chosen leave a later date unselected. It then loads and updates the matching rows one pay date
' at a time, reports the counts and refills the date list.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB

Public Class frmUtPaDeleteByRecipient

#Region " Windows Form Designer generated code "


    Private Sub frmUtDeleteByRecipient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s As String

        s = "This will delete all of the payroll records for a single recipient for the date or dates you select.  This process is NOT reversable." & vbNewLine & vbNewLine
        s = s & "If you are absolutely certain this is what you want to do, then select the dates you want to delete and click the OK button."
        lblVerbiage.Text = s

        FillRecipients()
        FillDates()
    End Sub

    Private Sub FillRecipients()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim s As String
        Dim rcName As String

        ' Active recipients are always listed, and Suspended ones are added only when chkInactive
        ' is checked. The list is ordered by ListPosition.
        s = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aRc WHERE Status =" & CInt(EmployeeStatus.Active) & " "
        If chkInactive.Checked Then s = s & "OR Status = " & CInt(EmployeeStatus.Suspended) & " "
        s = s & "ORDER BY ListPosition"

        cmd = New OleDbCommand
        cmd.Connection = go_Company.Connection
        cmd.CommandText = s
        dr = cmd.ExecuteReader

        lstRecipients.DisplayMember = "Display"
        lstRecipients.Items.Clear()
        Do While dr.Read
            rcName = cGen.FormatName(go_Company.NameFormat, dr("FirstName"), dr("MiddleName"), dr("LastName"), dr("Prefix"), dr("Suffix"))
            ' Each item holds the formatted name for display and the recipient Id that btnOK_Click
            ' reads back from SelectedItem.
            lstRecipients.Items.Add(New cListItem(rcName, True, CInt(dr("Id")), 0))
        Loop
        dr.Close()

    End Sub

    Private Sub FillDates()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader

        cmd = New OleDbCommand
        cmd.Connection = go_Company.Connection
        ' These are the distinct pay dates across all recipients, not only the chosen one, so a
        ' selected date can match no rows for that recipient.
        cmd.CommandText = "SELECT DISTINCT PayDate FROM aPa WHERE Status = " & CInt(Status.Active) & " ORDER BY PayDate"
        dr = cmd.ExecuteReader

        lstDates.DisplayMember = "Display"
        lstDates.Items.Clear()
        Do While dr.Read
            lstDates.Items.Add(New cListDate(dr("PayDate"), go_Company.DateFormat))
        Loop
        dr.Close()

        ' The last date is selected and then the selection is cleared, so the list always ends
        ' with no date selected and OK stays disabled until the user picks a date again.
        If lstDates.Items.Count > 0 Then
            lstDates.SelectedIndex = lstDates.Items.Count - 1
        End If
        lstDates.SelectedIndex = -1

    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        FillRecipients()
    End Sub


#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim d As Date
        Dim i As Integer
        Dim id_R As Integer
        Dim check_number As Integer
        Dim sw As String
        Dim recStatus As Status
        Dim msg As String
        Dim cmd As OleDbCommand
        Dim adapter As OleDbDataAdapter
        Dim dt As DataTable
        Dim dr As DataRow
        Dim deleted As Integer
        Dim marked As Integer

        If lstRecipients.SelectedItems.Count = 0 Then
            GoTo EarlyExit
        End If

        If lstDates.SelectedItems.Count = 0 Then
            GoTo EarlyExit
        End If

        'Are the pay dates continuous?
        Dim anySelected As Boolean = False
        ' Dates are listed in ascending order, so an unselected date that comes after a selected
        ' one means active records would remain on a later date. For example, with three dates
        ' where 1 and 2 are selected and 3 is not, the check at index 2 warns. With only 2 and 3
        ' selected, nothing is shown, because gaps before the first selection are allowed. Exit
        ' For shows the warning at most once.
        For i = 0 To lstDates.Items.Count - 1
            If lstDates.GetSelected(i) Then
                anySelected = True
            Else
                If anySelected Then
                    ' gap in selection
                    msg = "You are about to delete Form 1099 payroll data, but leave active records on a subsequent pay date.  You can do this, but tax and deduction calculations for the remaining records may no longer be correct." & vbNewLine & vbNewLine
                    msg = msg & "In general this is not a good idea.  Are you absolutely certain that you want to delete these pay records?"
                    If MessageBox.Show(msg, "Delete Records Out of Sequence", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                        GoTo EarlyExit
                    End If
                    Exit For
                End If
            End If
        Next

        ' Only the single SelectedItem is used as the recipient for every query below.
        id_R = CType(lstRecipients.SelectedItem, cListItem).Id

        cmd = New OleDbCommand
        cmd.Connection = go_Company.Connection
        adapter = New OleDbDataAdapter

        deleted = 0
        marked = 0
        Cursor.Current = Cursors.WaitCursor

        For i = 0 To lstDates.Items.Count - 1
            If Not lstDates.GetSelected(i) Then GoTo NextDate
            d = CType(lstDates.Items(i), cListDate).ListDate

            ' The date is written in invariant yyyy-MM-dd HH:mm:ss form between DTCHAR delimiters,
            ' so the match does not depend on the user's culture. Only active rows for this
            ' recipient are returned.
            cmd.CommandText = "SELECT Id, IdRc, CheckNumber, Switches FROM aPa WHERE Status = " & CInt(Status.Active) & " AND IdRc = " & id_R & _
                " AND PayDate = " & DTCHAR & d.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR
            adapter.SelectCommand = cmd
            dt = New DataTable
            ' Fill reads the whole result into dt, so the same command object can be reused for
            ' the UPDATE statements inside the loop.
            adapter.Fill(dt)

            For Each dr In dt.Rows
                id_R = CType(dr("IdRc"), Integer)
                ' Permission is checked row by row against the recipient's group. A denied row is
                ' skipped and not counted, which is why the zero-count message mentions
                ' permission.
                If Not clsCMain.IsPermissionGranted(go_Permissions, clsRc.GetGroup(id_R), UserPermission.PayrollDelete) Then GoTo NextAttempt
                check_number = dr("CheckNumber")
                sw = dr("Switches")

                ' With chk checked, a row that has a check number of 0 or more, or any of switch
                ' bits 0 to 2 set, is voided rather than deleted. Without chk, every row is marked
                ' deleted. Either way the row stays in aPa and only its Status changes.
                If chk.Checked Then
                    If check_number >= 0 Or cGen.BitCheck(sw, 0) Or cGen.BitCheck(sw, 1) Or cGen.BitCheck(sw, 2) Then
                        recStatus = Status.Void
                        marked += 1
                        ' Bit 2 is toggled: it is cleared if set and set if clear. The new value
                        ' is written back with the status.
                        If cGen.BitCheck(sw, 2) Then
                            sw = cGen.BitReset(sw, 2)
                        Else
                            sw = cGen.BitSet(sw, 2)
                        End If
                    Else
                        recStatus = Status.Deleted
                        deleted += 1
                    End If
                Else
                    recStatus = Status.Deleted
                    deleted += 1
                End If
                cmd.CommandText = "UPDATE aPa SET Status = " & CInt(recStatus) & ", Switches = " & sw & " WHERE Id = " & dr("Id")
                cmd.ExecuteNonQuery()
NextAttempt:
            Next

NextDate:
        Next

        Cursor.Current = Cursors.Default
        ' The message reflects both counts with singular or plural wording. For example, marked =
        ' 1 and deleted = 3 gives "One record was marked as void, and 3 records were deleted."
        If deleted = 0 And marked = 0 Then
            msg = "No Form 1099 payroll records were found for the selected recipient on the selected dates.  No records have been deleted or marked as void. (You may not have permission to delete payroll records, check with your system administrator)."
        Else
            If deleted = 0 Then
                msg = "No records were deleted.  "
                If marked = 1 Then
                    msg = msg & "One record was "
                Else
                    msg = msg & marked & " records were "
                End If
                msg = msg & "marked as void."
            Else
                If marked = 0 Then
                    msg = "No records were marked as void.  "
                    If deleted = 1 Then
                        msg = msg & "One record was "
                    Else
                        msg = msg & deleted & " records were "
                    End If
                    msg = msg & "deleted."
                Else
                    If marked = 1 Then
                        msg = "One record was "
                    Else
                        msg = marked & " records were "
                    End If
                    msg = msg & "marked as void, and "
                    If deleted = 1 Then
                        msg = msg & "one record was "
                    Else
                        msg = msg & deleted & " records were "
                    End If
                    msg = msg & "deleted."
                End If
            End If
        End If
        MessageBox.Show(msg, "Delete Form 1099 Payroll by Recipient", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' The dates are refilled because a date with no active records left drops out of the list.
        ' This also clears the date selection.
        FillDates()


EarlyExit:
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDates.SelectedIndexChanged, lstRecipients.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, so OK is enabled only while both lists
        ' have at least one selection.
        If lstDates.SelectedIndex > -1 And lstRecipients.SelectedIndex > -1 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing, so F1 and the Help button
        ' both reach the same help topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Call cGenB.ShowHelpTopic(fMain, "UtPaDeleteByRc")
    End Sub

End Class
