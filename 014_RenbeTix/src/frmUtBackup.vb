' Collects a backup target file and backup mode (single, multi-disk or split), stores these
' choices in go_Company settings, and passes them to clsUtilities.BackupCompany. Load fills the
' controls from saved settings, using defaults built from the company database name. btnOK_Click
' checks the file name and options, saves the settings, collapses the form into a progress display
' and then runs the backup. The form closes only if the backup succeeds. The Advanced checkbox and
' the radio buttons show, hide, enable or disable the dependent controls so the layout matches the
' chosen mode.
Imports RenbeTix.Support
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices

Public Class frmUtBackup

    ''' <summary>
    ''' As kernel32's GetDriveTypeA: takes a root path such as "A:\" and returns a drive type code; btnOK_Click
    ''' treats only 2 as removable.
    ''' </summary>
    Private Shared Function GetDriveType(ByRef nDrive As String) As Integer
        ' DriveInfo.DriveType numbers drive types as GetDriveTypeA does (2 = removable, 1 = no root).
        Try
            Return CInt(New DriveInfo(nDrive).DriveType)
        Catch ex As ArgumentException
            ' Any root that DriveInfo rejects maps to 1, so btnOK_Click treats that path as not
            ' removable.
            Return 1
        End Try
    End Function


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmUtBackup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s_temp As String

        ' 188 is the collapsed height, the same one chkAdvanced_CheckedChanged uses when the
        ' advanced options are hidden.
        Me.Height = 188
        txtName.Text = go_Company.Name
        s_temp = go_Company.Database
        ' The default target is the database's file name on drive A: with a .B06 extension. For
        ' example, "C:\Data\Books.mdb" becomes "A:\Books.mdb" and then "A:\Books.B06".
        s_temp = "A:\" & Path.GetFileName(s_temp)
        s_temp = Path.ChangeExtension(s_temp, ".B06")

        s_temp = go_Company.GetSetting("Utilities", "Backup File", s_temp)
        ' The saved file name is forced back to .B06 on each load, so a saved "A:\x.zip" is shown
        ' as "A:\x.B06".
        Me.txtFile.Text = Path.ChangeExtension(s_temp, ".B06")

        s_temp = go_Company.GetSetting("Utilities", "Backup Option", "Single")
        ' Any saved value other than "Multi" or "Split", including one that is missing, falls back
        ' to Single.
        Select Case s_temp
            Case "Multi"
                Me.rdoMulti.Checked = True
            Case "Split"
                Me.rdoSplit.Checked = True
            Case Else
                Me.rdoSingle.Checked = True
        End Select

        ' The stored value is the "0" or "1" string that btnOK_Click writes, which CBool turns
        ' into False or True.
        Me.chkFormat.Checked = CBool(go_Company.GetSetting("Utilities", "Format Multiple Backup Disks", "0"))

        ' The size is not checked here; txtMaxSize_Validating checks it once the user edits the
        ' box.
        Me.txtMaxSize.Text = go_Company.GetSetting("Utilities", "Maximum Backup Split File Size", "1.4")
    End Sub

    ''' <summary>
    ''' Removability is worked out first, because the multi-disk check near the end needs it. The
    ''' settings are saved only after every check and confirmation has passed, and the backup runs
    ''' last.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim s_filename As String
        Dim s_message As String
        Dim s_path As String
        Dim i_typeArray(2) As Integer
        Dim s_pathArray As String
        Dim b_removable As Boolean

        s_pathArray = New String(" "c, 2)


        ' Check to make sure we have a valid file name
        s_filename = Me.txtFile.Text

        ' Confirm the drive is removable for multi-disk backup
        If Len(s_filename) >= 2 Then
            ' Only the first two characters count. For example, "E:\bk\x.B06" gives "E:\". A name
            ' shorter than two characters leaves b_removable False.
            s_path = s_filename.Substring(0, 2) & "\"
            If GetDriveType(s_path) = 2 Then
                b_removable = True
            Else
                b_removable = False
            End If
        End If


        If s_filename = "" Then
            s_message = "You must specify a backup file name."
            System.Windows.Forms.MessageBox.Show(s_message, "Backup Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtFile.Focus()
            Exit Sub
        ElseIf s_filename.IndexOfAny(System.IO.Path.InvalidPathChars) >= 0 Then
            s_message = "The path/file name you specified contains an invalid character."
            System.Windows.Forms.MessageBox.Show(s_message, "Backup Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Path.GetExtension(s_filename).ToUpper = ".EXE" Or Path.GetExtension(s_filename).ToUpper = ".COM" Then
            s_message = "You have specified an executable file name as the backup file.  THIS IS A BAD IDEA!!!  It will almost certainly cause major problems.  Are you sure that this is what you want to do?"
            If System.Windows.Forms.MessageBox.Show(s_message, "Backup Data", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Exit Sub
            End If
        End If
        ' This check runs even after an executable name has been confirmed. A ".EXE" target
        ' therefore asks twice, while "x.B06" asks nothing.
        If Path.GetExtension(s_filename).ToUpper <> ".B06" Then
            s_message = "You have specified a non-standard extention for the backup file.  (The standard extension is '.B06').  Do you really want to use a non-standard file extension?"
            If System.Windows.Forms.MessageBox.Show(s_message, "Backup Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Exit Sub
            End If
        End If

        ' Check the advanced options
        If Me.rdoMulti.Checked And Not b_removable Then
            s_message = "To use multiple disks for backup, you must specify a removable type drive."
            System.Windows.Forms.MessageBox.Show(s_message, "Backup Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.chkAdvanced.Checked = True
            Exit Sub
        End If


        ' Save the file and option settings
        go_Company.SaveSetting("Utilities", "Backup File", s_filename)
        If Me.rdoMulti.Checked Then
            s_message = "Multi"
        ElseIf Me.rdoSplit.Checked Then
            s_message = "Split"
        Else
            s_message = "Single"
        End If
        go_Company.SaveSetting("Utilities", "Backup Option", s_message)

        If Me.chkFormat.Checked Then
            s_message = "1"
        Else
            s_message = "0"
        End If
        go_Company.SaveSetting("Utilities", "Format Multiple Backup Disks", s_message)
        ' From here s_message holds the maximum split size. A non-numeric entry becomes "1.4",
        ' which keeps the CDbl call in the BackupCompany line from failing. The size is saved
        ' whatever mode is chosen.
        s_message = Me.txtMaxSize.Text
        If Not IsNumeric(s_message) Then s_message = "1.4"
        go_Company.SaveSetting("Utilities", "Maximum Backup Split File Size", s_message)

        ' Set to wait cursor
        Cursor.Current = Cursors.WaitCursor

        ' Collapse the form and start the backup process
        Me.chkAdvanced.Checked = False


        ' The progress bar takes the place of rdoSingle, which the collapse above has just hidden.
        prg.Location = Me.rdoSingle.Location
        prg.Visible = True

        Me.lblProgress.Location = Me.prg.Location
        ' The label sits 88 pixels to the left of the bar, on the same row.
        Me.lblProgress.Left = prg.Left - 88
        Me.lblProgress.Visible = True

        ' Lets the collapsed layout and the progress controls paint before the backup call blocks
        ' the UI thread.
        Application.DoEvents()

        ' If the backup fails, the form stays open with the progress controls hidden, so the user
        ' can change options and retry. The settings have already been saved at this point.
        If clsUtilities.BackupCompany(go_Company.Name, go_Company.Database, s_filename, Me.rdoMulti.Checked, Me.chkFormat.Checked, Me.rdoSplit.Checked, CDbl(s_message), Me.prg, True) Then
            Me.Close()
        Else
            Me.lblProgress.Visible = False
            Me.prg.Visible = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default F1 processing, so only ShowHelp responds.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "UtBackup")
    End Sub

#End Region

    Private Sub chkAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged
        ' The expanded height of 284 leaves room for the four option controls and the size label
        ' and box that are shown here.
        If Me.chkAdvanced.Checked Then
            Me.Height = 284
            Me.chkAdvanced.Text = "Advanced <<"
            Me.rdoSingle.Visible = True
            Me.rdoMulti.Visible = True
            Me.chkFormat.Visible = True
            Me.rdoSplit.Visible = True
            Me.lblMaxSize.Visible = True
            Me.txtMaxSize.Visible = True
        Else
            Me.Height = 188
            Me.chkAdvanced.Text = "Advanced >>"
            Me.rdoSingle.Visible = False
            Me.rdoMulti.Visible = False
            Me.chkFormat.Visible = False
            Me.rdoSplit.Visible = False
            Me.lblMaxSize.Visible = False
            Me.txtMaxSize.Visible = False
        End If
    End Sub

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim dia As SaveFileDialog

        Dim s_path As String
        Dim s_file As String

        Try
            ' If the current text makes the Path calls throw, the dialog opens in the
            ' application's folder with "backup.B06" instead.
            s_path = Path.GetDirectoryName(Me.txtFile.Text)
            s_file = Path.GetFileName(Me.txtFile.Text)
        Catch
            s_path = Path.GetDirectoryName(Application.ExecutablePath)
            s_file = "backup.B06"
        End Try

        Try
            dia = New SaveFileDialog

            dia.Title = "Backup File"
            dia.InitialDirectory = s_path
            dia.Filter = "Backup Files (*.B06)|*.B06|Zip Files (*.ZIP)|*.Z*|All Files (*.*)|*.*"
            dia.FilterIndex = 0
            dia.FileName = s_file
            ' A name typed without an extension gets .B06 added.
            dia.DefaultExt = "B06"
            If dia.ShowDialog() = DialogResult.OK Then
                Me.txtFile.Text = dia.FileName
            End If

        Catch

        Finally
            dia = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' This warns, refocuses and sets e.Cancel. btnCancel does not cause validation,
    ''' so Cancel still works.
    ''' </summary>
    Private Sub txtMaxSize_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMaxSize.Validating
        Dim s As String

        s = Me.txtMaxSize.Text
        ' The numeric check runs first, so CDbl is only reached with convertible text. Values
        ' greater than 0 and up to 100 pass; for example, 1.4 and 100 pass, while 0 and 100.5
        ' fail.
        If Not IsNumeric(s) Then
            MessageBox.Show("The maximum file size should be a number greater than zero but less than 100.", _
                            "Invalid Max File Size", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtMaxSize.Focus()
            e.Cancel = True
        ElseIf CDbl(s) > 100 Or CDbl(s) <= 0 Then
            MessageBox.Show("The maximum file size should be a number greater than zero but less than 100.", _
                            "Invalid Max File Size", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtMaxSize.Focus()
            e.Cancel = True
        End If

    End Sub

    Private Sub rdoMulti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMulti.CheckedChanged
        ' Formatting only applies to multi-disk backups, yet btnOK_Click saves and passes
        ' chkFormat.Checked whatever its enabled state.
        Me.chkFormat.Enabled = Me.rdoMulti.Checked
    End Sub

    Private Sub rdoSplit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSplit.CheckedChanged
        ' The maximum size matters only for split backups, so its label and box are enabled
        ' together only in that mode.
        If rdoSplit.Checked Then
            Me.lblMaxSize.Enabled = True
            Me.txtMaxSize.Enabled = True
        Else
            Me.lblMaxSize.Enabled = False
            Me.txtMaxSize.Enabled = False
        End If
    End Sub

End Class
