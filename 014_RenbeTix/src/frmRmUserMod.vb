' Edits one remote data user, which the constructor receives, or creates one when its Id is 0.
' Load copies the user's fields into the controls. The OK handler copies back only the values that
' changed, then calls the service to add or modify the user, puts back the old values if the save
' fails, and reports the result. After a successful save it can send enrollment instructions
' through SendEmail and then closes the form. The Validating handlers reformat names and phone
' numbers according to the signed-in user's settings, and they flag an all-numeric user name in
' the ErrorProvider, which OK checks before it saves.
#Region " Imports "

Imports RenbeTix.Support
Imports System.Web.Mail

#End Region

Public Class frmRmUserMod

    ''' <summary>
    ''' An Id of 0 on the supplied user marks a new user to be added, and any other Id marks an
    ''' existing user to be modified; every handler below branches on that rule.
    ''' </summary>
    Public Sub New(ByVal ao_User As VELRIVIK.cUser)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        mo_User = ao_User
    End Sub

#Region " Member Varibles "

    Private mo_User As VELRIVIK.cUser   ' remote data user being modified
    ''' <summary>
    ''' Holds the user-name error that txtUserName_Validating sets and txtUserName_TextChanged
    ''' clears; btnOK_Click will not save while this error text is non-empty.
    ''' </summary>
    Private erp As New ErrorProvider
#End Region

#Region " Methods "

    Private Sub frmRmUserMod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Purpose : initialize the form

        txtCoName.Text = gu_Core.Co.Name
        txtUserName.Text = mo_User.UserName
        cboPrefix.Text = mo_User.Prefix
        txtFirstName.Text = mo_User.FirstName
        txtLastName.Text = mo_User.LastName
        txtOrganization.Text = mo_User.Organization
        txtTelephone.Text = mo_User.Telephone
        txtEmail.Text = mo_User.Email

        ' A new user does not exist on the service yet, so the password reset link is hidden, and
        ' the email box starts checked so enrollment instructions go out by default.
        If mo_User.Id = 0 Then
            lnkPasswordReset.Visible = False
            chkEmail.Checked = True
        Else
            lnkPasswordReset.Visible = True
            chkEmail.Checked = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Purpose : save changes

        Dim lo_User As New VELRIVIK.cUser
        Dim lb_Modified As Boolean
        Dim le_Result As VELRIVIK.Result
        Dim ls_Msg As String

        ' Stops before any field is touched when the user name was flagged as invalid, so the user
        ' object stays unchanged.
        If erp.GetError(txtUserName).Length > 0 Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        lb_Modified = False

        ' check if user is being modified so original data can be saved
        If mo_User.Id <> 0 Then
            lo_User.UserName = mo_User.UserName
            lo_User.Prefix = mo_User.Prefix
            lo_User.FirstName = mo_User.FirstName
            lo_User.LastName = mo_User.LastName
            lo_User.Organization = mo_User.Organization
            lo_User.Telephone = mo_User.Telephone
            lo_User.Email = mo_User.Email
        End If

        ' check for modifications
        If mo_User.UserName <> txtUserName.Text Then
            mo_User.UserName = txtUserName.Text
            lb_Modified = True
        End If

        If mo_User.Prefix <> cboPrefix.Text Then
            mo_User.Prefix = cboPrefix.Text
            lb_Modified = True
        End If

        If mo_User.FirstName <> txtFirstName.Text Then
            mo_User.FirstName = txtFirstName.Text
            lb_Modified = True
        End If

        If mo_User.LastName <> txtLastName.Text Then
            mo_User.LastName = txtLastName.Text
            lb_Modified = True
        End If

        If mo_User.Organization <> txtOrganization.Text Then
            mo_User.Organization = txtOrganization.Text
            lb_Modified = True
        End If

        If mo_User.Telephone <> txtTelephone.Text Then
            mo_User.Telephone = txtTelephone.Text
            lb_Modified = True
        End If

        If mo_User.Email <> txtEmail.Text Then
            mo_User.Email = txtEmail.Text
            lb_Modified = True
        End If

        ' add or modify user
        If mo_User.Id = 0 Then
            le_Result = cRm.Service.User_Add(mo_User)
        Else
            If lb_Modified Then
                le_Result = cRm.Service.User_Modify(lo_User, mo_User)
            Else
                le_Result = VELRIVIK.Result.OK
            End If
        End If

        Cursor.Current = Cursors.Default

        ' restore the original data if the changes were not saved
        If mo_User.Id <> 0 And le_Result <> VELRIVIK.Result.OK And le_Result <> VELRIVIK.Result.ModifiedOK Then
            mo_User.UserName = lo_User.UserName
            mo_User.Prefix = lo_User.Prefix
            mo_User.FirstName = lo_User.FirstName
            mo_User.LastName = lo_User.LastName
            mo_User.Organization = lo_User.Organization
            mo_User.Telephone = lo_User.Telephone
            mo_User.Email = lo_User.Email
        End If

        ' A result that matches none of these cases shows no message and leaves the form open.
        Select Case le_Result
            Case VELRIVIK.Result.DuplicateUserName
                ls_Msg = "The client could not be added because the user name is already associated with another user. Enter a different user name."
                MessageBox.Show(ls_Msg, "Duplicate User Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtUserName.Focus()

            Case VELRIVIK.Result.Failed
                ls_Msg = "The client could not be added or modified."
                MessageBox.Show(ls_Msg, "Access Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Case VELRIVIK.Result.AddedOK
                ls_Msg = ""
                ' SendEmail's status string picks the second sentence of the message; "Failed" and
                ' any unexpected status fall to Case Else.
                If chkEmail.Checked Then
                    Select Case SendEmail()
                        Case "Sent"
                            ls_Msg = "An email notification was sent to the client."
                        Case "No From"
                            ls_Msg = "The email notification could not be sent because there is no 'From' address. Check the company setup, Contact tab."
                        Case "No To"
                            ls_Msg = "The email notification could not be sent because there is no email address."
                        Case Else
                            ls_Msg = "The email notificaition failed."
                    End Select
                End If
                ls_Msg = "This client has been added to the system. " & ls_Msg
                MessageBox.Show(ls_Msg, "Client Added", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()

            Case VELRIVIK.Result.OK, VELRIVIK.Result.ModifiedOK
                ls_Msg = ""
                ' Same email path as for an add, so an existing user can also be sent instructions
                ' when the box is checked by hand.
                If chkEmail.Checked Then
                    Select Case SendEmail()
                        Case "Sent"
                            ls_Msg = "An email notification was sent to the client."
                        Case "No From"
                            ls_Msg = "The email notification could not be sent because there is no 'From' address. Check the company setup, Contact tab."
                        Case "No To"
                            ls_Msg = "The email notification could not be sent because there is no email address."
                        Case Else
                            ls_Msg = "The email notificaition failed."
                    End Select
                End If
                ls_Msg = "This client has been successfully updated. " & ls_Msg
                MessageBox.Show(ls_Msg, "Client Updated", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()

        End Select

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Purpose : cancel change and close form

        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter is character 13. When the TabOnEnter setting is on, a TAB key is sent so focus moves
    ''' to the next control, and the key is marked handled so the Enter itself is dropped.
    ''' </summary>
    Private Sub control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPrefix.KeyPress, txtTelephone.KeyPress, txtFirstName.KeyPress, txtLastName.KeyPress, txtOrganization.KeyPress, txtUserName.KeyPress, txtEmail.KeyPress
        ' Purpose : Handles tab on enter capability

        If Convert.ToInt32(e.KeyChar) = 13 = True And gu_Core.User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub Combo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboPrefix.Validating
        ' Purpose : handle auto capitalization

        If gu_Core.User.Setting_AutoCapitals Then
            ' Runs when focus leaves the combo, including when OK is clicked, so btnOK_Click
            ' compares values that have already been reformatted.
            CType(sender, ComboBox).Text = cGenB.ProperNoun(CType(sender, ComboBox).Text)
        End If
    End Sub

    Private Sub Text_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFirstName.Validating, txtLastName.Validating, txtOrganization.Validating
        ' Purpose : handles auto capitalization

        If gu_Core.User.Setting_AutoCapitals Then
            ' Shared by the name and organization boxes, and sender tells which box to rewrite, so
            ' adding a box here only needs another Handles entry.
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    Private Sub txtTelephone_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTelephone.Validating
        ' Purpose : handles phone number auto formatting

        If gu_Core.User.Setting_AutoTelephone Then
            ' Reformats the phone text as a phone number only when the AutoTelephone setting is
            ' on; otherwise the typed text is saved as it stands.
            CType(sender, TextBox).Text = cGen.FormatString(CType(sender, TextBox).Text, Support.cEnum.ValidateDataType.Phone, False)
        End If
    End Sub

    Private Sub lnkPasswordReset_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPasswordReset.LinkClicked
        ' Purpose : reset a user's password to PASSWORD

        If cRm.Service.User_ResetPassword(mo_User.Id, cGen.FormatName(cEnum.FormatName.FirstSuffix, mo_User.FirstName, "", mo_User.LastName, "", ""), mo_User.CustomerNo) Then
            MessageBox.Show("Password reset")
        Else
            MessageBox.Show("Reset failed")
        End If
    End Sub

    Private Sub frmRmUserMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Raised on every close, whether from OK, Cancel or the window's close box, so exactly one
        ' form stack entry is removed each time this form closes.
        gu_Core.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Returns "No From", "No To", "Sent" or "Failed", the status strings that btnOK_Click maps to
    ''' message text; both addresses are checked before any message is built.
    ''' </summary>
    Private Function SendEmail() As String
        ' Purpose : sends a remote data user's enrollment instructions

        Dim le_Authentication As Support.cEnumB.EmailAuthentication
        Dim ln_Port As Integer
        Dim lo_Message As MailMessage
        Dim ls_From, ls_Body, ls_Password, ls_Setting, ls_UserName As String

        Try
            ' An empty company "From" setting ends the function at once with "No From", before the
            ' recipient is checked.
            ls_From = go_Company.GetSetting("Settings", "Email From Address", "")
            If ls_From.Length = 0 Then Return "No From"
            If txtEmail.Text.Length = 0 Then Return "No To"

            lo_Message = New MailMessage
            lo_Message.From = ls_From
            lo_Message.To = txtEmail.Text
            lo_Message.Subject = "RenbeTix Payroll Remote Data System"
            ' ls_From is reused here: the message's From has already been set, so this variable
            ' now holds the signed-in user's name and organization for the body's opening and
            ' closing lines.
            ls_From = cRm.CurrentUser.FirstName & " " & cRm.CurrentUser.LastName & " of " & cRm.CurrentUser.Organization
            ls_Body = "You've been enrolled in the RenbeTix Payroll Remote Data System by " & ls_From & ControlChars.CrLf & ControlChars.CrLf
            ls_Body &= "This service lets you share information with your payroll service provider quickly and easily using the internet." & ControlChars.CrLf & ControlChars.CrLf
            ls_Body &= "To use the service you will need to install a small client program on your computer. To install the software, open this web page http://client.renbetix.example and click the Install button." & ControlChars.CrLf & ControlChars.CrLf
            ls_Body &= "To run the program click the Start button, select Programs, then select RenbeTix, and finally select RenbeTix Payroll Remote Data Client. Use the following data to sign-in:" & ControlChars.CrLf & ControlChars.CrLf
            ls_Body &= "  User Name: " & txtUserName.Text & ControlChars.CrLf
            ' A new user's own temporary password; a user enrolled already has the password the service resets to.
            ls_Body &= "  Password: " & If(mo_User.Id = 0, mo_User.Password, "PASSWORD") & ControlChars.CrLf & ControlChars.CrLf
            ls_Body &= "You will be asked to change your password to something more secure the first time you sign-in." & ControlChars.CrLf & ControlChars.CrLf
            ls_Body &= "If you have any questions please contact " & ls_From & "."
            lo_Message.Body = ls_Body

            Cursor.Current = Cursors.WaitCursor

            ' set the smtp port
            ln_Port = 25
            ' The port defaults to 25, and a non-numeric setting keeps 25; only a different port
            ' is added as a configuration field, so a setting of "587" adds the field with 587.
            ls_Setting = go_Program.GetSetting("Email", "Port", "25")
            If IsNumeric(ls_Setting) Then ln_Port = CInt(ls_Setting)
            If ln_Port <> 25 Then
                lo_Message.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpserverport", CStr(ln_Port))
            End If

            ' check if smtp authentication is required
            le_Authentication = CType(CInt(go_Program.GetSetting("Email", "Authentication", CStr(0))), cEnumB.EmailAuthentication)
            If le_Authentication <> cEnumB.EmailAuthentication.None Then
                ls_UserName = go_Program.GetSetting("Email", "User Name", "")
                ls_Password = go_Program.GetSetting("Email", "Password", "")
                ' Credentials are added only when both the user name and the password are present;
                ' otherwise the message goes out without authentication even though a method was
                ' set.
                If ls_UserName <> "" And ls_Password <> "" Then
                    lo_Message.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate", CStr(CInt(le_Authentication)))
                    lo_Message.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendusername", ls_UserName)
                    lo_Message.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendpassword", ls_Password)
                End If

            End If

            Cursor.Current = Cursors.WaitCursor
            SmtpMail.SmtpServer = "mail.renbetix.example"
            SmtpMail.Send(lo_Message)

            Return "Sent"

        Catch ex As Exception
            ' Any exception is shown in full and reported as "Failed"; the Finally below restores
            ' the cursor on every path, including the early returns.
            MessageBox.Show(ex.ToString)
            Return "Failed"

        Finally
            Cursor.Current = Cursors.Default

        End Try

    End Function

    Private Sub txtUserName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtUserName.Validating
        ' Purpose : the user name must contain at least one alpha character

        If IsNumeric(txtUserName.Text) Then
            erp.SetError(txtUserName, "Invalid User Name")
            MessageBox.Show("The user name must contain at least one alphabetic character.", "Invalid User Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtUserName.Focus()
        End If
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged
        ' Any edit clears the error, so OK is no longer blocked until Validating runs again and
        ' flags the new text.
        erp.SetError(txtUserName, "")
    End Sub

#End Region


End Class
