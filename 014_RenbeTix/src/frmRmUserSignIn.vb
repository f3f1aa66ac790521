' Sign-in dialog: OK sends the typed user name and password to the remote service. On success it
' stores the returned user in cRm's shared state and closes with DialogResult.OK; a bad sign-in
' shows an error and keeps the dialog open. Enter can act as Tab, and both the link and F1 open
' the same help topic.
Partial Public Class frmRmUserSignIn

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " btnOK_Click "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_User As VELRIVIK.cUser
        Dim ls_Message As String = ""

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The service object is created once and kept in cRm for later calls.
        If IsNothing(cRm.Service) Then
            cRm.Service = New VELRIVIK.Service

        End If
        Try
            lo_User = cRm.Service.User_SignIn(Me.txtUserName.Text, Me.txtPassword.Text)
            ' Result values other than BadSignIn and OK leave the dialog open with no message.
            Select Case lo_User.Result
                Case VELRIVIK.Result.BadSignIn
                    cRm.CurrentUserValid = False
                    cRm.CurrentUser = Nothing
                    ls_Message = "You did not enter a valid user name or the password was incorrect."
                    System.Windows.Forms.MessageBox.Show(ls_Message, "Invalid User Name or Password", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    Me.txtUserName.Focus()
                Case VELRIVIK.Result.OK
                    cRm.CurrentUserValid = True
                    cRm.CurrentUser = lo_User
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
            End Select
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            ls_Message = "Unable to connect to the server. This could be because the server is temporarily down or it could be that your internet connection has failed."
            System.Windows.Forms.MessageBox.Show(ls_Message, "Server Unavailable", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End Try

    End Sub
#End Region

#Region " Control_KeyPress "
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtUserName.KeyPress, txtPassword.KeyPress
        ' This applies only when the user's Tab-on-Enter setting is on. Marking the key handled
        ' keeps the Enter from reaching the text box.
        If Convert.ToInt32(e.KeyChar) = 13 And gu_Core.User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
#End Region

#Region " PSLnk_LinkClicked "
    Private Sub lnk_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk.LinkClicked
        ShowHelp()
    End Sub
#End Region

#Region " FormHelpRequested "
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops the default help processing, so only this topic is
        ' shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
#End Region

#Region " ShowHelp "
    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "RmRemote")
    End Sub
#End Region

End Class
