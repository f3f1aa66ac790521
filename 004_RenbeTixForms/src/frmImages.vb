''' <summary>
''' Form whose picture controls supply images; DrawFormWH347 draws picDOL's image.
''' </summary>
Public Class frmImages

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub picEFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picEFile.Click

    End Sub
End Class
