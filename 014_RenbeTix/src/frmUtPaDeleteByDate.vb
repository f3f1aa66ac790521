' Lets the user retire Form 1099 payroll records in table aPa by pay date. Loading fills the list
' with each distinct pay date that still has Saved records, and selecting a date enables OK. OK
' warns if a later date would stay active. It then walks every selected date and sets each row
' whose recipient group grants payroll-delete permission to Deleted or Void, and reports the
' counts. The list is then refilled, so dates with no Saved rows left drop out. All queries share
' the company connection held in go_Company.
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class frmUtPaDeleteByDate
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmUtDeleteByDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s_Verbiage As String

        s_Verbiage = "This will delete all of the Form 1099 payroll records for all recipients for " & _
            "the date or dates you select.  This process is NOT reversable." & ControlChars.CrLf & ControlChars.CrLf
        s_Verbiage &= "If you are absolutely certain this is what you want to do, then select the dates you want to delete and " & _
            "click the OK button."
        lblVerbiage.Text = s_Verbiage
        Fill()
    End Sub

    ''' <summary>
    ''' Rows come back in ascending PayDate order, and the gap check in btnOK_Click relies on this
    ''' when it reads list position as date order.
    ''' </summary>
    Private Sub Fill()
        Dim o_Commnd As New OleDbCommand
        Dim o_Reader As OleDbDataReader

        o_Commnd.Connection = go_Company.Connection
        o_Commnd.CommandText = "SELECT DISTINCT PayDate FROM aPa" & _
            " WHERE Status = " & cEnum.Status.Saved & _
            " ORDER BY PayDate"
        o_Reader = o_Commnd.ExecuteReader
        lst.DisplayMember = "Display"
        lst.Items.Clear()
        Do While o_Reader.Read
            lst.Items.Add(New cListDate(CDate(o_Reader("PayDate")), go_Company.DateFormat))
        Loop
        o_Reader.Close()
        If lst.Items.Count > 0 Then
            lst.SelectedIndex = lst.Items.Count - 1
        End If
        ' Ending at -1 leaves nothing selected, so OK is only enabled once the user picks a date
        ' through lst_SelectedIndexChanged.
        lst.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' OK is enabled only while at least one date is selected, so btnOK_Click never starts with an
    ''' empty selection.
    ''' </summary>
    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        If lst.SelectedIndex > -1 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim o_Commnd As OleDbCommand
        Dim o_Adptor As OleDbDataAdapter
        Dim i_Item As Integer
        Dim f_Gap As Boolean = False
        Dim d_Date As Date
        Dim o_Status As cEnum.Status
        Dim i_Deletd, i_Voided, i_Checked, i_IdRc As Integer
        Dim o_Row As DataRow
        Dim o_Table As DataTable
        Dim s_Sql, s_Message As String

        If lst.SelectedItems.Count = 0 Then Exit Sub
        'see if any payroll records that are not being deleted come after these
        'if so, warn about calculations
        For i_Item = 0 To (lst.Items.Count - 1)
            ' f_Gap turns on at the first selected date, and any unselected date after it is a
            ' later date that would stay active. Example with dates A<B<C: selecting A and C warns
            ' at B, while selecting B and C never warns.
            If lst.GetSelected(i_Item) Then
                f_Gap = True
            Else
                If f_Gap Then
                    s_Message = "You are about to delete Form 1099 payroll data, but leave active records on a subsequent pay date.  " & _
                        "You can do this, but tax and deduction calculations for the remaining records may no longer be correct." & ControlChars.CrLf & ControlChars.CrLf
                    s_Message &= "In general this is not a good idea.  Are you absolutely certain that you want to delete these pay records?"
                    ' No is the default button. Any answer but Yes aborts before anything is
                    ' changed, and Yes leaves the loop so the warning shows only once.
                    If MessageBox.Show(s_Message, "Delete Records Out of Sequence", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> _
                        Windows.Forms.DialogResult.Yes Then Exit Sub
                    Exit For
                End If
            End If
        Next

        'all clear
        o_Commnd = New OleDbCommand
        o_Commnd.Connection = go_Company.Connection

        o_Adptor = New OleDbDataAdapter
        i_Deletd = 0
        i_Voided = 0
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        For i_Item = 0 To (lst.Items.Count - 1)
            If lst.GetSelected(i_Item) Then
                d_Date = CType(lst.Items(i_Item), cListDate).ListDate
                ' The date is written in invariant yyyy-MM-dd HH:mm:ss form between DTCHAR
                ' delimiters, so the match does not depend on the user's regional date settings.
                o_Commnd.CommandText = "SELECT Id, IdRc, CheckNumber, Switches FROM aPa" & _
                    " WHERE Status = " & cEnum.Status.Saved & _
                    " AND PayDate = " & DTCHAR & d_Date.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & DTCHAR
                o_Adptor.SelectCommand = o_Commnd
                o_Table = New DataTable
                ' The whole result is loaded into o_Table before the loop. This is why the same
                ' command object can carry the UPDATE statements below without disturbing the rows
                ' being walked. The next selected date sets CommandText back to a SELECT.
                o_Adptor.Fill(o_Table)
                For Each o_Row In o_Table.Rows
                    'get IdRc to check group for this Payroll record
                    i_IdRc = CInt(o_Row("IdRc"))
                    'check permissions
                    If clsCMain.IsPermissionGranted(go_Permissions, clsRc.GetGroup(i_IdRc), cEnumB.UserPermission.PayrollDelete) Then
                        ' Rows whose group lacks PayrollDelete permission are skipped without
                        ' being counted, so their dates still appear after Fill.
                        i_Checked = CInt(o_Row("CheckNumber"))
                        ' s_Sql holds this row's Switches string, not SQL. It is written back
                        ' unchanged for deletions and with bit 2 flipped for voids.
                        s_Sql = CStr(o_Row("Switches"))
                        If chk.Checked Then
                            ' With chk ticked, a row that has a check number of zero or more, or
                            ' any of Switches bits 0 to 2 set, is voided rather than deleted. With
                            ' chk unticked, every permitted row is deleted.
                            If i_Checked >= 0 Or _
                                cGen.BitCheck(s_Sql, 0) Or _
                                cGen.BitCheck(s_Sql, 1) Or _
                                cGen.BitCheck(s_Sql, 2) Then
                                'mark as void
                                o_Status = cEnum.Status.Void
                                i_Voided += 1
                                ' Bit 2 is toggled rather than only set, so a row that already had
                                ' it on ends with it cleared.
                                If cGen.BitCheck(s_Sql, 2) Then
                                    s_Sql = cGen.BitReset(s_Sql, 2)
                                Else
                                    s_Sql = cGen.BitSet(s_Sql, 2)
                                End If
                            Else
                                'delete
                                o_Status = cEnum.Status.Deleted
                                i_Deletd += 1
                            End If
                        Else
                            'delete
                            o_Status = cEnum.Status.Deleted
                            i_Deletd += 1
                        End If
                        ' Rows are never removed. Both Deleted and Void leave the Saved status,
                        ' so these rows drop out of the Saved-only queries in Fill.
                        o_Commnd.CommandText = "UPDATE aPa SET Status = " & o_Status & _
                            ", Switches = " & s_Sql & " WHERE Id = " & CStr(o_Row("Id"))
                        o_Commnd.ExecuteNonQuery()
                    End If
                Next
            End If
        Next
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Counts exclude skipped rows, so zero for both covers either no Saved rows on the dates
        ' or no permission for any of them. Example: 1 voided and 3 deleted gives "One record was
        ' marked as void, and 3 records were deleted."
        If i_Deletd = 0 And i_Voided = 0 Then
            s_Message = "No payroll records were found on the selected dates.  " & _
                "No records have been deleted or marked as void. (You may not have permission " & _
                "to delete payroll records, check with your system administrator)."
        ElseIf i_Deletd = 0 Then
            s_Message = "No records were deleted.  "
            If i_Voided = 1 Then
                s_Message += "One record was "
            Else
                s_Message += CStr(i_Voided) & " records were "
            End If
            s_Message += "marked as void."
        ElseIf i_Voided = 0 Then
            s_Message = "No records were marked as void.  "
            If i_Deletd = 1 Then
                s_Message += "One record was "
            Else
                s_Message += CStr(i_Deletd) & " records were "
            End If
            s_Message += "deleted."
        Else
            If i_Voided = 1 Then
                s_Message = "One record was "
            Else
                s_Message = CStr(i_Voided) & " records were "
            End If
            s_Message += "marked as void, and "
            If i_Deletd = 1 Then
                s_Message += "one record was "
            Else
                s_Message += CStr(i_Deletd) & " records were "
            End If
            s_Message += "deleted."
        End If
        MessageBox.Show(s_Message, "Delete Form 1099 Payroll by Date", _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Refilling drops dates whose Saved rows were all changed and leaves nothing selected, so
        ' OK is disabled again.
        Fill()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the help request from being passed on, so only this
        ' form's topic is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "UtPaDeleteByDate")
    End Sub

End Class
