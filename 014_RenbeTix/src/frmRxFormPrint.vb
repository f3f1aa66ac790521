''' <summary>
''' Dialog form whose OK and Cancel buttons record the matching DialogResult, then close, for a
''' ShowDialog caller to read.
''' </summary>
Public Class frmRxFormPrint
    Inherits System.Windows.Forms.Form

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Set before closing, so ShowDialog returns OK.
        Me.DialogResult = DialogResult.OK

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel

        Me.Close()

    End Sub

End Class
