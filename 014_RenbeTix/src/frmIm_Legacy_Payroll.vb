' Collects a payroll import file and a pay period, then hands them to the clsIm object given to
' the constructor, which runs the import and shows its log. The file path round-trips through that
' object's "File Spec" setting: it is read on load, defaulting to Payroll.dat in the executable's
' folder, and written back on close. Dates are seeded on load from today's month and day placed in
' the program's year. Help from the button or from F1 goes to the same object's ShowHelp.
Option Strict On
Option Explicit On 
Imports System.Windows.Forms

Public Class frmIm_Legacy_Payroll
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal ao_Im As clsIm)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Every handler, starting with Load, reads mo_Im, so a Nothing argument fails on first use
        ' when the title is set.
        mo_Im = ao_Im

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private mo_Im As clsIm

    Private Sub frmIm_Payroll_Load( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles MyBase.Load

        Me.Text = " Import " & mo_Im.Title

        Me.txtFile.Text = mo_Im.GetSetting( _
            "File Spec", _
            IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Payroll.dat")

        Dim ld_Date As Date = DateSerial( _
            CInt(go_Program.Year), Today.Month, Today.Day)
        ' The pay date is limited to the program's year.
        Me.dtpPayDate.MinDate = DateSerial(CInt(go_Program.Year), 1, 1)
        Me.dtpPayDate.MaxDate = DateSerial(CInt(go_Program.Year), 12, 31)
        ' Keeps today's month and day but uses the program's year, so the pay date falls inside
        ' the picker's range.
        ld_Date = DateSerial( _
            CInt(go_Program.Year), _
            Month(Today), _
            DateAndTime.Day(Today))
        Me.dtpPayDate.Value = ld_Date
        ' The default period is seven days ending on the pay date: a pay date on the 15th gives a
        ' beginning of the 9th and an ending of the 15th.
        Me.dtpBeginning.Value = ld_Date.AddDays(-6)
        Me.dtpEnding.Value = ld_Date

    End Sub

    Private Sub btnFileBrowse_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnFileBrowse.Click

        Dim lo_File As OpenFileDialog
        Dim ls_Folder, ls_File As String

        ' GetDirectoryName throws on a path with invalid characters, so the catch falls back to
        ' Payroll.dat in the executable's folder.
        Try
            ls_Folder = IO.Path.GetDirectoryName(txtFile.Text)
            ls_File = IO.Path.GetFileName(txtFile.Text)
        Catch
            ls_Folder = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            ls_File = "Payroll.dat"
        End Try

        Try
            lo_File = New OpenFileDialog
            lo_File.Title = "Import File"
            lo_File.InitialDirectory = ls_Folder
            lo_File.Filter = "Import Data Files (*.dat)|*.dat|All Files (*.*)|*.*"
            lo_File.FilterIndex = 0
            lo_File.FileName = ls_File
            lo_File.DefaultExt = "dat"
            ' The text box changes only on OK; cancelling keeps whatever path was already typed.
            If lo_File.ShowDialog() = DialogResult.OK Then
                txtFile.Text = lo_File.FileName
            End If
        Catch
        Finally
            lo_File = Nothing
        End Try

    End Sub

    Private Sub btnView_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnView.Click

        Dim lo_Process As New Process
        lo_Process.StartInfo.FileName = "Notepad"
        lo_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        lo_Process.StartInfo.Arguments = txtFile.Text
        Try
            lo_Process.Start()
        Finally
            ' Dispose releases only the Process component; Notepad keeps running after it.
            lo_Process.Dispose()
        End Try

    End Sub

    Private Sub btnImport_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnImport.Click

        ' The three dates are passed exactly as picked.
        mo_Im.PyImport(txtFile.Text, dtpPayDate.Value, dtpBeginning.Value, dtpEnding.Value)

        ' The form is pushed on the shared go_FormStack before the log is shown.
        go_FormStack.Push(Me)
        mo_Im.ShowLog()

    End Sub

    Private Sub btnClose_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub frmIm_Payroll_Closing( _
            ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs _
            ) Handles MyBase.Closing

        ' Saves the text as typed, even if no such file exists, and load restores it next time.
        mo_Im.SaveSetting("File Spec", Me.txtFile.Text)

    End Sub

    Private Sub btnHelp_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested( _
            ByVal sender As Object, _
            ByVal hlpevent As System.Windows.Forms.HelpEventArgs _
            ) Handles MyBase.HelpRequested

        ' Marking the event handled stops F1 from bubbling up to a parent control.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        mo_Im.ShowHelp()

    End Sub

End Class
