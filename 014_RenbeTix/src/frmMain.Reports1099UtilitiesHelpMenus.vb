' Menu and toolbar click handlers on the main form that start 1099 reports, utilities, help, web
' links and the data selection forms. Most handlers call clsCMain.ClearAllForms first and go on
' only when it returns True, so that gate comes before any report, dialog or selection form opens.
' Report items build a clsRpController for one RpIdentifier, store it in the shared
' go_RpController and then call Process on it. Utility items open modal forms, while toolbar items
' show DefInstance selection forms; several handlers serve both the payroll and 1099 toolbars as
' well as menu items. Backup and restore check user rights first, and restore closes any open
' company before a file is chosen.
Imports RenbeTix.Support

#Region "  frmMain (Part 12 of 12) -- General routines"
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

#Region " Menu Events -- 1099 forms "

    ' Menu Events -- 1099 forms ============================================
    Private Sub mnuRp1099TX_Form945_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099TX_Form945.Click
        ' Every report handler in these regions takes the same three steps: the ClearAllForms
        ' gate, a new controller built from its own identifier plus the fixed "**", 0, Nothing
        ' arguments, then Process. The controller is stored in go_RpController before Process
        ' runs, so that field always holds the controller of the last report clicked, and each
        ' click replaces the previous one.
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        ' Only the RpIdentifier differs between report handlers; the other three arguments are
        ' identical, so changing them for one report means editing only that handler.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpTX_945, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099TX_Form1096_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099TX_Form1096.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpTX_1096, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099TX_Form1099MISC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099TX_Form1099MISC.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpTX_1099MISC, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099TX_Form1099DIV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099TX_Form1099DIV.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpTX_1099DIV, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099TX_Form1099INT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099TX_Form1099INT.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpTX_1099INT, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099TX_Form1099R_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099TX_Form1099R.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpTX_1099R, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

#End Region

#Region " Menu Events -- Setups "
    ' Menu Events -- Setups ================================================
    Private Sub mnuRp1099SM_Overview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099SM_Overview.Click
        ' Setup reports follow the same gate, construct and Process sequence, and differ only in
        ' their rpSM identifier.
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpSM_Overview, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099SM_User0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099SM_User0.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpSM_User0, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099SM_User1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099SM_User1.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpSM_User1, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099SM_User2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099SM_User2.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpSM_User2, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099SM_User3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099SM_User3.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpSM_User3, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099SM_ByRecipient0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099SM_ByRecipient0.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpSM_ByRecipient0, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    ''' <summary>
    ''' The method name lacks the 1, but it handles the ByRecipient1 menu item and passes the
    ''' matching rpSM_ByRecipient1 identifier.
    ''' </summary>
    Private Sub mnuRp1099SM_ByRecipient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099SM_ByRecipient1.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpSM_ByRecipient1, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

#End Region

#Region " Menu Events -- Compensations "
    ' Menu Events -- Compensations =========================================
    Private Sub mnuRp1099CM_Overview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099CM_Overview.Click
        ' Compensation reports use the same sequence with rpCM identifiers, each click replacing
        ' go_RpController.
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpCM_Overview, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099CM_User0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099CM_User0.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpCM_User0, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099CM_User1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099CM_User1.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpCM_User1, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099CM_User2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099CM_User2.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpCM_User2, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099CM_User3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099CM_User3.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpCM_User3, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

#End Region

#Region " Menu Events -- Memberships "
    ''' <summary>
    ''' Membership reports use the same pattern; each click replaces go_RpController with a
    ''' controller for its rpMN identifier.
    ''' </summary>
    Private Sub mnuRp1099MN_AddressList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099MN_AddressList.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpMN_AddressList, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099MN_BirthdayList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099MN_BirthdayList.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpMN_BirthdayList, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099MN_User0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099MN_User0.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpMN_User0, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099MN_User1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099MN_User1.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpMN_User1, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099MN_User2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099MN_User2.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpMN_User2, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099MN_User3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099MN_User3.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpMN_User3, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099MN_Terminated_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099MN_Terminated.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpMN_Terminated, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

#End Region

#Region " Menu Events -- Department & Job "
    ' Menu Events -- Department & Job ======================================
    Private Sub mnuRp1099DP_Department_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099DP_Department.Click
        ' Department and job reports follow the same sequence with rpDP identifiers, six of them
        ' user reports numbered 0 to 5.
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpDP_Department, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099DP_JobCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099DP_JobCode.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpDP_JobCode, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099DP_User0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099DP_User0.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpDP_User0, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099DP_User1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099DP_User1.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpDP_User1, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099DP_User2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099DP_User2.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpDP_User2, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099DP_User3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099DP_User3.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpDP_User3, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099DP_User4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099DP_User4.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpDP_User4, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099DP_User5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099DP_User5.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpDP_User5, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

#End Region

#Region " Menu Events -- Other "
    ' Menu Events -- Other =================================================
    Private Sub mnuRp1099OT_CoList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099OT_CoList.Click
        ' Company, recipient and abbreviation lists follow the same sequence with rpOT
        ' identifiers.
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpOT_CoList, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099OT_CoNotes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099OT_CoNotes.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpOT_CoNotes, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099OT_CoAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099OT_CoAddress.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpOT_CoAddress, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099OT_RcSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099OT_RcSetup.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpOT_RcSetup, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099OT_RcNotes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099OT_RcNotes.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpOT_RcNotes, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    Private Sub mnuRp1099OT_Abbreviations_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRp1099OT_Abbreviations.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        go_RpController = New clsRpController(cEnumR.RpIdentifier.rpOT_Abbreviations, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

#End Region

#Region " Menu Events -- Utilities "
    ' Menu Events -- Utilities =============================================
    Private Sub mnuUtilBackup_Click(ByVal sender As System.Object, e As System.EventArgs) Handles mnuUtilBackup.Click
        ' Backup requires the Backup_Access permission from go_Permissions; without it only a
        ' warning is shown, and ClearAllForms is never called, so open forms are left as they are.
        If Not (go_Permissions.Checked(cEnumB.UserPermission.Backup_Access)) Then
            MessageBox.Show("You do not have permission to backup data.  Check with your system administrator.", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' PGeneral.DoBackup runs only after the permission check passes and ClearAllForms returns
        ' True.
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        PGeneral.DoBackup()
    End Sub

    Private Sub mnuUtilRestore_Click(ByVal sender As System.Object, e As System.EventArgs) Handles mnuUtilRestore.Click
        ' The dialog object is created before the checks below, so it exists even on the paths
        ' that exit early; it is configured and shown only further down.
        Dim fndBackupFile As OpenFileDialog = New OpenFileDialog

        ' Restore is governed by the user's Setting_RestoreData flag rather than go_Permissions,
        ' and because of the ElseIf, ClearAllForms runs only for users who are allowed to restore.
        If Not (go_User.Setting_RestoreData) Then
            MessageBox.Show("You do not have permission to restore data.  See your system administrator.", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        ElseIf Not (clsCMain.ClearAllForms()) Then
            Exit Sub
        End If

        Dim ls_FNam As String
        Dim lds_Unzip As CDUnZipNET
        Dim ls_InvalidMsg As String

        ' With a company open, the default file name comes from that company's stored backup file
        ' setting, and the company is then closed before the dialog appears; cancelling the dialog
        ' later does not reopen it.
        If (go_Company.IsOpen) Then
            ls_FNam = go_Company.GetSetting("Utilities", "Backup File", "")
            ' ChangeExtension swaps only the extension, e.g. C:\Data\Co1.ZIP becomes
            ' C:\Data\Co1.B06, so the dialog starts on a .B06 name in the same folder as the last
            ' backup.
            ls_FNam = System.IO.Path.ChangeExtension(ls_FNam, ".B06")  ' Company opened -- possibly new file.  Default to *.B06
            ' The company is closed with False, and clsPMain.Init is then called while no company
            ' is loaded.
            go_Company.Close(False)
            clsPMain.Init()
        Else
            ' With no company open there is no stored backup setting to read, so the dialog starts
            ' without a suggested file.
            ls_FNam = ""  ' Default to nothing
        End If

        fndBackupFile.Title = "Restore Data"
        ' CheckFileExists makes the dialog reject names of files that do not exist, so a name
        ' returned with OK refers to an existing file.
        fndBackupFile.CheckFileExists = True
        ' Three filter choices are offered: backup files, zipped files, and all files; the *.Z*
        ' pattern matches any extension starting with Z, not only .ZIP.
        fndBackupFile.Filter = "RenbeTix Backup Files (*.B06)|*.B06|Zipped Files (*.ZIP)|*.Z*|All Files (*.*)|*.*"
        fndBackupFile.FilterIndex = 0
        ' The suggested name is the .B06 path built above when a company was open.
        fndBackupFile.FileName = ls_FNam
        ' DefaultExt adds .B06 when the user types a name without an extension.
        fndBackupFile.DefaultExt = "B06"

        ' Any result other than OK, such as Cancel, ends the handler with nothing restored.
        If (fndBackupFile.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ls_FNam = fndBackupFile.FileName
            ' The zip component is set to run quietly and fetch the Backup.xml member (string size
            ' 500, offset 0) from the chosen file, as a check that the file looks like a program
            ' backup.
            lds_Unzip = New CDUnZipNET
            lds_Unzip.QuietFlag = True
            lds_Unzip.ZIPFile = ls_FNam
            lds_Unzip.Filespec = "Backup.xml"
            lds_Unzip.UnZIPStringSize = 500
            lds_Unzip.UnZIPStringOffset = 0
            ' ErrorCode is read straight after ActionDZ is set, so this assignment is treated as
            ' the fetch attempt; any response other than success counts as the file not being a
            ' backup.
            lds_Unzip.ActionDZ = CDUnZipNET.DUZACTION.DACTION_GET
            If (lds_Unzip.ErrorCode <> CDUnZipNET.UNZIPRESPONSE.DUZRESPONSE_SUCCESS) Then
                ls_InvalidMsg = "The file you are restoring from doesn't appear to be a RenbeTix Payroll backup file.  Are you sure you want to restore from this file?"
                ' The second button (No) is the default, so pressing Enter cancels; only an
                ' explicit Yes lets an unrecognised file go on to the restore form.
                If MessageBox.Show(ls_InvalidMsg, "Invalid Backup File", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            End If
            ' The restore form receives the chosen path and is shown modeless with Show, so this
            ' handler returns while the restore form stays open.
            Dim lfm_RestoreForm As New frmUtRestore(ls_FNam)
            lfm_RestoreForm.Show()
        End If
    End Sub

    Private Sub mnuUtPyDeleteByDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUtPyDeleteByDate.Click
        ' The utility items here share one shape: when ClearAllForms returns True a new utility
        ' form is created and shown with ShowDialog, so the handler waits until it closes; when it
        ' returns False nothing is shown.
        If clsCMain.ClearAllForms() Then
            Dim frm As frmUtDeleteByDate
            frm = New frmUtDeleteByDate
            frm.ShowDialog()
        End If
    End Sub

    Private Sub mnuUtPyDeleteByEmployee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUtPyDeleteByEmployee.Click
        If clsCMain.ClearAllForms() Then
            Dim frm As frmUtDeleteByEmployee
            frm = New frmUtDeleteByEmployee
            frm.ShowDialog()
        End If
    End Sub

    Private Sub mnuUtPyChangePayDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUtPyChangePayDate.Click
        If clsCMain.ClearAllForms() Then
            Dim frm As frmUtChangePaydate
            frm = New frmUtChangePaydate
            frm.ShowDialog()
        End If
    End Sub

    Private Sub mnuUtPaDeleteByDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUtPaDeleteByDate.Click
        If clsCMain.ClearAllForms() Then
            Dim frm As frmUtPaDeleteByDate
            frm = New frmUtPaDeleteByDate
            frm.ShowDialog()
        End If
    End Sub

    Private Sub mnuUtRepairPots_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUtPyRepairPots.Click
        If clsCMain.ClearAllForms() Then
            Dim frm As frmUtPyRepairPots
            frm = New frmUtPyRepairPots()
            frm.ShowDialog()
        End If
    End Sub

    Private Sub mnuUtPaDeleteByRecipient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUtPaDeleteByRecipient.Click
        If clsCMain.ClearAllForms() Then
            Dim frm As frmUtPaDeleteByRecipient
            frm = New frmUtPaDeleteByRecipient
            frm.ShowDialog()
        End If
    End Sub

    Private Sub mnuUtPaChangePayDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUtPaChangePayDate.Click
        If clsCMain.ClearAllForms() Then
            Dim frm As frmUtPaChangePaydate
            frm = New frmUtPaChangePaydate
            frm.ShowDialog()
        End If
    End Sub

    Private Sub mnuUtReportLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUtReportLayout.Click
        If Not (clsCMain.ClearAllForms()) Then Exit Sub
        Dim lfm_Layout As frmRpLayout
        ' The layout form gets its own local controller for rpLayout instead of go_RpController,
        ' so opening it leaves the shared report controller unchanged; True is passed to the
        ' frmRpLayout constructor along with it.
        Dim lo_RpController As clsRpController = New clsRpController(cEnumR.RpIdentifier.rpLayout, "**", 0, Nothing)

        lfm_Layout = New frmRpLayout(lo_RpController, True)
        lfm_Layout.ShowDialog()
    End Sub

    Private Sub mnuUtTmDeleteByDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUtTmDeleteByDate.Click
        If clsCMain.ClearAllForms() Then
            Dim frm As frmTmUtDeleteByDate
            frm = New frmTmUtDeleteByDate
            frm.ShowDialog()
        End If
    End Sub

    Private Sub mnuUtTmDeleteByEmployee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUtTmDeleteByEmployee.Click
        If clsCMain.ClearAllForms() Then
            Dim frm As frmTmUtDeleteByEmployee
            frm = New frmTmUtDeleteByEmployee
            frm.ShowDialog()
        End If
    End Sub

    Private Sub mnuUtilWho_Click(sender As System.Object, e As System.EventArgs) Handles mnuUtilWho.Click
        ' Only reads go_User, so it skips the ClearAllForms gate and leaves open forms alone.
        MessageBox.Show("The current user is: " & go_User.Name.FormattedAs(cEnum.FormatName.Full),
         "Current User", MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    Private Sub mnuTech_Click(sender As System.Object, e As System.EventArgs) Handles mnuTech.Click
        ' TechSupport flips on each click, and the branch below makes both toolbar panels and the
        ' menu check mark match the new value.
        go_Program.TechSupport = Not (go_Program.TechSupport)

        If go_Program.TechSupport Then
            ' Both panels turn red so the mode is visible on whichever toolbar is in view.
            pnlToolbarPayroll.BackColor = System.Drawing.Color.Red
            pnlToolBar1099.BackColor = System.Drawing.Color.Red
            mnuTech.Checked = True
        Else
            ' Both panels return to the standard system Control colour.
            pnlToolbarPayroll.BackColor = Color.FromKnownColor(KnownColor.Control)
            pnlToolBar1099.BackColor = Color.FromKnownColor(KnownColor.Control)
            mnuTech.Checked = False
        End If

        ' clsPMain.Init runs after the flag has changed, in both branches, so it sees the new
        ' TechSupport value.
        clsPMain.Init()

    End Sub
#End Region

#Region " Menu Events -- Help "

    ''' <summary>
    ''' The three help items open the same compiled help file in the program's startup folder with
    ''' fMain as the parent, each on a different navigator tab.
    ''' </summary>
    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_Contents.Click
        'Open the Table of Contents
        Help.ShowHelp(fMain, Application.StartupPath & "\" & "N06.chm", HelpNavigator.TableOfContents)
    End Sub

    Private Sub mnuHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_Index.Click
        'Open the Help File to the Index Tab
        Help.ShowHelp(fMain, Application.StartupPath & "\" & "N06.chm", HelpNavigator.Index)
    End Sub

    Private Sub mnuHelpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_Search.Click
        'Open the Help file to the Search Tab
        Help.ShowHelp(fMain, Application.StartupPath & "\" & "N06.chm", HelpNavigator.Find, "")
    End Sub

    Private Sub mnuHelp_TipOfWeek_Click(sender As Object, e As System.EventArgs) Handles mnuHelp_TipOfWeek.Click
        ' The setting is stored as text, defaulting to "True" when missing, and CBool turns it
        ' into a Boolean; "False" gives False, and text CBool cannot convert raises an
        ' InvalidCastException.
        clsPMain.ShowTipOfWeek(CBool(go_Program.GetSetting("Program", "Show Tip of Week", "True")))
    End Sub

    Private Sub mnuAboutTechSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAboutTechSupport.Click
        ' The topic is opened by name through cGenB instead of by calling Help.ShowHelp directly.
        cGenB.ShowHelpTopic(fMain, "SysTechSupport")
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frm As About.frmAbout

        ' The About form is given go_Program and shown modally.
        frm = New About.frmAbout(go_Program)
        frm.ShowDialog()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        'Open the Help file directly to it's Contents page.
        hlpevent.Handled = True
        ' Handled is set to True first so HelpRequested is not passed on to parent controls; F1 on
        ' this form therefore opens the SysIntroduction topic.
        cGenB.ShowHelpTopic(fMain, "SysIntroduction")
    End Sub

    ' Open URLs
    Private Sub mnuWeb_RenbeTix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeb_RenbeTix.Click
        ' Each web item passes a fixed address to OpenWebLink, which reports its own failures, so
        ' these handlers need no error handling.
        OpenWebLink("http://www.payroll-vendor.example")
    End Sub

    Private Sub mnuWeb_IRS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeb_IRS.Click
        ' This item and the two below open the public sites of the IRS, the SSA and the Department
        ' of Labor.
        OpenWebLink("http://www.irs.ustreas.gov")
    End Sub

    Private Sub mnuWeb_SSA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeb_SSA.Click
        OpenWebLink("http://www.ssa.gov")
    End Sub

    Private Sub mnuWeb_DOL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeb_DOL.Click
        OpenWebLink("http://www.dol.gov")
    End Sub

    ''' <summary>
    ''' Starts the URL as a process. With the .NET Framework default of shell execute, Windows opens
    ''' it in the default browser. When no browser can be started, a warning names the URL.
    ''' </summary>
    Private Sub OpenWebLink(ByVal as_URL As String)
        Dim ProcessStartInfo As System.Diagnostics.ProcessStartInfo
        Dim Proc As Process

        ' Only FileName and WindowStyle are set; the address itself is given as the file to start,
        ' which leaves the choice of program to the shell.
        ProcessStartInfo = New System.Diagnostics.ProcessStartInfo
        Proc = New Process
        ProcessStartInfo.FileName = as_URL
        ProcessStartInfo.WindowStyle = ProcessWindowStyle.Normal

        Proc.StartInfo = ProcessStartInfo
        Try
            Proc.Start()
        Catch e_Err As Exception
            MessageBox.Show("Unable to open " & as_URL & ".", "Web Resources", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

#End Region

#Region " User Specified Menu (Toolbar) Items  -- Payroll"
    ''' <summary>
    ''' One handler serves the company button on both the payroll and 1099 toolbars; the company
    ''' selection form is shown only after ClearAllForms returns True.
    ''' </summary>
    Private Sub btnToolPayCompany_Click(sender As System.Object, e As System.EventArgs) Handles btnToolPayCompany.Click, btnTool1099Company.Click
        If clsCMain.ClearAllForms() Then frmCoSel.DefInstance.Show()
    End Sub

    Private Sub btnToolbarEmployees_Click(sender As Object, e As System.EventArgs) Handles mnuSetupEmSelection.Click, btnToolPayEmployees.Click

        If clsCMain.ClearAllForms() Then
            ' IdSelected is set to -1 before the employee selection form is shown, replacing any
            ' value left by earlier code.
            clsPMain.IdSelected = -1
            frmEmSel.DefInstance.Show()
        End If

    End Sub

    Private Sub btnToolPayPayroll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToolPayPayroll.Click, btnTool1099Data.Click, mnuActDataPay.Click
        'Show Payroll Form.
        If clsCMain.ClearAllForms() Then
            ' The same buttons and menu item open payroll data in Payroll mode and 1099 data in
            ' Form1099 mode; a ProgramMode matching neither Case opens nothing.
            Select Case go_Program.ProgramMode
                Case cEnum.ProgramMode.Payroll
                    frmPySel.DefInstance.Show()
                Case cEnum.ProgramMode.Form1099
                    frmPaSel.DefInstance.Show()
            End Select
        End If
    End Sub

    Private Sub btnToolPayDeposits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToolPayDeposits.Click, btnTool1099Deposits.Click, mnuActDataDpo.Click
        'Show the Pending Deposits form to create payments.
        If clsCMain.ClearAllForms() Then
            ' The toolbar buttons of both modes and the menu item all lead to the same pending
            ' deposits selection form.
            frmPmtSel.DefInstance.Show()
        End If
    End Sub

    Private Sub btnToolPayChecks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToolPayChecks.Click, btnTool1099Checks.Click, mnuActCk.Click
        ' Checks from either toolbar or the menu open the same check selection form.
        If clsCMain.ClearAllForms() Then frmCkSel.DefInstance.Show()
    End Sub

    Private Sub btnToolPayReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnToolPayReports.Click
        If clsCMain.ClearAllForms() Then
            ' Only the payroll toolbar uses this handler; the 1099 reports button has its own
            ' handler below.
            frmRpSel.DefInstance.Show()
        End If
    End Sub

    Private Sub btnToolPayExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnToolPayExport.Click, btnTool1099Export.Click, mnuExportPayroll.Click
        Dim liEx_Type As cEnumB.ExIdentifier
        Dim lfm_ExFile As Form

        ' The last export type is stored per company as text; CInt converts it to the enum, "0"
        ' means no type is recorded, and non-numeric text would throw.
        liEx_Type = CInt(go_Company.GetSetting("Export", "Last Export Type", "0"))

        ' The export form opens directly only when the user has DirectExport set and a non-zero
        ' type is stored; with the setting off or a stored 0, the export selection form opens
        ' instead.
        If go_User.Setting_DirectExport And liEx_Type <> 0 Then
            If clsCMain.ClearAllForms() Then
                Select Case liEx_Type
                    ' The direct-export form is made an MDI child of fMain; any other stored type
                    ' gets a frmExFile built for that type, which is not given an MDI parent here.
                    Case cEnumB.ExIdentifier.Quickbooks_Direct
                        lfm_ExFile = New frmEx_QBDirect
                        lfm_ExFile.MdiParent = fMain
                    Case Else
                        lfm_ExFile = New frmExFile(liEx_Type)
                End Select
                lfm_ExFile.Show()
            End If
        Else
            If clsCMain.ClearAllForms() Then
                frmExSel.DefInstance.Show()
            End If
        End If
    End Sub

    Private Sub btnToolPayBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToolPayBackup.Click, btnTool1099Backup.Click
        'Do backup.
        If go_Program.Persisted.Provider = cEnumB.Provider.MSSql Then
            MessageBox.Show("You are using Microsoft SQL Server® to store data.  RenbeTix Payroll will not backup this data.  Your SQL Server administrator should backup the data independent of RenbeTix Payroll.",
             "SQL Server Backup", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        ElseIf Not (go_Permissions.Checked(cEnumB.UserPermission.Backup_Access)) Then
            MessageBox.Show("You do not have permission to backup data.  Check with your system administrator.", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf clsCMain.ClearAllForms() Then
            PGeneral.DoBackup()
        End If

    End Sub

#End Region


#Region " User Specified Menu (Toolbar) Items  -- 1099 "

    Private Sub btnTool1099Recipients_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTool1099Recipients.Click, mnuSetupRcSelection.Click
        If clsCMain.ClearAllForms() Then
            ' As with employees, IdSelected is set to -1 before the recipient selection form is
            ' shown.
            clsPMain.IdSelected = -1
            frmRcSel.DefInstance.Show()
        End If
    End Sub

    Private Sub mnuTest_Click(sender As System.Object, e As System.EventArgs) Handles mnuTest.Click

    End Sub


    Private Sub btnTool1099Reports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTool1099Reports.Click
        If clsCMain.ClearAllForms() Then
            Dim lfm_Rp As New frmRpSel1099
            ' The form that is shown is the DefInstance of frmRpSel1099.
            frmRpSel1099.DefInstance.Show()
        End If
    End Sub


#End Region

End Class
#End Region
