' Asks the user for a company file name, either typed in the text box or chosen through a file
' browser filtered by a two-character year suffix. The name stays in txtFileName, and OK is
' enabled only while that box holds text.
Option Explicit On
Option Strict On

Imports RenbeTix

Public Class frmWizardFileName
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The year suffix is appended to ".D" in the browse filter, so "06" lists *.D06 files.
    ''' </summary>
    Private ms_Year2 As String

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal as_Year2 As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ms_Year2 = as_Year2
    End Sub

#End Region

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim ofd As New OpenFileDialog
        With ofd
            .Filter = "Company Files (*.D" & ms_Year2 & ")|*.D" & ms_Year2 & "|All Files (*.*)|*.*"
            .FilterIndex = 0
            ' Starts the browser at the typed name; the text box changes only if the user confirms
            ' with OK.
            .FileName = txtFileName.Text
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFileName.Text = .FileName
            End If
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub txtFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileName.TextChanged
        ' The only check is that the text is not empty; whether the file exists is never tested
        ' here.
        If txtFileName.Text.Length > 0 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub

End Class
