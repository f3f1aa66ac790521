' Lets the user decide whether a direct deposit header file is used and which one, then closes
' with OK or Cancel for the caller to read. The checkbox enables or disables the path box and its
' browse button together. F1 and the Help button open the same help topic.
Imports System.IO

Partial Public Class frmDDOrgModAdv

    Private Sub btnHeaderFileSpec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeaderFileSpec.Click
        Dim dlgODHeader As OpenFileDialog
        Dim MatrixFileName As String

        Try

            ' GetFileName throws on a path with invalid characters, so bad text falls back to the
            ' default name below.
            MatrixFileName = Path.GetFileName(Me.txtHeaderFileSpec.Text)
        Catch
            MatrixFileName = "Payroll.dat"
        End Try

        Try
            dlgODHeader = New OpenFileDialog

            With dlgODHeader
                .Title = "Direct Deposit Header File"
                .InitialDirectory = modMain.go_Program.Persisted.JETCommonFolder
                .Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = MatrixFileName
                .DefaultExt = "txt"

                ' Cancelling leaves the existing path in the text box unchanged.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.txtHeaderFileSpec.Text = .FileName
                End If

            End With
        Catch
            'Disregard a cancel error
        Finally
            ' Runs whether or not the dialog opened; the Nothing check covers construction
            ' failing.
            If dlgODHeader IsNot Nothing Then dlgODHeader.Dispose()
            dlgODHeader = Nothing
        End Try

    End Sub

    Private Sub chkUseHeader_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseHeader.CheckedChanged

        Me.txtHeaderFileSpec.Enabled = Me.chkUseHeader.Checked
        Me.btnHeaderFileSpec.Enabled = Me.chkUseHeader.Checked

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Me.ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested

        ' Marking the event handled stops default help processing, so only ShowHelp responds to
        ' F1.
        hlpevent.Handled = True
        Me.ShowHelp()

    End Sub

    Private Sub ShowHelp()

        RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "DDOriginator")

    End Sub
End Class
