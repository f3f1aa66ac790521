' Lets the user choose how the employee or recipient data export is written and saves those
' choices per export type through go_Company's settings. On load, mi_Identifier picks one of four
' setting sections, held in ms_ExportType, and the captions, and the section's stored values fill
' the controls. Save writes every control back under that same section. The mb_CancelChanges flag
' links the OK and Cancel buttons to the Closing handler, so settings are written at most once per
' close and not written when the user cancels. Two browse buttons fill the path boxes, and Run
' launches the program named in txtRun.
Option Strict On
Option Explicit On

#Region " Imports "
Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support
#End Region

Public Class frmEx_LegacyEmData_Setup
    Inherits System.Windows.Forms.Form

#Region " Form Event Procedures "
    Private Sub frmEx_LegacyEmData_Setup_Load(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
                                              Handles MyBase.Load

        ' Each case sets ms_ExportType, the section name used by every later GetSetting and
        ' SaveSetting. It also gives the output file a default in the executable's folder, and the
        ' run program a blank default. The employee cases (102, 104) and the recipient cases (103,
        ' 105) differ only in the section name and the window title.
        Select Case mi_Identifier
            Case 102
                grpExport.Text = "Employee Data Export"
                Me.Text = "Employee Data Export - Complete Format Setup"
                ms_ExportType = "LegacyExportEmComp"
                txtFile.Text = go_Company.GetSetting(ms_ExportType, _
                                                     "File Spec", _
                                                     IO.Path.GetDirectoryName(Application.ExecutablePath) & _
                                                     "\Employee.Dat")
                txtRun.Text = go_Company.GetSetting(ms_ExportType, _
                                                    "File Spec Run", _
                                                    "")
                chkSkipNoSSAN.Text = "Skip any employee without a social security number."
            Case 104
                grpExport.Text = "Employee Data Export"
                Me.Text = "Employee Data Export - Limited Format Setup"
                ms_ExportType = "LegacyExportEmLtd"
                txtFile.Text = go_Company.GetSetting(ms_ExportType, _
                                                     "File Spec", _
                                                     IO.Path.GetDirectoryName(Application.ExecutablePath) & _
                                                     "\Employee.Dat")
                txtRun.Text = go_Company.GetSetting(ms_ExportType, _
                                                    "File Spec Run", _
                                                    "")
                chkSkipNoSSAN.Text = "Skip any employee without a social security number."
            Case 103
                grpExport.Text = "Recipient Data Export"
                Me.Text = "Recipient Data Export - Complete Format Setup"
                ms_ExportType = "LegacyExportRcComp"
                txtFile.Text = go_Company.GetSetting(ms_ExportType, _
                                                     "File Spec", _
                                                     IO.Path.GetDirectoryName(Application.ExecutablePath) & _
                                                     "\Recipient.Dat")
                txtRun.Text = go_Company.GetSetting(ms_ExportType, _
                                                    "File Spec Run", _
                                                    "")
                chkSkipNoSSAN.Text = _
                  "Skip any recipient without either a " & _
                  "social security number or federal EIN."
            Case 105
                grpExport.Text = "Recipient Data Export"
                Me.Text = "Recipient Data Export - Limited Format Setup"
                ms_ExportType = "LegacyExportRcLtd"
                txtFile.Text = go_Company.GetSetting(ms_ExportType, _
                                                     "File Spec", _
                                                     IO.Path.GetDirectoryName(Application.ExecutablePath) & _
                                                     "\Recipient.Dat")
                txtRun.Text = go_Company.GetSetting(ms_ExportType, _
                                                    "File Spec Run", _
                                                    "")
                chkSkipNoSSAN.Text = _
                  "Skip any recipient without either a " & _
                  "social security number or federal EIN."
        End Select
        ' Save stores these flags as CStr(Boolean), so after a save CBool reads "True" or "False".
        ' Before any save, the numeric defaults apply: "0" gives False and "1" gives True, so
        ' quoting starts on and the other flags start off.
        chkIncHeading.Checked = CBool(go_Company.GetSetting(ms_ExportType, _
                                                            "Include Heading", _
                                                            "0"))
        chkUseQuotes.Checked = CBool(go_Company.GetSetting(ms_ExportType, _
                                                           "Use Quotes", _
                                                           "1"))
        chkUseZero.Checked = CBool(go_Company.GetSetting(ms_ExportType, _
                                                         "Zero Record Numbers", _
                                                         "0"))
        chkSkipNoSSAN.Checked = CBool(go_Company.GetSetting(ms_ExportType, _
                                                            "Skip No SSAN", _
                                                            "0"))
        ' Any stored value other than "Tab" or "None", including the "Comma" default, selects
        ' comma delimiting.
        Select Case go_Company.GetSetting(ms_ExportType, "Delimiter", "Comma")
            Case "Tab"
                rdoTabDelimited.Checked = True
            Case "None"
                rdoUndelimited.Checked = True
            Case Else
                rdoCommaDelimited.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Closing with the window's close box saves the current values. The OK and Cancel paths have
    ''' already set mb_CancelChanges, so this handler does not save again.
    ''' </summary>
    Private Sub frmEx_LegacyEmData_Setup_Closing(ByVal sender As Object, _
                                                 ByVal e As System.ComponentModel.CancelEventArgs) _
                                                 Handles MyBase.Closing
        If mb_CancelChanges Then
        Else
            Save()
        End If
    End Sub

#End Region

#Region " Button Event Procedures "
    Private Sub btnOk_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnOk.Click
        ' Save sets mb_CancelChanges, so the Closing event raised by Close skips a second save.
        Save()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnCancel.Click
        ' Setting the flag before Close makes the Closing handler leave the stored settings
        ' unchanged.
        mb_CancelChanges = True
        Me.Close()
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) _
                             Handles btnRun.Click
        Try
            Dim lo_Process As New Process
            ' The text box is used as the file name with no arguments. An empty or unknown name
            ' makes Start throw, which shows the message box instead.
            lo_Process.StartInfo.FileName = txtRun.Text
            lo_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            lo_Process.StartInfo.Arguments = ""
            lo_Process.Start()
        Catch ex As Exception
            MessageBox.Show("Unable to open the specified program.", _
                            "Invalid Executable File Name", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

#Region " Browse Button Event Procedures "
    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles btnFileBrowse.Click
        Dim lo_File As New SaveFileDialog
        Dim lsFileName As String

        lo_File.Title = "Export File"

        ' With a blank file box, only the EmployeeW2 and RecipientMISC program modes set the
        ' executable's folder. Any other mode leaves InitialDirectory unset.
        If txtFile.Text.Trim = "" Then
            Select Case go_Program.ProgramMode
                Case cEnum.ProgramMode.EmployeeW2
                    lo_File.InitialDirectory = _
                      IO.Path.GetDirectoryName(Application.ExecutablePath)
                Case cEnum.ProgramMode.RecipientMISC
                    lo_File.InitialDirectory = _
                      IO.Path.GetDirectoryName(Application.ExecutablePath)
            End Select
        Else
            ' GetDirectoryName throws on a path with invalid characters. In that case the dialog
            ' falls back to the executable's folder.
            Try
                lo_File.InitialDirectory = _
                  IO.Path.GetDirectoryName(txtFile.Text)
            Catch
                lo_File.InitialDirectory = _
                  IO.Path.GetDirectoryName(Application.ExecutablePath)
            End Try
        End If

        lo_File.Filter = _
          "Data Files (*.Dat)|*.Dat|" & _
          "All Files (*.*)|*.*"
        lo_File.FilterIndex = 0
        lo_File.FileName = txtFile.Text
        lo_File.DefaultExt = "Dat"
        ' The box changes only when the user confirms with a non-empty name, so cancelling keeps
        ' the previous path.
        If lo_File.ShowDialog() = DialogResult.OK Then
            lsFileName = lo_File.FileName
            If Not lsFileName = "" Then
                txtFile.Text = lsFileName
            End If
        End If
        lo_File = Nothing
    End Sub

    Private Sub btnRunBrowse_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles btnRunBrowse.Click
        Dim lo_Exe As OpenFileDialog
        Dim lsPath As String
        Dim lsProgram As String

        ' GetDirectoryName and GetFileName throw on a malformed path. In that case the dialog
        ' opens in the executable's folder with "program.exe" preselected.
        Try
            lsPath = IO.Path.GetDirectoryName(txtRun.Text)
            lsProgram = IO.Path.GetFileName(txtRun.Text)
        Catch
            lsPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            lsProgram = "program.exe"
        End Try

        ' Any exception from building or showing the dialog is swallowed, and txtRun keeps its
        ' current text.
        Try
            lo_Exe = New OpenFileDialog

            lo_Exe.Title = "Program"
            lo_Exe.InitialDirectory = lsPath
            lo_Exe.Filter = _
              "Executable Programs (*.exe)|*.exe|" & _
              "All Files (*.*)|*.*"
            lo_Exe.FilterIndex = 0
            lo_Exe.FileName = lsProgram
            lo_Exe.DefaultExt = "exe"
            If lo_Exe.ShowDialog() = DialogResult.OK Then
                txtRun.Text = lo_Exe.FileName
            End If
        Catch
        Finally
            lo_Exe = Nothing
        End Try
    End Sub

#End Region

#Region " Help Event Procedures "
    Private Sub FormHelpRequested(ByVal sender As Object, _
                                  ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                  Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing after the topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The help topic follows the program mode, not the export type, so both complete and limited
    ''' formats share one topic. In modes other than these two, no help is shown.
    ''' </summary>
    Private Sub ShowHelp()
        Select Case go_Program.ProgramMode
            Case cEnum.ProgramMode.EmployeeW2
                cGenB.ShowHelpTopic(fMain, "ExEm_Legacy")
            Case cEnum.ProgramMode.RecipientMISC
                cGenB.ShowHelpTopic(fMain, "ExRc_Legacy")
        End Select
    End Sub

#End Region

#Region " Directives "
    ''' <summary>
    ''' Stays empty until Load assigns it, and every setting key is read and written under this
    ''' section.
    ''' </summary>
    Private ms_ExportType As String = ""
    ''' <summary>
    ''' Picks the export type in Load. Values other than 102 to 105 leave ms_ExportType and the
    ''' captions unchanged.
    ''' </summary>
    Private mi_Identifier As Integer
    ''' <summary>
    ''' Is True once Save has run or Cancel was pressed. The Closing handler saves only while it is
    ''' False.
    ''' </summary>
    Private mb_CancelChanges As Boolean = False
#End Region

#Region " Subroutines "
    Private Sub Save()
        go_Company.SaveSetting(ms_ExportType, "File Spec", txtFile.Text)
        go_Company.SaveSetting(ms_ExportType, "File Spec Run", txtRun.Text)
        ' Booleans are written as "True" or "False" text, which CBool in Load reads back.
        go_Company.SaveSetting(ms_ExportType, "Include Heading", CStr(chkIncHeading.Checked))
        go_Company.SaveSetting(ms_ExportType, "Use Quotes", CStr(chkUseQuotes.Checked))
        go_Company.SaveSetting(ms_ExportType, "Zero Record Numbers", CStr(chkUseZero.Checked))
        go_Company.SaveSetting(ms_ExportType, "Skip No SSAN", CStr(chkSkipNoSSAN.Checked))
        ' The radio buttons are checked in the order Tab, then None. Any other state, including
        ' comma, is saved as "Comma", matching the Case Else in Load.
        If rdoTabDelimited.Checked Then
            go_Company.SaveSetting(ms_ExportType, "Delimiter", "Tab")
        ElseIf rdoUndelimited.Checked Then
            go_Company.SaveSetting(ms_ExportType, "Delimiter", "None")
        Else
            go_Company.SaveSetting(ms_ExportType, "Delimiter", "Comma")
        End If
        ' Marks the settings as written, so the Closing event that follows does not write them
        ' again.
        mb_CancelChanges = True
    End Sub

#End Region

End Class
