''' <summary>
''' Edits one user record in a form. Display copies the user object into the controls and picks add
''' or modify mode by whether its Id is zero. It also locks the inputs when the record is read-only.
''' The OK and Permissions buttons both go through Save, which checks the input, writes the control
''' values back into the shared user object and stores it. When the edited user is the one logged
''' on, Save also copies the changes onto that user. The global form stack is pushed before the
''' permissions form opens, and the Closed handler pops it each time this form closes.
''' </summary>
Public Class frmUserMod
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The user being edited. Display sets it, Save writes it back, and the permissions form
    ''' receives this same object.
    ''' </summary>
    Private mo_User As Common.cUser

    Friend Sub Display(ByVal ao_User As Common.cUser)

        mo_User = ao_User

        ' An Id of 0 marks a new user. Only then is the password box shown, preset to PASSWORD,
        ' and Save encrypts that text on the first save; existing users change password only
        ' through the reset button.
        If mo_User.Id = 0 Then  'Add
            Me.Text = " Add a New User"
            lblPassword.Visible = True
            txtPassword.Visible = True
            txtPassword.Text = "PASSWORD"
        Else   'Modify
            Me.Text = " Modify User"
            lblPassword.Visible = False
            txtPassword.Visible = False
        End If

        txtLast.Text = mo_User.Name.Last
        txtFirst.Text = mo_User.Name.First
        txtMiddle.Text = mo_User.Name.Middle
        txtLogon.Text = mo_User.LogonName
        chkModifySystem.Checked = mo_User.Setting_Administrator
        chkAddUser.Checked = mo_User.Setting_AddUser
        chkAddCompany.Checked = mo_User.Setting_AddCompany
        chkRestoreData.Checked = mo_User.Setting_RestoreData
        chkRestoreData.Checked = mo_User.Setting_RestoreData
        chkDDOriginator.Checked = mo_User.Setting_ModifyDDOriginator
        ' Read-only records still show every value, but all inputs and the permissions button are
        ' disabled, so OK saves the values as loaded.
        If mo_User.RecordType = Support.cEnum.RecordType.ReadOnly Then
            txtLast.Enabled = False
            txtFirst.Enabled = False
            txtMiddle.Enabled = False
            txtLogon.Enabled = False
            chkModifySystem.Enabled = False
            chkAddUser.Enabled = False
            chkAddCompany.Enabled = False
            chkRestoreData.Enabled = False
            chkDDOriginator.Enabled = False
            btnPermissions.Enabled = False
        End If
        ' Show is non-modal, so Display returns at once and edits reach the record only through
        ' Save.
        Show()

    End Sub

#Region "Form Controls"

    Private Sub frmUserMod_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Runs on every close, whether by OK, Cancel or the window frame.
        go_FormStack.Pop()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When Save rejects the input the form stays open so the user can correct it.
        If Save() Then
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

    Private Sub btnPermissions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPermissions.Click

        ' Saving first means the permissions form gets the user with the current edits stored; if
        ' validation fails, nothing opens.
        If Save() Then
            go_FormStack.Push(Me)
            Dim ofrmUserPermissions As New frmUserPermissions
            ofrmUserPermissions.MdiParent = fMain
            ofrmUserPermissions.Display(mo_User)
        End If
    End Sub

    Private Sub btnPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPassword.Click
        ' Only the in-memory object changes here; the reset is stored when the object is next
        ' saved, for example by OK.
        mo_User.Password = Support.cGenB.EncryptString("PASSWORD")

        MessageBox.Show("The password for this user has been reset to 'PASSWORD'.  The user will be prompted for a new password at the next logon.", "Password Reset", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub txtLast_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLast.Validating
        ' Capitalisation follows the logged-on user's preference, not the edited user's, and
        ' happens as focus leaves the box.
        If go_User.Setting_AutoCapitals Then
            txtLast.Text = Support.cGenB.ProperNoun(txtLast.Text)
        End If

    End Sub

    Private Sub txtFirst_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFirst.Validating
        If go_User.Setting_AutoCapitals Then
            txtFirst.Text = Support.cGenB.ProperNoun(txtFirst.Text)
        End If

    End Sub

    Private Sub txtmiddle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMiddle.Validating
        If go_User.Setting_AutoCapitals Then
            txtMiddle.Text = Support.cGenB.ProperNoun(txtMiddle.Text)
        End If
    End Sub


#End Region

#Region "Subroutines and Functions"

    Private Sub myKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLast.KeyPress, txtFirst.KeyPress, txtMiddle.KeyPress, txtLogon.KeyPress, txtPassword.KeyPress, chkModifySystem.KeyPress, chkAddCompany.KeyPress, chkAddUser.KeyPress

        ' Enter (character code 13) acts like Tab when the logged-on user has that setting;
        ' marking it handled keeps the control from processing the Enter itself.
        If Convert.ToInt32(e.KeyChar) = 13 And _
          go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub myGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLast.GotFocus, txtFirst.GotFocus, txtMiddle.GotFocus, txtLogon.GotFocus, txtPassword.GotFocus
        ' Selecting all text on focus and on click lets typing replace the whole value.
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub myClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLast.Click, txtFirst.Click, txtMiddle.Click, txtLogon.Click, txtPassword.Click
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Function Save() As Boolean
        ' Trim makes a value of only spaces count as blank; first and middle names may be empty.
        If txtLast.Text.Trim = "" Or txtLogon.Text.Trim = "" Then
            MessageBox.Show("Neither the user's last name, nor the logon name, can be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
        ElseIf txtLogon.Text.Trim.ToUpper = "ADMINISTRATOR" Then
            MessageBox.Show("'Administrator' is pre-defined and cannot be used as a logon name.", "Invalid Logon Name", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End If

        ' A new user gets a first logon time of now and the encrypted text of the password box;
        ' existing users keep both values.
        If mo_User.Id = 0 Then  'Add new user first record, set password

            mo_User.DateLogon = System.DateTime.Now()
            mo_User.Password = Support.cGenB.EncryptString(txtPassword.Text)
        End If


        'Update record.
        mo_User.Name.Last = txtLast.Text
        mo_User.Name.First = txtFirst.Text
        mo_User.Name.Middle = txtMiddle.Text
        mo_User.LogonName = txtLogon.Text
        mo_User.Setting_Administrator = chkModifySystem.Checked
        mo_User.Setting_AddUser = chkAddUser.Checked
        mo_User.Setting_AddCompany = chkAddCompany.Checked
        mo_User.Setting_RestoreData = chkRestoreData.Checked
        mo_User.Setting_ModifyDDOriginator = chkDDOriginator.Checked

        ' Stores the record through the program's shared connection before the logged-on copy is
        ' updated.
        mo_User.Save(go_Program.Connection)

        'If we just change the current user, change the current user object to match.
        If go_User.Id = mo_User.Id Then
            ' The logged-on user object is updated field by field rather than replaced, so code
            ' holding it sees the new name and settings.
            go_User.Name.Last = txtLast.Text
            go_User.Name.First = txtFirst.Text
            go_User.Name.Middle = txtMiddle.Text
            go_User.LogonName = txtLogon.Text
            go_User.Setting_Administrator = chkModifySystem.Checked
            go_User.Setting_AddUser = chkAddUser.Checked
            go_User.Setting_AddCompany = chkAddCompany.Checked
            go_User.Setting_RestoreData = chkRestoreData.Checked
            go_User.Setting_ModifyDDOriginator = chkDDOriginator.Checked
        End If

        ' True tells both callers the record was stored.
        Return True

    End Function

#End Region

#Region "Online Help"

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops the default help handling, so only the topic below
        ' opens, for example on F1.
        hlpevent.Handled = True

        ShowHelp()

    End Sub

    Private Sub ShowHelp()
        ' Opens the fixed topic SysUserMod with the main window as owner.
        Support.cGenB.ShowHelpTopic(fMain, "SysUserMod")

    End Sub

#End Region

End Class
