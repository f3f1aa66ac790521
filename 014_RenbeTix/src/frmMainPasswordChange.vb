' Lets the user change one of the stored passwords, chosen by the PasswordType passed to the
' constructor. Load reads the current stored value for that type into ms_CurrentPassword. Each
' change to the old-password box compares the EncryptString result of the typed text against that
' value, and the new-password fields and OK are enabled only on a match. OK checks the new entry,
' stores its EncryptString result in the place Load read from, and closes with DialogResult Yes,
' while Cancel closes with No.
Imports RenbeTix.Support

Public Class frmMainPasswordChange : Inherits Windows.Forms.Form

  'exists so that nobody else can create an instance of this form except for the main form  -- see frmMain.PasswordSet
  'everybody else calls a shared function in the main form to change passwords

    Private me_PasswordType As cEnumB.PasswordType
    ''' <summary>
    ''' Holds the stored value exactly as read in Load, already in EncryptString form, so it is
    ''' compared with the EncryptString result of the typed text and never with plain text.
    ''' </summary>
    Private ms_CurrentPassword As String

    Friend Sub New(ByVal ae_PasswordType As cEnumB.PasswordType)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The type is kept so that Load and btnOK_Click read and write the same password store.
        me_PasswordType = ae_PasswordType
    End Sub

    Private Sub frmMainPasswordChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case me_PasswordType

            Case cEnumB.PasswordType.System
                lblHeading.Text = "Enter the current system password, then enter and verify a new system password.  The system password will be required for any user to run the program."
                ' System and company passwords use the same "Program"/"Control" setting pair but
                ' on different objects, go_Program and go_Company, and btnOK_Click writes back to
                ' the same pair.
                ms_CurrentPassword = go_Program.GetSetting("Program", "Control", "")

            Case cEnumB.PasswordType.Company
                lblHeading.Text = "Enter the current company password for '" & go_Company.Name & "', then enter and verify a new company password."
                ms_CurrentPassword = go_Company.GetSetting("Program", "Control", "")

            Case cEnumB.PasswordType.User
                lblHeading.Text = "User name:  " & go_User.DisplayName & vbCrLf & "Enter your current password, then enter and verify a new password."
                ms_CurrentPassword = go_User.Password

        End Select
    End Sub

    Private Sub txtOld_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOld.TextChanged
        'fires off with every keypress

        If txtOld.Text.ToUpper = "HELP" Then
            ' Typing HELP in any letter case shows the stored encoded value instead of checking
            ' it, then clears the box so the word is not left behind.
            MessageBox.Show("Pass this code to RenbeTix Technical Support --> " & ms_CurrentPassword & " <--", "Password Code", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            txtOld.Text = ""
            txtOld.Focus()
            Return
        End If

        ' This runs on every keystroke, so the fields stay enabled only while the box holds
        ' exactly the matching text, and one more character disables them again.
        If cGenB.EncryptString(txtOld.Text) = ms_CurrentPassword Then
            'enable the rest
            lblPassword.Enabled = True
            txtPassword.Enabled = True
            lblVerify.Enabled = True
            txtVerify.Enabled = True
            btnOK.Enabled = True
        Else
            'disable the rest
            lblPassword.Enabled = False
            txtPassword.Enabled = False
            lblVerify.Enabled = False
            txtVerify.Enabled = False
            btnOK.Enabled = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Both entries are uppercased before they are compared and stored, so "abc" and "ABC"
        ' verify against each other and are saved as the same value.
        Dim ls_NewPassword As String = txtPassword.Text.ToUpper

        If ls_NewPassword <> txtVerify.Text.ToUpper Then
            MessageBox.Show("Verification doesn't match the new password.  Re-enter.", "No Match", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPassword.Text = ""
            txtVerify.Text = ""
            txtPassword.Focus()
            Return
        End If

        ' ls_NewPassword is reused as the message text, which works because every path in this
        ' block returns before the save below reads it.
        If ls_NewPassword = "" Then
            Select Case me_PasswordType
                Case cEnumB.PasswordType.System, cEnumB.PasswordType.Company
                    'used to have a blank system or company password to keep making things harder
                    'but realize the users get confused

                    'System  Company  User
                    '  x        x
                    ls_NewPassword = "The password cannot be blank." & vbCrLf & vbCrLf
                    ls_NewPassword &= "If you don't want to use a password then choose System Settings from the File menu, then choose Password Options and remove the check that requires a password."

                Case Else
                    ls_NewPassword = "The password cannot be blank."

            End Select
            MessageBox.Show(ls_NewPassword, "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            txtPassword.Text = ""
            txtVerify.Text = ""
            txtPassword.Focus()
            Return
        End If

        ' HELP is refused as a new password because typing it in the old-password box shows the
        ' code instead of being checked.
        If ls_NewPassword.ToUpper = "HELP" Then
            MessageBox.Show("Sorry, you cannot use 'Help' as a password.  Almost anything else will do.", "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            txtPassword.Text = ""
            txtVerify.Text = ""
            txtPassword.Focus()
            Return
        End If

        ' Only the branch for the chosen type saves and closes the form, so a type not listed here
        ' leaves the form open with nothing saved.
        Select Case me_PasswordType
            Case cEnumB.PasswordType.System
                go_Program.SaveSetting("Program", "Control", cGenB.EncryptString(ls_NewPassword))
                DialogResult = Windows.Forms.DialogResult.Yes
                Close()

            Case cEnumB.PasswordType.Company
                go_Company.SaveSetting("Program", "Control", cGenB.EncryptString(ls_NewPassword))
                DialogResult = Windows.Forms.DialogResult.Yes
                Close()

            Case cEnumB.PasswordType.User, cEnumB.PasswordType.Temporary 'temporary isn't used because system security has to be engaged for the temp clicks to come (security actually is disabled for temp passwords)
                'System  Company  User
                '  x        x       x
                go_User.Password = cGenB.EncryptString(ls_NewPassword)
                ' The user record is changed in memory first and then saved through
                ' go_Program.Connection, whereas the system and company branches write through
                ' SaveSetting.
                go_User.Save(go_Program.Connection)
                DialogResult = Windows.Forms.DialogResult.Yes
                Close()

        End Select
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOld.KeyPress, txtPassword.KeyPress, txtVerify.KeyPress
        ' Character 13 is Enter. It is turned into a Tab so that Enter moves focus to the next
        ' control, and Handled stops the original keypress from being processed further.
        If Convert.ToInt32(e.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' No tells the caller that nothing was saved, as against Yes from btnOK_Click.
        DialogResult = Windows.Forms.DialogResult.No
        Close()
    End Sub

End Class
