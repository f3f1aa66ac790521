Option Explicit On 

Imports N06_Cn.RenbeTix.Data
Imports RenbeTix.Support

Public Class frmRmChangePassword

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles btnOK.Click event
    ''' </summary>
    ''' <param name="sender">The source of the event</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing 
    ''' the event data</param>
    ''' -----------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim intId As Integer = cRmBase.CurrentUser.Id
        Dim strName As String = cGen.FormatName(cEnum.FormatName.Display, cRmBase.CurrentUser.FirstName, _
                                                "", cRmBase.CurrentUser.LastName, _
                                                "", "")

        ' Two empty entries count as a match and are still sent to the service.
        If txtNew.Text <> txtConfirm.Text Then
            MessageBox.Show("The password you enter must match the confirmation!", "Confirmation Invalid", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Both entries are cleared so they are typed again together.
            txtNew.Text = ""
            txtConfirm.Text = ""
            txtNew.Focus()
        Else
            ' The current password is checked only by the service. On failure the form stays open
            ' with all entries kept, so the user can retry.
            If cRmBase.Service.User_ChangePassword(intId, strName, cRmBase.CurrentUser.CustomerNo, txtCurrent.Text, txtNew.Text) Then
                MessageBox.Show("Your password has been changed.", "Password Changed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            Else
                MessageBox.Show("Your password was not changed.", "Password Change Failed", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles txtNew.KeyPress,_
    '''          txtCurrent.KeyPress,_
    '''          txtConfirm.KeyPress event
    ''' </summary>
    ''' <param name="sender">The source of the event</param>
    ''' <param name="e">The <see cref="KeyPressEventArgs" /> instance 
    ''' containing the event data</param>
    ''' -----------------------------------------------------------------------------
    Private Sub Control_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtNew.KeyPress, txtCurrent.KeyPress, txtConfirm.KeyPress

        ' Convert.ToInt32(e.KeyChar) is 13 for Enter, the same value as Keys.Enter. And does not
        ' short-circuit, so the setting is read on every key press. SendKeys moves focus in
        ' TabIndex order (current, new, confirm, OK).
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And cRmBase.Core.User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            ' Marking the key handled stops the text box from acting on the Enter character
            ' itself.
            e.Handled = True
        End If
    End Sub

End Class
