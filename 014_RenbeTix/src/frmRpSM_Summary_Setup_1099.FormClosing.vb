' Removes the top entry of the shared go_FormStack when this form closes.
Partial Public Class frmRpSM_Summary_Setup_1099
	Inherits System.Windows.Forms.Form


#Region "Form Events"

	Private Sub frmRpSetup_Summary_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' Pops whatever is on top without checking that it is this form.
		go_FormStack.Pop()
	End Sub

#End Region


End Class
