' Lets the user pick the QuickBooks company data file path, read from and saved to a setting
' through a clsEx object built for the QuickBooks identifier. Load creates that object, so
' browsing and saving depend on Load having run. OK saves then closes, Cancel only closes, and
' every close pops modMain.go_FormStack.
Option Explicit On
Option Strict On

Imports System.IO
Imports RenbeTix.Support.cEnumB

Public Class frmEx_QBDirect_Setup
    Inherits System.Windows.Forms.Form

    ' Private member variables
    Private mo_Ex As clsEx

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnQBCoFileBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQBCoFileBrowse.Click

        ' Set up open file dialog object for browsing
        Dim fd As New OpenFileDialog
        fd.Title = "QuickBooks Company Data File"
        ' If the stored path's directory can't be parsed, the executable's folder is used instead;
        ' an empty box leaves the dialog's default folder.
        Try
            If txtQBCoFile.Text <> "" Then fd.InitialDirectory = Path.GetDirectoryName(txtQBCoFile.Text)
        Catch
            fd.InitialDirectory = Path.GetDirectoryName(Application.ExecutablePath)
        End Try
        fd.Filter = Me.mo_Ex.FileDiscription & " (*." & Me.mo_Ex.DefaultExtension & ")|*." & mo_Ex.DefaultExtension & "|All Files (*.*)|*.*"
        fd.FilterIndex = 0
        fd.FileName = txtQBCoFile.Text
        fd.DefaultExt = Me.mo_Ex.DefaultExtension
        fd.AddExtension = False
        ' The dialog result is not checked; the text box takes whatever FileName holds afterwards.
        fd.ShowDialog()

        ' Return selected file
        txtQBCoFile.Text = fd.FileName
        fd = Nothing

    End Sub

    Private Sub frmEx_QBDirect_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mo_Ex = New clsEx(ExIdentifier.iQuickBooks)
        txtQBCoFile.Text = mo_Ex.GetSetting("QuickBooks Company Data File", "")
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Save()
    End Sub

    Private Sub Save()
        ' Saved under the same key Load reads, so the chosen path reappears next time.
        mo_Ex.SaveSetting("QuickBooks Company Data File", txtQBCoFile.Text)
        Me.Close()
    End Sub

    Private Sub frmEx_QBDirect_Setup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        modMain.go_FormStack.Pop()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
