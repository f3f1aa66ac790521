''' <summary>
''' Asks for a name, and its OK button is enabled only while the name box holds non-whitespace text.
''' OK and Cancel each set the matching DialogResult before closing, so ShowDialog reports which one
''' was pressed.
''' </summary>
Public Class frmCkEdit_ImportNoOverwrite

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If txtName.Text.Trim().Length > 0 Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub
End Class
