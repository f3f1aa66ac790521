' Collects a new password twice, picks a heading by password kind, and stores a matching,
' non-blank entry other than HELP in upper case, encrypted. The kind passed to the constructor
' drives both the Load and OK handlers. System and company passwords go to a "Program"/"Control"
' setting on go_Program or go_Company. User passwords are set on go_User and saved through
' go_Program.Connection. The caller reads DialogResult: Yes after a save, No on cancel.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnumB

Public Class frmMainPasswordNew

#Region "Class and Structure Declarations"

#End Region
#Region "Module Level Variables"
    ''' <summary>
    ''' Set only in the constructor; chooses the heading text and where OK stores the password.
    ''' </summary>
    Private me_PasswordType As cEnumB.PasswordType

#End Region
#Region "Procedures - Friend"
    Friend Sub New(ByVal ae_PasswordType As cEnumB.PasswordType)
        InitializeComponent()
        me_PasswordType = ae_PasswordType

    End Sub
#End Region
#Region "Procedures - Private"

    Private Sub frmMainPasswordNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case me_PasswordType
            Case cEnumB.PasswordType.Company
                lblHeading.Text = "Enter a new company password for '" & go_Company.Name & "'"
            Case cEnumB.PasswordType.System
                lblHeading.Text = "Enter a new system password.  " & _
                    "The system password will be required for all users to run the program."
            Case cEnumB.PasswordType.User
                'Nothing wrong with this hard-coded message.
                'System and application cannot work until this person is created
                lblHeading.Text = "The first user is 'Administrator'.  Enter a password for this user."
            Case cEnumB.PasswordType.UserPassword
                lblHeading.Text = "User name:  " & go_User.DisplayName & _
                    vbNewLine & "Enter a new password."
        End Select

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnOK.Click
        Dim ls_Password As String

        ' Both entries are upper-cased before comparing and storing, so "abc" and "ABC" match and
        ' are saved as the same value.
        ls_Password = txtPassword.Text.ToUpper

        ' The mismatch test runs first, so two blank boxes pass it and are caught by the blank
        ' check. Each failure clears both boxes and refocuses the first, leaving the dialog open.
        If ls_Password <> txtVerify.Text.ToUpper Then
            MessageBox.Show("Verification doesn't match the new password.  Re-enter.", _
                "No Match", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPassword.Text = ""
            txtVerify.Text = ""
            txtPassword.Focus()

        ElseIf ls_Password = "" Then
            MessageBox.Show("The password cannot be blank.", _
                "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPassword.Text = ""
            txtVerify.Text = ""
            txtPassword.Focus()

        ElseIf ls_Password.ToUpper = "HELP" Then
            MessageBox.Show("Sorry, you cannot use 'Help' as a password.  Almost anything else will do.", _
                "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPassword.Text = ""
            txtVerify.Text = ""
            txtPassword.Focus()

        Else
            Select Case me_PasswordType
                Case cEnumB.PasswordType.System
                    go_Program.SaveSetting("Program", "Control", EncryptString(ls_Password))
                    Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Me.Close()

                Case cEnumB.PasswordType.Company
                    go_Company.SaveSetting("Program", "Control", EncryptString(ls_Password))
                    Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Me.Close()

                ' Both user kinds write the same go_User object; only their headings differ.
                Case cEnumB.PasswordType.User, cEnumB.PasswordType.UserPassword
                    go_User.Password = EncryptString(ls_Password)
                    go_User.Save(go_Program.Connection)
                    Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Me.Close()
            End Select
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtPassword.KeyPress, txtVerify.KeyPress
        ' Enter moves focus on as Tab would, and is marked handled so the key is not processed
        ' further.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

#End Region
End Class
