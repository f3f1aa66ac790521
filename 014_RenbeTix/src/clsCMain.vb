' Manages the lifecycle of the main MDI window: closing child forms, logging off and back on,
' saving state at shutdown, and switching the open company. All methods share the globals fMain,
' go_Program, go_User, go_Company and go_Permissions. OpenCompany builds a candidate company from
' the persisted SQL settings and runs it through version, upgrade, password and permission checks
' before it replaces go_Company. LogOff proceeds only when ClearAllForms succeeds, and calls
' Terminate before ending the process whenever a logon prompt is refused. IsPermissionGranted
' weighs eight consecutive permission values against the group-membership flags passed in.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Common


Public Class clsCMain

   ''' <summary>
   ''' Closes every MDI child and returns True only when none is left undisposed. A child whose
   ''' close is cancelled stays alive, so the function returns False and the form stack is left
   ''' untouched; only full success empties the stack and marks it clean.
   ''' </summary>
   Public Shared Function ClearAllForms() As Boolean
      For Each f As Form In fMain.MdiChildren
         If Not f.Visible Then
            f.WindowState = FormWindowState.Minimized
            f.Visible = True
         End If
         f.Close()
      Next
      ' A closed child that Mono's MDI client still lists is disposed: it no longer counts.
      If Array.Exists(fMain.MdiChildren, Function(f) Not f.IsDisposed) Then
         Return False
      Else
         modMain.go_FormStack.Clear()
         modMain.go_FormStack.AllClean = True
         Return True
      End If
   End Function
   ''' <summary>
   ''' Shrinks the main window by 20 pixels in height and clamps it to at least 800 by 600 before
   ''' recording it. For example, a height of 700 becomes 680, and 610 becomes 590 and then 600.
   ''' Because the stored size is read back after this change, the adjusted size is what gets
   ''' persisted.
   ''' </summary>
   Public Shared Sub Terminate()
      Dim l_Size As System.Drawing.Size
      l_Size = fMain.Size
      l_Size.Height -= 20
      If l_Size.Height < 600 Then l_Size.Height = 600
      If l_Size.Width < 800 Then l_Size.Width = 800
      fMain.Size = l_Size
      Cursor.Current = Cursors.WaitCursor
      If go_Company.IsOpen Then
         go_Company.SaveSetting("Program", "Mode", CStr(CInt(go_Program.ProgramMode)))
         go_Company.Close(False)
      End If
      ' Any exception from saving the user is swallowed so that the window state below is still
      ' persisted.
      Try
         ' Problems with unencodable password!
         go_User.Save(go_Program.Connection)
      Catch
      End Try
      go_Program.Persisted.OpeningState.Location = fMain.Location
      go_Program.Persisted.OpeningState.Size = fMain.Size
      go_Program.Persisted.OpeningState.WindowState = fMain.WindowState
      go_Program.SavePersistedData()
   End Sub
   ''' <summary>
   ''' Does nothing unless every child form closed. Unlike Terminate, the user save here is not
   ''' guarded, so its exceptions propagate. Authorization values other than the two handled cases
   ''' leave the program running with no company open and no prompt.
   ''' </summary>
   Public Shared Sub LogOff()
      Dim li_Auth As Integer
      Dim ls_Name As String
      Dim lfrm_Password As frmMainPassword
      Dim lfrm_PasswordNew As frmMainPasswordNew
      Dim lfrm_UserLogon As frmUserLogon
      If clsCMain.ClearAllForms Then
         If go_Company.IsOpen Then
            go_Company.SaveSetting("Program", "Mode", CStr(CInt(go_Program.ProgramMode)))
            go_Company.Close(False)
         End If
         go_User.Save(go_Program.Connection)
         li_Auth = CInt(go_Program.GetSetting("Program", "Authorization", "0"))
         Select Case li_Auth
            Case AuthorizationType.AllLogonnames
               ' The Administrator logon still holding the encrypted default password must set a
               ' new one, and any dialog result other than Yes ends the program. Because this uses
               ' And, both comparisons are always evaluated.
               If go_User.LogonName = "Administrator" And go_User.Password = Support.cGenB.EncryptString("PASSWORD") Then
                  lfrm_PasswordNew = New frmMainPasswordNew(PasswordType.AdministratorPassword)
                  lfrm_PasswordNew.ShowDialog()
                  If lfrm_PasswordNew.DialogResult <> DialogResult.Yes Then
                     ' Terminate saves settings and window state first, because End stops the
                     ' process immediately.
                     Terminate()
                     End
                  End If
               Else
                  lfrm_UserLogon = New frmUserLogon
                  If Not lfrm_UserLogon.Display Then
                     Terminate()
                     End
                  End If
               End If
            Case AuthorizationType.MainPasswordOnly
               ' An empty Control setting means no main password prompt is shown.
               ls_Name = Trim(go_Program.GetSetting("Program", "Control", ""))
               If ls_Name.Length > 0 Then
                  lfrm_Password = New frmMainPassword(PasswordType.MainPassword, ls_Name, "")
                  lfrm_Password.ShowDialog()
                  If lfrm_Password.DialogResult <> DialogResult.Yes Then
                     Terminate()
                     End
                  End If
               End If
         End Select
      End If
   End Sub
   ''' <summary>
   ''' Returns AlreadyOpen when the open company matches either the id or the file spec. Otherwise
   ''' the candidate is kept apart from go_Company until every check passes, so each failure path
   ''' below closes only the candidate.
   ''' </summary>
   Friend Shared Function OpenCompany(ByVal ae_Caller As Support.cEnumB.OpenCoCaller _
                                 , Optional ByVal ai_Id As Integer = 0 _
                                 , Optional ByVal as_FileSpec As String = "") As cEnumB.OpenCoResults

      Dim lfrm_Password As frmMainPassword
      Dim li_Auth As Integer
      Dim llo_SQL As Database.cSQLSetup
      Dim lo_Company As clsCo
      Dim lo_Permissions As cPermissions
      Dim li_Save As Integer
      Dim ls_Version As String
      Dim strMsg As String

      If go_Company.IsOpen AndAlso (go_Company.Id = ai_Id Or go_Company.Database = as_FileSpec) Then
         Return cEnumB.OpenCoResults.AlreadyOpen
      Else
         llo_SQL = New Database.cSQLSetup
         llo_SQL.ServerName = go_Program.Persisted.SQLServer
         llo_SQL.PasswordOption = go_Program.Persisted.SQLPasswordOption
         llo_SQL.UserName = go_Program.Persisted.SQLUserName
         llo_SQL.Password = go_Program.Persisted.SQLPassword
         lo_Company = New clsCo(go_Program.Connection, go_Program.Persisted.Provider, llo_SQL)

         ' The listed callers open by file spec; every other caller opens by id.
         Select Case ae_Caller
            Case Support.cEnumB.OpenCoCaller.OpenCoCreate, _
                 Support.cEnumB.OpenCoCaller.CoSel, Support.cEnumB.OpenCoCaller.coSelJET, Support.cEnumB.OpenCoCaller.coSelSQL, Support.cEnumB.OpenCoCaller.FileOpen, Support.cEnumB.OpenCoCaller.eCoFind, _
                 Support.cEnumB.OpenCoCaller.OpenCoConvert, _
                 Support.cEnumB.OpenCoCaller.OpenCoInstall, _
                 Support.cEnumB.OpenCoCaller.OpenCoOpenFile, _
                 Support.cEnumB.OpenCoCaller.OpenCoOpenFileNT, _
                 Support.cEnumB.OpenCoCaller.OpenCoRestore
               If Not lo_Company.Open(as_FileSpec) Then
                  Return cEnumB.OpenCoResults.Fail
               End If
            Case Else
               If Not lo_Company.Open(ai_Id) Then
                  Return cEnumB.OpenCoResults.Fail
               End If
         End Select
         If lo_Company.IsOpen Then
            ' Utility callers skip the version, password and permission checks and replace
            ' go_Company directly; go_Permissions and gu_Core are not updated.
            If ae_Caller = cEnumB.OpenCoCaller.OpenCoUtils Then
               go_Company = lo_Company
               Return cEnumB.OpenCoResults.Success
            Else
               ' Versions are compared as strings, character by character. For example,
               ' "3.06.0022" sorts before "3.06.0103" at the seventh character. A company with no
               ' stored Version yields "", which is older than any version, so it raises no
               ' warning and goes through Update.
               ls_Version = lo_Company.GetSetting("Identification", "Version", "")
               If ls_Version > go_Program.Version Then
                  strMsg = "The data for this company was created with RenbeTix Payroll version " _
                        & ls_Version & ". "
                  strMsg &= "You are now using version " & go_Program.Version & ". You should update the program to the latest version "
                  strMsg &= "before accessing this company. If you continue the program may not function properly and "
                  strMsg &= "you many damage this company data base irrevocably! Do you want to continue?"
                  ' The default button is No; declining closes the candidate and leaves the
                  ' current company open.
                  If MessageBox.Show(strMsg, "Version Conflict", MessageBoxButtons.YesNo, MessageBoxIcon.Question _
                                    , MessageBoxDefaultButton.Button2) = DialogResult.No Then
                     lo_Company.Close(False)
                     Return cEnumB.OpenCoResults.IllegalVersion
                  End If
               End If
               If ls_Version < "3.06.0103" Then
                  If Not Update(lo_Company, ls_Version) Then
                     lo_Company.Close(False)
                     Return cEnumB.OpenCoResults.IllegalVersion
                  End If
               End If
               ' The default here is AllMainPasswords, whereas LogOff defaults the same setting to
               ' 0.
               li_Auth = CInt(go_Program.GetSetting("Program", "Authorization", CStr(AuthorizationType.AllMainPasswords)))
               If li_Auth = AuthorizationType.MainPasswordOnly Then
                  If CBool(go_Program.GetSetting("Program", "Company Password", "0")) Then
                     ' ls_Version is reused to hold the candidate company's Control setting, which
                     ' is passed to the password form.
                     ls_Version = Trim(lo_Company.GetSetting("Program", "Control", ""))
                     If ls_Version.Length > 0 Then
                        lfrm_Password = New frmMainPassword(PasswordType.CompanyPassword, ls_Version, lo_Company.Name)
                        lfrm_Password.ShowDialog()
                        If lfrm_Password.DialogResult <> DialogResult.Yes Then
                           lo_Company.Close(False)
                           Return cEnumB.OpenCoResults.CompanyPasswordRefused
                        End If
                     End If
                  End If
               End If
               lo_Permissions = New cPermissions(go_Program.Connection, lo_Company.Id, go_User.Id)
               ' The current company is closed only after the new one passed every check, so a
               ' refusal leaves it open, with its permissions.
               If lo_Permissions.Checked(cEnumB.UserPermission.OpenCompany) Then
                  ' Save last company before opening a new company!
                  If go_Company.IsOpen Then
                     go_Company.SaveSetting("Program", "Mode", CStr(CInt(go_Program.ProgramMode)))
                     go_Company.Close(False)
                  End If
                  go_Company = lo_Company
                  go_Permissions = lo_Permissions
                  ' Keeps a most-recently-used list of four company ids with the new id at the
                  ' front. Slot 1 takes the old slot 0, which cannot equal the new id, so the
                  ' loops only need to remove a duplicate from slots 2 and 3. For example, with
                  ' [5,7,9,11], opening 9 shifts to [9,5,7,9], and the second loop restores 11,
                  ' giving [9,5,7,11]. Opening 7 gives [7,5,7,9], and the first loop pulls the
                  ' tail forward, giving [7,5,9,11].
                  If go_Company.Id <> go_User.LastFour0 Then
                     li_Save = go_User.LastFour3
                     go_User.LastFour3 = go_User.LastFour2
                     go_User.LastFour2 = go_User.LastFour1
                     go_User.LastFour1 = go_User.LastFour0
                     go_User.LastFour0 = go_Company.Id
                     While go_User.LastFour2 = go_Company.Id
                        go_User.LastFour2 = go_User.LastFour3
                        go_User.LastFour3 = li_Save
                        li_Save = 0
                     End While
                     While go_User.LastFour3 = go_Company.Id
                        go_User.LastFour3 = li_Save
                        li_Save = 0
                     End While
                  End If

                  ' Store global data for setup
                  gu_Core.Co = New RenbeTix.Company.cCo
                  ' Copies name, command and date format into the shared setup core, together with
                  ' the new permissions.
                  gu_Core.Co.Name = go_Company.Name
                  gu_Core.Co.Cmd = go_Company.Command
                  gu_Core.Co.DateFormat = go_Company.DateFormat
                  gu_Core.Permissions = go_Permissions

                  Return cEnumB.OpenCoResults.Success
               Else
                  ' Only the listed callers show the refusal message; other callers fail silently
                  ' with the same result code.
                  Select Case ae_Caller
                     Case Support.cEnumB.OpenCoCaller.OpenCoSelect, _
                          Support.cEnumB.OpenCoCaller.OpenCoConvert, _
                          Support.cEnumB.OpenCoCaller.OpenCoCreate, _
                          Support.cEnumB.OpenCoCaller.OpenCoOpenFile
                        System.Windows.Forms.MessageBox.Show("You do not have permission to open this company!  See your system administrator." _
                                                             , "No Permission", System.Windows.Forms.MessageBoxButtons.OK _
                                                             , System.Windows.Forms.MessageBoxIcon.Warning)
                  End Select
                  lo_Company.Close(False)
                  Return cEnumB.OpenCoResults.PermissionLevel
               End If
            End If
         Else
            ' Open reported success but the company is not open, so this is treated as a failure.
            Return cEnumB.OpenCoResults.Fail
         End If
      End If

   End Function
   ''' <summary>
   ''' Reads eight consecutive permission values starting at ae_UserPermission, one per group index
   ''' 0 to 7, so ai_EmIsInGroup needs at least eight elements. The result depends on the order of
   ''' the indexes.
   ''' </summary>
   Friend Shared Function IsPermissionGranted(ByVal ao_Permissions As cPermissions _
                                              , ByVal ai_EmIsInGroup() As Boolean _
                                              , ByVal ae_UserPermission As cEnumB.UserPermission) As Boolean
      Dim lb_Flag As Boolean
      Dim li_Status As Int32
      Dim li_idx As Int32
      ' Status 3 means nothing has been decided yet. A member group lacking the permission sets 2,
      ' a member group having it sets 4 unless the status is 2, and a non-member group lacking it
      ' sets 1 unless the status is 4. For example, no memberships with any group lacking the
      ' permission gives 1, which means False. A member group 0 that has the permission gives 4,
      ' after which a non-member lacking it leaves 4, which means True.
      li_Status = 3
      For li_idx = 0 To 7
         lb_Flag = ao_Permissions.Checked(CType(CInt(ae_UserPermission) + li_idx, cEnumB.UserPermission))
         If ai_EmIsInGroup(li_idx) Then
            If Not lb_Flag Then
               li_Status = 2
            ElseIf li_Status <> 2 Then
               li_Status = 4
            End If
         ElseIf Not lb_Flag AndAlso Not li_Status = 4 Then
            li_Status = 1
         End If
      Next
      Return li_Status <> 1 And li_Status <> 2
   End Function
   ''' <summary>
   ''' Applies each schema step whose target is newer than the version passed in, and saves the new
   ''' version after every step, so a run interrupted by an exception resumes at the next step on a
   ''' later open. Starting from "3.06.0013", only the steps for 0022, 0025, 0102 and 0103 run.
   ''' </summary>
   Private Shared Function Update(ByVal ao_Company As clsCo _
                                  , ByVal as_Version As String) As Boolean

      Dim ls_Message As String

      If as_Version < "3.06.0002" Then
         Database.cDbCompany.Update_06_0002(ao_Company.Connection)
         ao_Company.SaveSetting("Identification", "Version", "3.06.0002")
      End If
      If as_Version < "3.06.0008" Then
         Database.cDbCompany.Update_06_0008(ao_Company.Connection)
         ao_Company.SaveSetting("Identification", "Version", "3.06.0008")
      End If
      If as_Version < "3.06.0013" Then
         Database.cDbCompany.Update_06_0013(ao_Company.Connection)
         ao_Company.SaveSetting("Identification", "Version", "3.06.0013")
      End If
      If as_Version < "3.06.0022" Then
         Database.cDbCompany.Update_06_0022(ao_Company.Connection)
         ao_Company.SaveSetting("Identification", "Version", "3.06.0022")
      End If
      If as_Version < "3.06.0025" Then
         Database.cDbCompany.Update_06_0025(ao_Company.Connection)
         ao_Company.SaveSetting("Identification", "Version", "3.06.0025")
      End If
      If as_Version < "3.06.0102" Then
         Database.cDbCompany.Update_06_0102(ao_Company.Connection)
         ao_Company.SaveSetting("Identification", "Version", "3.06.0102")
      End If
      If as_Version < "3.06.0103" Then
         Database.cDbCompany.Update_06_0103(ao_Company.Connection)
         ao_Company.SaveSetting("Identification", "Version", "3.06.0103")
      End If
      ' Re-reads the stored version, so reaching this message means the last step did not record
      ' 3.06.0103. Answering No returns False, and the caller then closes the company.
      If ao_Company.GetSetting("Identification", "Version", "") < "3.06.0103" Then
         ls_Message = "The data for this company could not be updated.  Do you want to continue?"
         If MessageBox.Show(ls_Message, "Update Data Base", MessageBoxButtons.YesNo, MessageBoxIcon.Question _
                              , MessageBoxDefaultButton.Button2) = DialogResult.No Then
            Return False
         End If
      End If
      Return True
   End Function

End Class
