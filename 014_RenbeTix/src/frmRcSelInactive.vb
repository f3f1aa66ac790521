' An MDI child window that lists the recipients of one status, inactive or archived, read from the
' aRc table, and lets the user open, find or delete one. The status is fixed when the form is
' built and picks the title, the query filter and the help topic. The list is rebuilt each time
' the form becomes visible, and clsPMain.IdSelected carries the chosen recipient id so that the
' same row is selected again after a refill. Before it opens another form, this form pushes itself
' onto go_FormStack, and it pops that stack when it closes. Opening a recipient's setup or
' deleting a recipient is allowed only when the user has permission for the recipient's group.
Option Strict On
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Public Class frmRcSelInactive

    ''' <summary>
    ''' Set once by the constructor and read by Load, FillList and ShowHelp.
    ''' </summary>
    Private me_Status As Status

    Friend Sub New(ByVal ae_Status As Status)
        MyBase.New()
        InitializeComponent()
        Me.MdiParent = modMain.fMain
        Me.me_Status = ae_Status
    End Sub

    Private Sub frmRcSelInactive_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Removes the top entry from the shared form stack each time this form closes.
        go_FormStack.Pop()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmRcSelInactive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any status other than Inactive gets the Archived title.
        If Me.me_Status = Status.Inactive Then
            Me.Text = " Inactive Recipients"
        Else
            Me.Text = " Archived Recipients"
        End If
    End Sub

    Private Sub FillList()
        Dim lv_SQLc As OleDb.OleDbCommand
        Dim lv_SQLr As OleDb.OleDbDataReader
        Dim lv_Id, lv_j As Integer
        Dim lv_Buf, lv_Status As String

        ' CStr gives the enum's numeric value as text, which is joined straight into the WHERE
        ' clause.
        Select Case Me.me_Status
            Case cEnum.Status.Inactive
                lv_Status = CStr(Status.Inactive)
            Case cEnum.Status.Archived
                lv_Status = CStr(Status.Archived)
        End Select

        lv_SQLc = New OleDb.OleDbCommand
        lv_SQLc.Connection = go_Company.Connection
        lv_SQLc.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aRc WHERE Status =" & lv_Status & _
         " ORDER BY LastName, FirstName, MiddleName"
        ' The reader is opened before Try, so the Finally block closes it even if adding a row
        ' throws.
        lv_SQLr = lv_SQLc.ExecuteReader
        Try

        Me.lst.Items.Clear()
        Me.lst.DisplayMember = "Display"
        Do While lv_SQLr.Read 'Read all records in the file
            lv_Id = CInt(lv_SQLr("Id"))
            ' The display text comes from cGen.FormatName, following the company's chosen name
            ' format.
            lv_Buf = cGen.FormatName(go_Company.NameFormat, CStr(lv_SQLr("FirstName")), CStr(lv_SQLr("MiddleName")), _
             CStr(lv_SQLr("LastName")), CStr(lv_SQLr("Prefix")), CStr(lv_SQLr("Suffix")))
            lv_j = Me.lst.Items.Add(New cListItem(lv_Buf, lv_Id)) 'Add this item to the ListBox
            ' Selects the row whose id matches the last recipient opened, so that recipient stays
            ' highlighted after a refill.
            If lv_Id = clsPMain.IdSelected Then Me.lst.SelectedIndex = lv_j
        Loop
        Finally
            lv_SQLr.Close()
        End Try
        ' If no row matched IdSelected, the first row is selected; an empty list keeps the index
        ' at -1.
        If Me.lst.SelectedIndex = -1 AndAlso Me.lst.Items.Count > 0 Then Me.lst.SelectedIndex = 0

        ' With no rows, Modify and Delete are disabled, because neither has a recipient to act on.
        If Me.lst.Items.Count = 0 Then
            Me.btnModify.Enabled = False
            Me.btnDelete.Enabled = False
        Else
            Me.btnModify.Enabled = True
            Me.btnDelete.Enabled = True
        End If
        Me.lblCount.Text = Me.lst.Items.Count.ToString
    End Sub

    ''' <summary>
    ''' Double-clicking the list does the same as the Modify button; the check for Nothing covers a
    ''' double-click with no selection.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click, lst.DoubleClick
        Dim lo_List As cListItem
        Dim lo_Rc As clsRc
        Dim lo_Form As frmRcMod
        Dim lv_Msg As String

        lo_List = CType(lst.SelectedItem, cListItem)
        If lo_List Is Nothing Then Exit Sub
        lo_Rc = New clsRc(lo_List.Id)
        ' Viewing a recipient's setup needs the CanViewSetup permission for that recipient's
        ' group.
        If clsCMain.IsPermissionGranted(go_Permissions, lo_Rc.Group, cEnumB.UserPermission.CanViewSetup) = False Then
            lv_Msg = "Sorry, but you do not have permission to view this recipient's setup.  Check with your system administrator."
            MessageBox.Show(lv_Msg, "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            lo_Form = New frmRcMod(lo_Rc)
            ' Pushes this form and records the id before showing the editor, so the list can
            ' reselect this recipient when it refills.
            go_FormStack.Push(Me)
            clsPMain.IdSelected = lo_List.Id
            lo_Form.Show()
        End If
    End Sub

    Private Sub frmRcSelInactive_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Refills on every change to visible, including the first display, so the list is read
        ' fresh each time.
        If CType(sender, System.Windows.Forms.Form).Visible = True Then : Me.FillList()
        End If
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim lo_Form As frmRcFind

        ' Pushes this form onto the stack before showing the find form, in the same way as Modify.
        go_FormStack.Push(Me)
        lo_Form = New frmRcFind
        lo_Form.Show()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lv_Id As Integer
        Dim lo_Rc As clsRc
        Dim lv_Msg As String

        If Me.lst.SelectedIndex <> -1 Then
            lv_Id = DirectCast(lst.SelectedItem, cListItem).Id
            lo_Rc = New clsRc(lv_Id)

            If clsCMain.IsPermissionGranted(go_Permissions, lo_Rc.Group, cEnumB.UserPermission.CanDelete) = False Then
                lv_Msg = "Sorry, but you do not have permission to delete this recipient.  Check with your system administrator."
                MessageBox.Show(lv_Msg, "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The recipient's CanDelete flag decides between asking to confirm and explaining
                ' why deletion is refused.
                If lo_Rc.CanDelete Then
                    lv_Msg = "Are you sure you want to delete this recipient?"
                    ' Button2 makes No the default answer, so pressing Enter does not delete.
                    If MessageBox.Show(lv_Msg, "Delete Form 1099 Recipient", MessageBoxButtons.YesNo, _
                     MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                        lo_Rc.Delete()
                        ' Refilling removes the deleted row, updates the count and the button
                        ' states, and selects the first row.
                        Me.FillList()
                    End If
                Else
                    lv_Msg = "This recipient has active payroll records.  Before you can delete this recipient you must delete all of these payroll records." & _
                     ControlChars.CrLf & ControlChars.CrLf
                    lv_Msg &= "You can make the recipient inactive by clicking the 'Modify' button and then setting the status to Inactive."
                    MessageBox.Show(lv_Msg, "Delete Form 1099 Recipient", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default processing after the form's own help is shown.
        hlpevent.Handled = True 'Indicates that the help event has been handled
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Status values other than Inactive and Archived show no help topic.
        Select Case Me.me_Status
            Case cEnum.Status.Inactive
                cGenB.ShowHelpTopic(modMain.fMain, "RcInactive")
            Case cEnum.Status.Archived
                cGenB.ShowHelpTopic(modMain.fMain, "RcArchived")
        End Select
    End Sub

End Class
