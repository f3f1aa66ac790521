' Lets the user pick how the program is protected (no password, password, or logon) and applies
' that choice. The load handler lays out the form and fills the controls from program settings,
' and the change handlers mark the form dirty. On OK, a changed choice is first written as a lock
' option into every company through UpdateLockOption. It then prompts for a new administrator or
' system password where one is needed, saves the program settings, re-initialises the program and
' closes. me_PasswordOption keeps the option read at load so a refused password prompt can put the
' companies' lock option back.
Option Explicit On 

Public Class frmMainPasswordOption
    '---------------------------------------------------------------------------------------
    ' Prupose: Change the type of password protection used by RenbeTix Payroll.
    '   1) None
    '   2) Password
    '   3) Logon
    '---------------------------------------------------------------------------------------

#Region " Private members "


    ''' <summary>
    ''' Option read from the "Authorization" setting at load; it is written back to every company
    ''' when a new-password prompt is not answered Yes.
    ''' </summary>
    Private me_PasswordOption As Support.cEnumB.PasswordOption
    ''' <summary>
    ''' Set by any radio or check box change; when it is still False on OK, the form just closes
    ''' without saving anything.
    ''' </summary>
    Private mb_DirtyForm As Boolean

#End Region

#Region " Form Code "

    ''' <summary>
    ''' Shared by all three radio buttons: the two password check boxes are usable only under
    ''' Password, and the logon label only under Logon.
    ''' </summary>
    Private Sub rdoChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNone.CheckedChanged, rdoPassword.CheckedChanged, rdoLogon.CheckedChanged
        chkPasswordSystem.Enabled = rdoPassword.Checked
        chkPasswordCompany.Enabled = rdoPassword.Checked
        lblLogon.Enabled = rdoLogon.Checked
        mb_DirtyForm = True
    End Sub

    ''' <summary>
    ''' The logon radio button and its labels appear only when the UserLogon feature is on, and the
    ''' form is made taller with the buttons moved down to fit them.
    ''' </summary>
    Private Sub frmMainPasswordOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If go_Program.Feature(Support.cEnumB.ProgramFeature.UserLogon) Then
            Me.Size = New System.Drawing.Size(356, 380)
            Me.btnOK.Location = New System.Drawing.Point(24, 308)
            Me.btnCancel.Location = New System.Drawing.Point(128, 308)
            Me.btnHelp.Location = New System.Drawing.Point(232, 308)
            Me.lblBottom.Visible = True
            Me.rdoLogon.Visible = True
            Me.lblLogon.Visible = True
        Else
            Me.Size = New System.Drawing.Size(356, 264)
            Me.btnOK.Location = New System.Drawing.Point(24, 200)
            Me.btnCancel.Location = New System.Drawing.Point(128, 200)
            Me.btnHelp.Location = New System.Drawing.Point(232, 200)
            Me.lblBottom.Visible = False
            Me.rdoLogon.Visible = False
            Me.lblLogon.Visible = False
        End If
        ' The setting is stored as the enum's integer in text form; any value that matches neither
        ' Password nor Logon falls to Case Else and checks None.
        Me.me_PasswordOption = CType(CInt(go_Program.GetSetting("Program", "Authorization", "1")), Support.cEnumB.PasswordOption)
        Select Case Me.me_PasswordOption
            Case Support.cEnumB.PasswordOption.Password
                Me.rdoPassword.Checked = True
            Case Support.cEnumB.PasswordOption.Logon
                Me.rdoLogon.Checked = True
            Case Else
                Me.rdoNone.Checked = True
        End Select
        ' Defaults when the settings are absent: no system password, company passwords on.
        Me.chkPasswordSystem.Checked = CBool(go_Program.GetSetting("Program", "System Password", "False"))
        Me.chkPasswordCompany.Checked = CBool(go_Program.GetSetting("Program", "Company Password", "True"))
        ' Setting Checked above raises the change handlers, which mark the form dirty, so the flag
        ' is cleared only after all controls are filled.
        Me.mb_DirtyForm = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lfrm_Dialog As frmMainPasswordNew
        Dim le_Type As Support.cEnumB.PasswordOption


        If Me.rdoPassword.Checked Then
            le_Type = Support.cEnumB.PasswordOption.Password
            ' With Password chosen but neither box checked, nothing is saved and the form stays
            ' open.
            If Not Me.chkPasswordSystem.Checked And Not Me.chkPasswordCompany.Checked Then
                MessageBox.Show("You have selected the option to use passwords but have not elected to use either company passwords or a system password.", "No Password Requirement", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        ElseIf Me.rdoLogon.Checked Then
            le_Type = Support.cEnumB.PasswordOption.Logon
        Else
            le_Type = Support.cEnumB.PasswordOption.None
        End If

        If Me.mb_DirtyForm Then
            ' Every company's lock option is written here, before any prompt below. It is set back
            ' to the previous option if the new-password dialog is not answered Yes.
            Me.UpdateLockOption(le_Type)

            Select Case le_Type
                'Logon required.
                Case Support.cEnumB.PasswordOption.Logon
                    ' UpdateLockOption reopens the previously active company at its end, so that
                    ' company is closed here again before the user record is saved.
                    If go_Company.IsOpen Then go_Company.Close()
                    go_User.Save(go_Program.Connection)

                    'Check for administrator's default password.
                    If go_User.LogonName = "Administrator" And _
                                            go_User.Password = Support.cGenB.EncryptString("PASSWORD") Then
                        lfrm_Dialog = New frmMainPasswordNew(Support.cEnumB.PasswordType.Administrator)
                        lfrm_Dialog.ShowDialog()
                        If lfrm_Dialog.DialogResult = DialogResult.Yes Then
                            ' Settings are saved and the form closed only on Yes; any other answer
                            ' leaves the form open and restores the old lock option in each
                            ' company.
                            go_Program.SaveSetting("Program", "Authorization", CStr(CInt(le_Type)))
                            Call clsPMain.Init()
                            Me.Close()
                        Else
                            Me.UpdateLockOption(Me.me_PasswordOption)
                        End If
                    Else
                        ' Without the default-password prompt, the choice is saved, the program
                        ' re-initialised, the form closed and the current user logged off, in that
                        ' order.
                        go_Program.SaveSetting("Program", "Authorization", CStr(CInt(le_Type)))
                        Call clsPMain.Init()
                        Me.Close()
                        Call clsCMain.LogOff()
                    End If

                    'Enter a system password (prompt).
                Case Support.cEnumB.PasswordOption.Password
                    If Me.chkPasswordSystem.Checked Then
                        If go_Company.IsOpen Then go_Company.Close()
                        ' An empty "Control" setting is taken to mean no system password is stored
                        ' yet, so one must be entered before the Password option is saved.
                        If go_Program.GetSetting("Program", "Control", "") = "" Then
                            lfrm_Dialog = New frmMainPasswordNew(Support.cEnumB.PasswordType.Program)
                            lfrm_Dialog.ShowDialog()
                            If lfrm_Dialog.DialogResult = DialogResult.Yes Then
                                go_Program.SaveSetting("Program", "Authorization", CStr(CInt(le_Type)))
                                go_Program.SaveSetting("Program", "System Password", CStr(Me.chkPasswordSystem.Checked))
                                go_Program.SaveSetting("Program", "Company Password", CStr(Me.chkPasswordCompany.Checked))
                                Call clsPMain.Init()
                                Me.Close()
                            Else
                                Me.UpdateLockOption(Me.me_PasswordOption)
                            End If
                        Else
                            ' A system password already exists, so all three settings are saved
                            ' directly and the user is logged off after the form closes.
                            go_Program.SaveSetting("Program", "Authorization", CStr(CInt(le_Type)))
                            go_Program.SaveSetting("Program", "System Password", CStr(Me.chkPasswordSystem.Checked))
                            go_Program.SaveSetting("Program", "Company Password", CStr(Me.chkPasswordCompany.Checked))
                            Call clsPMain.Init()
                            Me.Close()
                            Call clsCMain.LogOff()
                        End If
                    Else
                        ' System password not wanted: the settings are saved with no prompt and no
                        ' log-off.
                        go_Program.SaveSetting("Program", "Authorization", CStr(CInt(le_Type)))
                        go_Program.SaveSetting("Program", "System Password", CStr(Me.chkPasswordSystem.Checked))
                        go_Program.SaveSetting("Program", "Company Password", CStr(Me.chkPasswordCompany.Checked))
                        Call clsPMain.Init()
                        Me.Close()
                    End If

                    'Show info on company passwords option change.
                    If Me.chkPasswordCompany.Checked Then
                        MessageBox.Show("To enter or change a company password, first open the company and then " & _
                                    "select the Setup menu, Password, and Company.", "Company Password", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                    'Normal.
                Case Else
                    ' None saves only "Authorization"; the "System Password" and "Company
                    ' Password" settings keep their previous values.
                    go_Program.SaveSetting("Program", "Authorization", CStr(CInt(le_Type)))
                    Call clsPMain.Init()
                    Me.Close()

            End Select
        Else
            Me.Close()
        End If
    End Sub

    Private Sub UpdateLockOption(ByVal ae_PasswordOption As Support.cEnumB.PasswordOption)
        'This routine updates the lock option in each company.  if there is
        'any lock option other than logon, the company is closed before
        'updating the lock option in the company's control file.

        Dim lo_Command As OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader
        Dim l_Results As Support.cEnumB.OpenCoResults
        Dim li_Index As Int32
        Dim lai_IDs() As Integer
        Dim li_ActiveId As Int32


        ' Opening every company can take a while, so the wait cursor is shown until the end,
        ' including on the early exit.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        go_Program.Connection.Open()
        lo_Command = New OleDb.OleDbCommand
        lo_Command.Connection = go_Program.Connection
        ' Company IDs are read into an array first and the reader and connection are closed before
        ' any company is opened.
        lo_Command.CommandText = ("SELECT Id FROM aCompany")
        lo_Reader = lo_Command.ExecuteReader
        li_Index = -1
        Do While lo_Reader.Read()
            li_Index = li_Index + 1
            ' The array grows by one slot per row; with three companies li_Index ends at 2 and the
            ' IDs sit in slots 0 to 2.
            ReDim Preserve lai_IDs(li_Index)
            lai_IDs(li_Index) = CInt(lo_Reader.Item("Id"))
        Loop
        lo_Reader.Close()
        go_Program.Connection.Close()
        ' li_Index still -1 means the table had no rows, so there is nothing to update and lai_IDs
        ' was never allocated.
        If li_Index = -1 Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The upper bound, not the count, is passed, so three companies give a range of 0 to 2 to
        ' match the loop's li_Index values.
        fMain.ProgressStart("Processing:", lai_IDs.GetUpperBound(0))
        ' The company open now is remembered, because opening each company in turn replaces it.
        li_ActiveId = go_Company.Id
        For li_Index = 0 To lai_IDs.GetUpperBound(0)
            fMain.ProgressUpdate(li_Index, "")
            l_Results = clsCMain.OpenCompany(Support.cEnumB.OpenCoCaller.ChngPassword, lai_IDs(li_Index), "")
            ' Only companies that opened as NormalOK or NewMasterFileOK get the new lock option;
            ' any other result skips that company with no message.
            Select Case l_Results
                Case Support.cEnumB.OpenCoResults.NewMasterFileOK, _
                     Support.cEnumB.OpenCoResults.NormalOK
                    go_Company.SaveSetting("Identification", "Lock Option", CStr(CInt(ae_PasswordOption)))
                    go_Company.Close(True)
            End Select
        Next
        fMain.ProgressEnd()
        ' Reopens the company that was active before the loop; the result of this open is not
        ' checked.
        Call clsCMain.OpenCompany(Support.cEnumB.OpenCoCaller.Generic, li_ActiveId, "")

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help handling so only the form's own topic is
    ''' shown.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub
    Private Sub ShowHelp()
        '-------------------------------------------------------------------------------
        'Pupose:  Show context sensitive help topic based on the current form.
        '-------------------------------------------------------------------------------
        Call Support.cGenB.ShowHelpTopic(fMain, "SysPassword")
    End Sub

    ''' <summary>
    ''' Handles both check boxes despite its name; any change to either one marks the form dirty.
    ''' </summary>
    Private Sub chkPasswordCompany_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPasswordSystem.CheckedChanged, chkPasswordCompany.CheckedChanged
        Me.mb_DirtyForm = True
    End Sub

#End Region

End Class
