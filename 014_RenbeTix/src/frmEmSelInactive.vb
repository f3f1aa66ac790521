' Lists the employees with one status, inactive or archived as chosen when the form is built, in
' an MDI child window, and lets the user open, find or delete them. FillList rebuilds the list
' from the aEm table each time the form becomes visible, so changes made while it was hidden show
' up. Before Modify or Find shows another form, it pushes this form onto go_FormStack, and closing
' this form pops that stack. clsPMain.IdSelected carries the chosen employee id, so the same row
' is reselected after a refresh.
Option Strict On
Option Explicit On 
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class frmEmSelInactive
    ''' <summary>
    ''' Set once by the constructor; it picks the window title, the Status filter in the query and
    ''' the help topic.
    ''' </summary>
    Private me_Status As cEnum.Status
    ''' <summary>
    ''' Read in Load; when True, the company's default employee is shown with an arrow prefix.
    ''' </summary>
    Private mb_MarkDefault As Boolean

    Friend Sub New(ByVal ae_Status As cEnum.Status)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Opens as a child of the main MDI window.
        MdiParent = fMain
        me_Status = ae_Status
    End Sub

    Private Sub frmEmSelInactive_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Each close pops one entry from go_FormStack, the stack that Modify and Find push this
        ' form onto before opening another form.
        go_FormStack.Pop()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub frmEmSelInactive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        If me_Status = cEnum.Status.Inactive Then
            Me.Text = " Inactive Employees"
        Else
            Me.Text = " Archived Employees"
        End If
        ' The setting defaults to "1", which CBool turns into True, so marking is on unless the
        ' company setting says otherwise.
        mb_MarkDefault = CBool(go_Company.GetSetting("Employees", "Mark Default", "1"))
    End Sub


    Private Sub FillList()
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Dr As OleDb.OleDbDataReader
        Dim ln_IdDefault As Integer
        Dim ln_Id As Integer
        Dim ln_ItemIndex As Integer
        Dim ls_Cmd As String
        Dim ls_Display As String
        Dim ls_Status As String

        ' With no stored setting the default id is 0, so only an employee whose Id is 0 would get
        ' the arrow.
        ln_IdDefault = CInt(go_Company.GetSetting("Employees", "Id Default", "0"))

        Select Case me_Status
            Case cEnum.Status.Inactive
                ' The enum's integer value is written as text straight into the SQL, for example
                ' "WHERE Status =" followed by that number.
                ls_Status = CStr(CInt(cEnum.Status.Inactive))
            Case cEnum.Status.Archived
                ls_Status = CStr(CInt(cEnum.Status.Archived))
        End Select
        ' Rows come back sorted by last, first and middle name, and that order is the order of the
        ' list.
        ls_Cmd = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aEm WHERE Status =" _
               & ls_Status _
               & " ORDER BY LastName, FirstName, MiddleName"

        lo_Cmd = New OleDbCommand(ls_Cmd, go_Company.Connection)
        lo_Dr = lo_Cmd.ExecuteReader()
        ' The list is cleared and filled again on every call, so a refresh never adds duplicate
        ' rows.
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        Do While lo_Dr.Read
            ln_Id = CInt(lo_Dr("Id"))
            If mb_MarkDefault AndAlso ln_IdDefault = ln_Id Then
                ' The "--> " prefix is added only when marking is on and this row's Id equals the
                ' stored default id.
                ls_Display = "--> " & cGen.FormatName(go_Company.NameFormat, _
                                                 CStr(lo_Dr("FirstName")), _
                                                 CStr(lo_Dr("MiddleName")), _
                                                 CStr(lo_Dr("LastName")), _
                                                 CStr(lo_Dr("Prefix")), _
                                                 CStr(lo_Dr("Suffix")))
            Else
                ls_Display = cGen.FormatName(go_Company.NameFormat, _
                                        CStr(lo_Dr("FirstName")), _
                                        CStr(lo_Dr("MiddleName")), _
                                        CStr(lo_Dr("LastName")), _
                                        CStr(lo_Dr("Prefix")), _
                                        CStr(lo_Dr("Suffix")))
            End If
            ' Add returns the new item's index, which is needed to select it below.
            ln_ItemIndex = lst.Items.Add(New cListItem(ls_Display, ln_Id))
            ' Reselects the employee chosen last time, if that employee still has this status.
            If ln_Id = clsPMain.IdSelected Then
                lst.SelectedIndex = ln_ItemIndex
            End If

        Loop
        lo_Dr.Close()
        ' If that employee is gone or none was chosen, the first row is selected instead.
        If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
        End If

        ' With an empty list, Modify and Delete are disabled; a double-click still reaches the
        ' Modify handler, which returns when nothing is selected.
        If lst.Items.Count = 0 Then
            btnModify.Enabled = False
            btnDelete.Enabled = False
        Else
            btnModify.Enabled = True
            btnDelete.Enabled = True
        End If

        Me.lblCount.Text = lst.Items.Count.ToString

    End Sub


    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click, lst.DoubleClick
        Dim lo_Em As clsEm
        Dim ls_Selected As cListItem
        Dim lo_Form As frmEmMod
        Dim ls_Msg As String
        ls_Selected = CType(lst.SelectedItem, cListItem)
        If ls_Selected Is Nothing Then
            Return
        End If
        ' Loads the employee so its Group can be checked against the user's View permission.
        lo_Em = New clsEm(ls_Selected.Id, True)
        If Not clsCMain.IsPermissionGranted(go_Permissions, lo_Em.Group, cEnumB.UserPermission.View) Then
            ls_Msg = "Sorry, but you do not have permission to view this employee's setup. " _
                   & " Check with your system administrator."
            MessageBox.Show(ls_Msg, "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            lo_Form = New frmEmMod(lo_Em)
            ' The push comes before the edit form is shown, and IdSelected is set so this row is
            ' reselected when the list is filled again.
            go_FormStack.Push(Me)
            clsPMain.IdSelected = ls_Selected.Id
            lo_Form.Show()
        End If

    End Sub


    Private Sub frmEmSelInactive_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Dim lf_Self As Form

        lf_Self = CType(sender, Form)
        ' Refreshes only when the form is shown, not when it is hidden.
        If lf_Self.Visible Then
            FillList()
        End If

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim lo_Form As frmEmFind

        go_FormStack.Push(Me)
        lo_Form = New frmEmFind()
        lo_Form.Show()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lo_Em As clsEm
        Dim ln_Id As Integer
        Dim ls_Msg As String


        ' Nothing to delete when no row is selected.
        If lst.SelectedIndex = -1 Then
            Return
        End If

        ln_Id = CType(lst.SelectedItem, cListItem).Id
        lo_Em = New clsEm(ln_Id, True)
        If Not clsCMain.IsPermissionGranted(go_Permissions, lo_Em.Group, cEnumB.UserPermission.Delete) Then
            ls_Msg = "Sorry, but you do not have permission to delete this employee. " _
                   & " Check with your system administrator."
            MessageBox.Show(ls_Msg, "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf lo_Em.CanDelete Then
            ls_Msg = "Are you sure you want to delete this employee?"
            ' Button2 makes "No" the default, so pressing Enter does not delete.
            If MessageBox.Show(ls_Msg, "Delete Employee", MessageBoxButtons.YesNo, _
               MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                lo_Em.Delete()
                FillList()
            End If
        Else
            ls_Msg = "This employee has active payroll records.  Before you can delete this employee " _
                   & "you must delete all of these payroll records." & ControlChars.CrLf & ControlChars.CrLf
            ls_Msg &= "You can make the employee inactive by clicking the 'Modify' button " _
                   & "and then setting the status to Inactive."
            MessageBox.Show(ls_Msg, "Delete Employee", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marks the help request as handled before the topic is shown.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()
        ' The topic follows me_Status.
        Select Case me_Status
            Case cEnum.Status.Inactive
                cGenB.ShowHelpTopic(fMain, "EmInactive")
            Case cEnum.Status.Archived
                cGenB.ShowHelpTopic(fMain, "EmArchived")
        End Select
    End Sub
End Class
