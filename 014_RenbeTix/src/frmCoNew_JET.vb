' Collects a company name and a data file path, proposes an unused default file name on load, and
' creates a new JET company database through mo_DBCompany.CreateJet when OK is pressed. The status
' that CreateJet returns decides what happens next. A validation failure sends focus back to a
' field. An existing file can be deleted and creation retried. Success registers the file in the
' common list, opens the new company, copies program identification settings into it and shows
' frmCoMod. WayPoint events raised during creation drive the main progress bar, and mb_DoPop
' decides whether closing the form pops the form stack.
Option Strict Off
Option Explicit On 

Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.IO
Imports RenbeTix.FORM.cSupport
Imports RenbeTix.Support.cEnum
Imports RenbeTix.CMain.cSupport
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGenB
Imports System.Runtime.InteropServices

Partial Public Class frmCoNew_JET
    ''' <summary>
    ''' Declared WithEvents so its WayPoint events reach ProgressMeter while CreateJet runs.
    ''' </summary>
    Private WithEvents mo_DBCompany As New RenbeTix.Database.cDbCompany
    ''' <summary>
    ''' Puts an error icon beside txtName or txtFileSpec when CreateJet rejects that field.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider
    ''' <summary>
    ''' While True, closing this form pops go_FormStack; only the successful-open path clears it
    ''' before closing.
    ''' </summary>
    Private mb_DoPop As Boolean = True
    Private me_Result As cEnumB.NewCoStatus
    ''' <summary>
    ''' Maximum value handed to fMain.ProgressStart for each creation attempt, here 74.
    ''' </summary>
    Private mi_Steps As Integer = 73 + 1

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnOK.Click
        'what kind of payroll/process do we select on
        Dim ls_Selected As String
        Dim ls_Data As String = ""
        Dim ls_Msg As String


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ls_Selected = Me.txtName.Text.Trim
        ls_Data = Me.txtFileSpec.Text.Trim

' GoTo returns here after an existing file has been deleted, so progress restarts and CreateJet
' runs again on the same name and path.
TryAgain:
        fMain.ProgressStart("Creating Database:", mi_Steps)
        ' Gets the trimmed name and path plus the program version; the returned NewCoStatus picks
        ' the branch below.
        Me.me_Result = Me.mo_DBCompany.CreateJet(ls_Selected, _
                                                 go_Program.Version, _
                                                 ls_Data)
        fMain.ProgressEnd()

        Select Case Me.me_Result
            ' Blank gives no message and only moves focus to the file field.
            Case cEnumB.NewCoStatus.Blank
                Me.txtFileSpec.Focus()

            Case cEnumB.NewCoStatus.BadCoName
                erp.SetError(Me.txtName, "Enter Company Name")
                MessageBox.Show("You must enter a company name.  " _
                              & "You can change the name later but it cannot be blank.", _
                              "No Company Name", _
                              MessageBoxButtons.OK, _
                              MessageBoxIcon.Error)
                Me.txtName.Focus()
            Case cEnumB.NewCoStatus.BadDataFileSpec
                erp.SetError(Me.txtFileSpec, "Enter File Name")
                MessageBox.Show("You must specify a file for the company data.", _
                              "No File", _
                              MessageBoxButtons.OK, _
                              MessageBoxIcon.Error)
                Me.txtFileSpec.Focus()
            Case cEnumB.NewCoStatus.BadDatabaseFileSpec
                MessageBox.Show("You must specify a name for the company's database.", _
                              "No Database", _
                              MessageBoxButtons.OK, _
                              MessageBoxIcon.Error)
                Me.txtFileSpec.Focus()
            Case cEnumB.NewCoStatus.BadName
                MessageBox.Show("bad name")
                Me.txtFileSpec.Focus()

            ' The message starts with the path itself, and No is the default button so a stray
            ' Enter keeps the file. Declining jumps to Get_Out and leaves everything as it was.
            Case cEnumB.NewCoStatus.FileExists
                ls_Msg = ls_Data & vbCrLf
                ls_Msg &= "The file already exists!" & vbCrLf & vbCrLf
                ls_Msg &= "You can delete the current file and replace it " _
                       & "with a new one, but you will lose all of the data " _
                       & "for the company associated with this file." _
                       & vbCrLf & vbCrLf
                ls_Msg &= "Is that really what you want to do?"
                If MessageBox.Show(ls_Msg, _
                                 "File Already Exists", _
                                 MessageBoxButtons.YesNo, _
                                 MessageBoxIcon.Question, _
                                 MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                    'user said don't delete the current file
                    GoTo Get_Out
                End If
                ' The open company is closed first so its file can be deleted if it is the one
                ' being replaced; the file's entry is then removed from the common list before the
                ' file itself goes.
                If go_Company.IsOpen Then
                    go_Company.Close(False)
                End If
                clsCo.RemoveFromCmn(ls_Data, go_Program.Connection)
                File.Delete(ls_Data)
                ' Retries creation now that the path is free.
                GoTo TryAgain
            Case cEnumB.NewCoStatus.OK
                ' Registers the new file in the common list with 0, then closes the current
                ' company unconditionally before opening the new one.
                clsCo.AddToCmn(Me.txtName.Text, ls_Data, 0, go_Program.Connection)
                go_Company.Close(False)
                If clsCMain.OpenCompany(OpenCoCaller.OpenCoCreate, _
                                    0, _
                                    ls_Data) = _
                    cEnumB.OpenCoResults.Success Then
                    'init stuff for the fms
                    clsPMain.Init()
                    ' The program GUID is copied into the new company's Identification section,
                    ' and Authorization, defaulting to 1, is stored there as Lock Option.
                    ls_Msg = go_Program.GetSetting("Program", _
                                                   "GUID", _
                                                   "")
                    go_Company.SaveSetting("Identification", _
                                           "GUID", _
                                           ls_Msg)
                    ls_Msg = go_Program.GetSetting("Program", _
                                                   "Authorization", _
                                                   1)
                    go_Company.SaveSetting("Identification", _
                                           "Lock Option", _
                                           ls_Msg)
                    'display a form
                    frmCoMod.DefInstance.Show()
                    'clean up and go away
                    Me.mb_DoPop = False
                    ' Reached only when OpenCompany succeeds; if it fails, the dialog stays open
                    ' with its values.
                    Me.Close()
                End If
        End Select
' Common exit for declined overwrites and every non-looping branch.
Get_Out:

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim lo_OpenDialog As System.Windows.Forms.OpenFileDialog
        Dim ls_Dir As String
        Dim ls_File As String

        Try
            ' These throw on a malformed path, so the fallback uses the executable's folder and
            ' the name Payroll.dat.
            ls_Dir = System.IO.Path.GetDirectoryName(Me.txtFileSpec.Text)
            ls_File = System.IO.Path.GetFileName(Me.txtFileSpec.Text)
        Catch
            ls_Dir = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            ls_File = "Payroll.dat"
        End Try
        Try
            lo_OpenDialog = New System.Windows.Forms.OpenFileDialog
            ' Lets the user type a name that does not exist yet, since the file is about to be
            ' created.
            lo_OpenDialog.CheckFileExists = False
            lo_OpenDialog.Title = "New Company"
            lo_OpenDialog.InitialDirectory = ls_Dir
            lo_OpenDialog.Filter = "RenbeTix Payroll 2006 Files (*.D06)|*.D06|All Files (*.*)|*.*"
            lo_OpenDialog.FilterIndex = 0
            lo_OpenDialog.FileName = ls_File
            lo_OpenDialog.DefaultExt = "D06"
            If lo_OpenDialog.ShowDialog() = DialogResult.OK Then
                Me.txtFileSpec.Text = lo_OpenDialog.FileName
            End If
        Catch
        Finally
            ' Any error from building or showing the dialog is swallowed by the empty Catch,
            ' leaving txtFileSpec unchanged.
            lo_OpenDialog = Nothing
        End Try
    End Sub

    Private Sub txtName_Validating(ByVal sender As Object, _
                                   ByVal e As System.ComponentModel.CancelEventArgs) _
                                   Handles txtName.Validating
        ' When the user's auto-capitals setting is on, the name is reformatted by ProperNoun as
        ' focus leaves the field.
        If go_User.Setting_AutoCapitals Then
            Me.txtName.Text = ProperNoun(Me.txtName.Text)
        End If
    End Sub
    Private Sub txtName_KeyPress(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                 Handles txtName.KeyPress, txtFileSpec.KeyPress
        ' Shared by both text boxes: Enter is turned into Tab so it moves to the next control, and
        ' Handled stops the key being processed further.
        If Convert.ToInt32(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub frmCoNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lb_Found As Boolean = True
        Dim li_Loop As Integer = 0
        Dim lo_DirInfo As DirectoryInfo
        Dim lf_FileInfo As FileInfo
        Dim ls_Ext As String = ".D06"
        Dim ls_FileSpec As String
        Dim ls_FileName As String

        lo_DirInfo = New DirectoryInfo(go_Program.Persisted.JETCommonFolder)

        'switch mode so we can use mo_dbCMN
        If go_Program.ProgramMode <> ProgramMode.Common Then
            Call clsPMain.SwitchMode(ProgramMode.Common, False)
        End If
        ' Finds the first PayN.D06 not already in the common folder, comparing names
        ' case-insensitively. For example, if Pay1.D06 and pay2.d06 exist, the loop tries 1, then
        ' 2, then settles on Pay3.D06. The folder is listed again for every candidate.
        Do While lb_Found
            li_Loop += 1
            ls_FileName = "Pay" & CStr(li_Loop) & ls_Ext
            lb_Found = False
            For Each lf_FileInfo In lo_DirInfo.GetFiles()
                If UCase(lf_FileInfo.Name) = UCase(ls_FileName) Then
                    lb_Found = True
                    Exit For
                End If
            Next
        Loop
        ' Only the proposed path is filled in; nothing is created until OK.
        ls_FileSpec = go_Program.Persisted.JETCommonFolder & "\" & ls_FileName

        Me.txtFileSpec.Text = ls_FileSpec

        ' The form is shown first because focus can only go to a visible control.
        Me.Show()
        txtName.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub
    'the f1 key
    Private Sub FormHelpRequested(ByVal sender As System.Object, _
                                  ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                  Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing, so only the CoNew topic
        ' opens.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ShowHelpTopic(fMain, "CoNew")
    End Sub

    Private Sub ProgressMeter(ByVal ai_Data As Integer) _
        Handles mo_DBCompany.WayPoint
        ' Forwards the WayPoint value as the progress position with no caption text.
        fMain.ProgressUpdate(ai_Data, "")
    End Sub

    Private Sub frmCoNew_JET_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancel and the window close button both pop the stack; after a successful create,
        ' mb_DoPop is already False.
        If Me.mb_DoPop Then
            go_FormStack.Pop()
        End If
    End Sub
End Class
