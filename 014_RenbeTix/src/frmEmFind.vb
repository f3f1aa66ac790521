''' <summary>
''' An MDI child form that finds employees in the aEm table whose first, middle or last name, SSAN
''' or EmNumber matches the typed text, and lists them in lsv. Search fills each row with status,
''' formatted name, SSAN, number and the record Id. Modify and Delete read that Id back to load a
''' clsEm, check the user's permission against its Group, and then act. Opening the modify form
''' pushes this form on go_FormStack and sets mb_ReSearch, so the list is rebuilt when this form
''' becomes visible again.
''' </summary>
Public Class frmEmFind

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = fMain
    End Sub

#Region " Declarations "
    ''' <summary>
    ''' Set after an employee is handed to the modify form so the VisibleChanged handler reruns
    ''' Search when this form is shown again; Search clears it.
    ''' </summary>
    Private mb_ReSearch As Boolean = False
#End Region


    Private Sub frmEmFind_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Each close pops one entry from go_FormStack; the matching Push is in btnModify_Click.
        go_FormStack.Pop()

    End Sub

#Region " Button clicks "
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
    End Sub
    Private Sub Search()
        Dim i_Rec As Integer
        Dim str_SearchFor As String
        Dim str_Desc As String
        Dim str_Select As String
        Dim cmd_Select As OleDb.OleDbCommand
        Dim dr_Select As OleDb.OleDbDataReader
        Dim o_Item As ListViewItem

        'Build Search
        str_SearchFor = txtSearch.Text.Trim.Replace("*", "%")
        ' A blank entry returns without querying and leaves the previous list on screen. A typed
        ' "*" has become "%", so "Sm*" matches values starting with "Sm"; text without a wildcard
        ' must equal the whole column value.
        If str_SearchFor = "" Then
            txtSearch.Focus()
            Exit Sub
        End If

        ' One pattern is tested against five columns, each through its own positional placeholder.
        str_Select = "SELECT Id, Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, EmNumber "
        str_Select += "FROM aEm "
        str_Select += "WHERE FirstName LIKE ? "
        str_Select += "OR MiddleName LIKE ? "
        str_Select += "OR LastName LIKE ? "
        str_Select += "OR SSAN LIKE ? "
        str_Select += "OR EmNumber LIKE ? "
        str_Select += "ORDER BY LastName, FirstName, MiddleName"
        ' Old rows and labels are cleared only once there is a real search, so stale results never
        ' sit beside new ones.
        lsv.Items.Clear()
        lblResults.Visible = False
        lblCount.Visible = False

        'Run search
        cmd_Select = New OleDb.OleDbCommand(str_Select, go_Company.Connection)
        ' OleDb binds parameters by position, not name, so five identical values are added to fill
        ' the five ? markers in order.
        cmd_Select.Parameters.AddWithValue("?", str_SearchFor)
        cmd_Select.Parameters.AddWithValue("?", str_SearchFor)
        cmd_Select.Parameters.AddWithValue("?", str_SearchFor)
        cmd_Select.Parameters.AddWithValue("?", str_SearchFor)
        cmd_Select.Parameters.AddWithValue("?", str_SearchFor)
        dr_Select = cmd_Select.ExecuteReader
        ' The reader is opened before Try, so the Finally closes it even if a conversion inside
        ' the loop throws.
        Try

        i_Rec = 0
        While dr_Select.Read
            i_Rec += 1
            o_Item = New ListViewItem
            ' A Status value other than the three listed leaves the first column blank.
            Select Case CInt(dr_Select("Status"))
                Case clsCEnum.Status.Active
                    o_Item.SubItems(0).Text = "Active"
                Case clsCEnum.Status.Inactive
                    o_Item.SubItems(0).Text = "Inactive"
                Case clsCEnum.Status.Archive
                    o_Item.SubItems(0).Text = "Archive"
            End Select
            str_Desc = Support.cGen.FormatName(go_Company.NameFormat, CStr(dr_Select("FirstName")), CStr(dr_Select("MiddleName")), CStr(dr_Select("LastName")), CStr(dr_Select("Prefix")), CStr(dr_Select("Suffix")))
            o_Item.SubItems.Add(str_Desc)
            o_Item.SubItems.Add(CStr(dr_Select("SSAN")))
            o_Item.SubItems.Add(CStr(dr_Select("EmNumber")))
            ' The Id goes in subitem 4 (status 0, name 1, SSAN 2, number 3); Modify and Delete
            ' parse it from that index.
            o_Item.SubItems.Add(CStr(dr_Select("Id")))
            lsv.Items.Add(o_Item)
        End While
        Finally
            dr_Select.Close()
        End Try

        If i_Rec = 0 Then
            lblResults.Text = "No matches for " & str_SearchFor
            lblResults.Visible = True
            btnModify.Enabled = False
            btnDelete.Enabled = False
        Else
            'Display count and select the first item in the list view
            lblCount.Text = CStr(i_Rec)
            lblCount.Visible = True
            ' Selecting the first row lets Modify or Delete act at once without a click.
            lsv.Items(0).Selected = True
            btnModify.Enabled = True
            btnDelete.Enabled = True
        End If

        mb_ReSearch = False
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region " Searching "
    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter (char 13) runs a search only when the user's Setting_TabOnEnter is on; marking it
        ' handled stops further handling of that key.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            Search()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Also handles lsv.DoubleClick, so double-clicking a row opens that employee.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click, lsv.DoubleClick
        Dim o_Form As frmEmMod
        Dim o_Em As clsEm
        Dim i_Id As Integer
        Dim str_Msg As String

        If lsv.SelectedItems.Count > 0 Then
            Cursor.Current = Cursors.WaitCursor

            i_Id = CInt(lsv.SelectedItems(0).SubItems(4).Text)
            o_Em = New clsEm(i_Id, True)
            ' Viewing needs View_Detail permission for the employee's Group; on refusal the cursor
            ' is restored and nothing opens.
            If Not clsCMain.IsPermissionGranted(go_Permissions, o_Em.Group, Support.cEnumB.UserPermission.View_Detail) Then
                Cursor.Current = Cursors.Default
                str_Msg = "Sorry, but you do not have permission to view this employee's setup.  Check with your system administrator."
                MessageBox.Show(str_Msg, "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            o_Form = New frmEmMod(o_Em)
            ' This form is pushed before the modify form shows, and the flag makes the list
            ' refresh with any edits once this form is visible again.
            go_FormStack.Push(Me)
            o_Form.Show()
            mb_ReSearch = True

            Cursor.Current = Cursors.Default
        End If


    End Sub
    Private Sub frmEmFind_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Runs on every show; Search reruns only after a modify, but focus always returns to the
        ' search box.
        If Me.Visible Then
            If mb_ReSearch Then
                Search()
            End If
            txtSearch.Focus()
        End If

    End Sub
#End Region

#Region " Deletion "
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim i_Id As Integer
        Dim o_Em As clsEm
        Dim str_HelpMsg As String

        If lsv.SelectedItems.Count > 0 Then
            Cursor.Current = Cursors.WaitCursor

            i_Id = CInt(lsv.SelectedItems(0).SubItems(4).Text)
            ' The employee is loaded from the selected row's Id so the permission check and
            ' CanDelete work on its stored data.
            o_Em = New clsEm(i_Id, True)

            'Check permission
            If clsCMain.IsPermissionGranted(go_Permissions, o_Em.Group, Support.cEnumB.UserPermission.Deletion) = False Then
                str_HelpMsg = "Sorry, but you do not have permission to delete this employee.  Check with your system administrator."
                MessageBox.Show(str_HelpMsg, "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Check data integrity
            If o_Em.CanDelete() Then
                'Confirm deletion
                str_HelpMsg = "Are you sure you want to delete this employee?"
                ' Button2 (No) is the default, so pressing Enter cancels; on Yes the record is
                ' deleted and Search reruns the current text to drop it from the list.
                If MessageBox.Show(str_HelpMsg, "Delete Employee", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    o_Em.Delete()
                    Search()
                End If
            Else
                'Need to delete payroll records first
                str_HelpMsg = "This employee has active payroll records.  Before you can delete this employee you must delete all of these payroll records." & vbCrLf & vbCrLf
                str_HelpMsg += "You can make the employee inactive by clicking the 'Modify' button and then setting the status to Inactive."
                MessageBox.Show(str_HelpMsg, "Delete Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub
#End Region

#Region " Help "
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled keeps F1 from going further; F1 and the Help button both
        ' open the "EmFind" topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "EmFind")
    End Sub
#End Region

End Class
