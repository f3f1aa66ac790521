' Dialog for the signed-in user to change their password. On OK it checks that the new and
' confirmation entries match, then sends the user's id, formatted name, customer number and both
' passwords to the service.
Option Strict Off
Option Explicit On
Imports RenbeTix.Support
Public Class frmRmUserPassword
	Inherits System.Windows.Forms.Form

	Private Sub frmRmUserPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
			Handles MyBase.Load
		' A sign-in form is created only to borrow its picture, then disposed at End Using.
		Using f As New frmRmUserSignIn
			pic.Image = f.pic.Image
		End Using
	End Sub

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
			Handles btnOK.Click
		Dim intId As Integer = cRm.CurrentUser.Id
		Dim strName As String = cGen.FormatName( _
			Support.cEnum.FormatName.FirstLast, _
			cRm.CurrentUser.FirstName, "", cRm.CurrentUser.LastName, "", "")

		' This parses as (txtNew.Text = txtConfirm.Text) = False, so it is true when the two
		' entries differ.
		If txtNew.Text = txtConfirm.Text = False Then
			MessageBox.Show( _
				"The password you enter must match the confirmation!", _
				"Confirmation Invalid", MessageBoxButtons.OK, _
				MessageBoxIcon.Warning)
			txtNew.Text = ""
			txtConfirm.Text = ""
			txtNew.Focus()
		Else

			' On failure the dialog stays open with all fields kept, so the user can retry.
			If cRm.Service.User_ChangePassword(intId, strName, cRm.CurrentUser.CustomerNo, txtCurrent.Text, txtNew.Text) = True Then
				MessageBox.Show("Your password has been changed.", "Password Changed", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Me.Close()
			Else
				MessageBox.Show("Your password was not changed.", "Password Change Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If

		End If

	End Sub

	Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
			Handles txtCurrent.KeyPress, txtNew.KeyPress, txtConfirm.KeyPress
		' Enter (character 13) moves focus on only when the user's setting is on; otherwise the
		' key passes through.
		If Convert.ToInt32(e.KeyChar) = 13 And gu_Core.User.Setting_TabOnEnter = True Then
			SendKeys.Send("{TAB}")
			e.Handled = True
			Exit Sub
		End If
	End Sub

End Class
