''' <summary>
''' Dialog that asks whether to overwrite or to use a new name, and reports the choice through
''' DialogResult. The OK button is enabled only when overwrite is checked or the trimmed name is not
''' empty, and it is rechecked whenever the option or the name text changes.
''' </summary>
Public Class frmCkEdit_ImportOverwrite
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Switching options can change whether OK is allowed, so the buttons are re-evaluated here as
    ''' well.
    ''' </summary>
    Private Sub rdoNewName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNewName.CheckedChanged
        lblName.Enabled = rdoNewName.Checked
        txtName.Enabled = rdoNewName.Checked
        SetButtons()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        SetButtons()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' For example, a name of three spaces trims to length 0, so with overwrite unchecked OK stays
    ''' disabled.
    ''' </summary>
    Private Sub SetButtons()
        If rdoOverwrite.Checked Then
            btnOK.Enabled = True
        ElseIf txtName.Text.Trim.Length > 0 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub
End Class
