' Lets the user edit how the current report from go_RpController is exported to a text file, and
' optionally which program is run on that file. Load copies the stored settings from a clsRpFile
' into the controls, and Save copies every control back and persists them. The Close, Run, View
' and File buttons each call Save before acting, so the stored settings always match the screen.
' The Advanced checkbox grows the form and shows the run panel. Closing pops this form off
' go_FormStack.
Imports System.ComponentModel
Imports System.IO
Imports RenbeTix.Support

Public Class frmRpToFile
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Created in Load from the report identifier. Save writes into it, so Save depends on Load
  ''' having run first.
  ''' </summary>
  Private mo_RpFile As clsRpFile


  Private Sub frmRpToFile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    'remove self from stack of forms
    go_FormStack.Pop()

  End Sub


  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    'save what they've selected
    Save()
    Me.Close()

  End Sub


  Private Sub frmRpToFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    'initialize screen for report
    txtReport.Text = go_RpController.Title
    ' Starts at the collapsed height. If the stored Advanced flag is true, setting chkAdvanced
    ' below fires chkAdvanced_CheckedChanged, which expands the form to 416.
    Me.Height = 300
    mo_RpFile = New clsRpFile(go_RpController.Identifier)
    txtFile.Text = mo_RpFile.FileSpec
    txtRun.Text = mo_RpFile.RunSpec
    chkHeading.Checked = mo_RpFile.OptionHeading
    chkTotals.Checked = mo_RpFile.OptionTotals
    chkQuotes.Checked = mo_RpFile.OptionQuotes
    ' The stored delimiter value is used directly as the list position, so the combo items must
    ' stay in the same order as cEnumB.RpDelimiter. Save casts the index back the same way.
    cboDelimiter.SelectedIndex = mo_RpFile.Delimiter
    chkAdvanced.Checked = mo_RpFile.Advanced
    chkPassFile.Checked = mo_RpFile.OptionPassFile
    chkUseQuotes.Checked = mo_RpFile.OptionUseQuotes

  End Sub


  Private Sub Save()
    ' The identifier is written back on every save, so the record stays tied to the report the
    ' controller currently holds.
    mo_RpFile.RpIdentifier = go_RpController.Identifier
    mo_RpFile.FileSpec = txtFile.Text
    mo_RpFile.RunSpec = txtRun.Text
    mo_RpFile.OptionHeading = chkHeading.Checked
    mo_RpFile.OptionTotals = chkTotals.Checked
    mo_RpFile.OptionQuotes = chkQuotes.Checked
    mo_RpFile.Delimiter = CType(cboDelimiter.SelectedIndex, cEnumB.RpDelimiter)
    mo_RpFile.Advanced = chkAdvanced.Checked
    mo_RpFile.OptionPassFile = chkPassFile.Checked
    mo_RpFile.OptionUseQuotes = chkUseQuotes.Checked
    mo_RpFile.Save()

  End Sub


  Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
    'let them select a directory and filename for the report
    Dim lo_Directory As SaveFileDialog
    Dim ls_FileSpec As String
    Dim ls_FileName As String

    'set defaults for file location/name
    Try
      ' If the current text is not a path these calls accept, the catch falls back to the
      ' program's own folder and "export.txt".
      ls_FileSpec = Path.GetDirectoryName(txtFile.Text)
      ls_FileName = Path.GetFileName(txtFile.Text)
    Catch
      ls_FileSpec = Path.GetDirectoryName(Application.ExecutablePath)
      ls_FileName = "export.txt"
    End Try

    'browse for folder
    Try
      lo_Directory = New SaveFileDialog
      lo_Directory.Title = "Export File"
      lo_Directory.InitialDirectory = ls_FileSpec
      lo_Directory.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
      lo_Directory.FilterIndex = 0
      lo_Directory.FileName = ls_FileName
      lo_Directory.DefaultExt = "txt"
      ' Only OK replaces the text, so cancelling keeps the previous path. Changing txtFile fires
      ' txtFile_TextChanged, which re-enables btnFile.
      If lo_Directory.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        txtFile.Text = lo_Directory.FileName
      End If

    Catch

    Finally
      lo_Directory = Nothing
    End Try

  End Sub


  Private Sub btnRunBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunBrowse.Click
    'let user browse for program to run with report
    Dim lo_Directory As OpenFileDialog
    Dim ls_Program As String
    Dim ls_FileSpec As String

    'set defaults for file location/name
    Try
      ' Same fallback as the file browse: when the text cannot be parsed as a path, use the
      ' program's folder and "program.exe".
      ls_Program = Path.GetDirectoryName(txtRun.Text)
      ls_FileSpec = Path.GetFileName(txtRun.Text)
    Catch
      ls_Program = Path.GetDirectoryName(Application.ExecutablePath)
      ls_FileSpec = "program.exe"

    End Try

    'browse for folder
    Try
      lo_Directory = New OpenFileDialog
      lo_Directory.Title = "Run Program"
      lo_Directory.InitialDirectory = ls_Program
      lo_Directory.Filter = "Executable Programs (*.exe)|*.exe|All Files (*.*)|*.*"
      lo_Directory.FilterIndex = 0
      lo_Directory.FileName = ls_FileSpec
      lo_Directory.DefaultExt = "exe"
      If lo_Directory.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        txtRun.Text = lo_Directory.FileName
      End If

    Catch

    Finally
      lo_Directory = Nothing
    End Try

  End Sub


  ''' <summary>
  ''' btnRun is disabled while txtRun is empty, so this only runs with some program text.
  ''' </summary>
  Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
    'save the settings and run the program with the exported file (if requested)
    Save()

    Try
      Dim lo_Process As New Process
      lo_Process.StartInfo.FileName = txtRun.Text
      lo_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal

      If chkPassFile.Checked Then               'if passing file name to program
        If chkUseQuotes.Checked Then            'if file name should be in quotes
          ' Chr(34) is a double quote. For example, C:\My Reports\out.txt becomes "C:\My
          ' Reports\out.txt", so a path with spaces reaches the program as one argument.
          lo_Process.StartInfo.Arguments = Chr(34) & txtFile.Text & Chr(34)
        Else
          lo_Process.StartInfo.Arguments = txtFile.Text
        End If
      Else
        lo_Process.StartInfo.Arguments = ""
      End If

      ' A missing or non-executable target raises Win32Exception, which is reported to the user.
      ' Any other exception is ignored.
      lo_Process.Start()

    Catch ex As System.ComponentModel.Win32Exception
      MessageBox.Show("Can't find: " & txtRun.Text & ", or else it is not an executable program.", "Unable to Execute Program", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    Catch ex As Exception

    End Try

  End Sub


  Private Sub txtFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFile.TextChanged
    'disable button if no file selected
    If txtFile.Text = "" Then
      btnFile.Enabled = False

    Else
      btnFile.Enabled = True
    End If

  End Sub


  Private Sub txtRun_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRun.TextChanged
    'disable button if no program selected
    If txtRun.Text = "" Then
      btnRun.Enabled = False
    Else
      btnRun.Enabled = True
    End If

  End Sub


  Private Sub chkAdvanced_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged
    If chkAdvanced.Checked Then
      chkAdvanced.Text = "Advanced <<"
      ' 416 leaves room for pnlRun. 300 hides it again when the box is unchecked.
      Me.Height = 416

    Else
      chkAdvanced.Text = "Advanced >>"
      Me.Height = 300

    End If
    pnlRun.Visible = chkAdvanced.Checked

  End Sub


  Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
    'open a text file to view the report in Notepad
    Save()

    Try
      Dim lo_Process As New Process
      lo_Process.StartInfo.FileName = "Notepad"
      lo_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
      ' Notepad opens whatever file is at this path. If the report has not been exported yet, that
      ' file may not exist.
      lo_Process.StartInfo.Arguments = txtFile.Text
      lo_Process.Start()

    Catch ex As Exception

    End Try

  End Sub


  Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
    Save()
    ' Save comes first, so the stored settings match the screen when the controller sends the
    ' report.
    go_RpController.SendToFile_Text()   'send report to file

  End Sub


  Private Sub chkPassFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPassFile.CheckedChanged
    ' Quoting only applies when the file name is passed, so the quote option is greyed out
    ' otherwise.
    chkUseQuotes.Enabled = chkPassFile.Checked

  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()

  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    'Show program help file for TOPIC
    hlpevent.Handled = True
    ShowHelp()

  End Sub

  ''' <summary>
  ''' Shared by the Help button and the form's help request, so both open the same "RpFile" topic.
  ''' </summary>
  Private Sub ShowHelp()
    'show help file for this form
    cGenB.ShowHelpTopic(fMain, "RpFile")

  End Sub

End Class
