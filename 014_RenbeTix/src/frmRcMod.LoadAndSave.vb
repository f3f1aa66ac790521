' Loads the recipient held in mo_Rc into a tabbed edit form for one of four 1099 form types, and
' writes edits back into it. Load sets the title, narrows mb_CanModify and mb_CanReport from
' company group settings and user permissions, removes tabs for features that are off, and fills
' the Name and Address tabs. Other tabs are filled only when tbs_Click selects them, and each Fill
' routine with an mb_Filled flag loads its controls once. Save copies only sections whose mb_Dirty
' flag is set into mo_Rc, checks groups and archiving, persists through mo_Rc.Save and updates the
' default recipient setting for the form type.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support.clsLib
Imports RenbeTix.Support.clsComboLib
Imports RenbeTix.Support.clsFormat
Imports RenbeTix.Support.clsProgram
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.clsPMain

Partial Public Class frmRcMod
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load only ever sets mb_CanModify and mb_CanReport to False, never True, so their starting
    ''' values must be in place before the form loads; every Enabled assignment below and in
    ''' FillName reads them.
    ''' </summary>
    Private Sub frmEmMod_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lI As Integer
        Dim lJ As Integer

        ' An Id of 0 is taken as a recipient not yet saved; a FormType outside the four cases
        ' leaves the title unchanged.
        If mo_Rc.Id = 0 Then
            Select Case mo_Rc.FormType
                Case Form1099Type.MISC
                    Me.Text = " New Form 1099-MISC Recipient"
                Case Form1099Type.INT
                    Me.Text = " New Form 1099-INT Recipient"
                Case Form1099Type.DIV
                    Me.Text = " New Form 1099-DIV Recipient"
                Case Form1099Type.R
                    Me.Text = " New Form 1099-R Recipient"
            End Select
        Else
            Select Case mo_Rc.FormType
                Case Form1099Type.MISC
                    Me.Text = " Modify Form 1099-MISC Recipient"
                Case Form1099Type.INT
                    Me.Text = " Modify Form 1099-INT Recipient"
                Case Form1099Type.DIV
                    Me.Text = " Modify Form 1099-DIV Recipient"
                Case Form1099Type.R
                    Me.Text = " Modify Form 1099-R Recipient"
            End Select
        End If

        If go_Company.UseRcGroups Then
            'Setup group checkboxes
            chkGroupA.Text = go_Company.RcGroup(0)
            chkGroupB.Text = go_Company.RcGroup(1)
            chkGroupC.Text = go_Company.RcGroup(2)
            chkGroupD.Text = go_Company.RcGroup(3)
            chkGroupE.Text = go_Company.RcGroup(4)
            chkGroupF.Text = go_Company.RcGroup(5)
            chkGroupG.Text = go_Company.RcGroup(6)
            chkGroupH.Text = go_Company.RcGroup(7)
            grpGroups.Visible = True

            'Enable checkboxes based on permissions
            lJ = UserPermission.All_Groups
            ' Each group's permission sits at a fixed offset from UserPermission.All_Groups, so
            ' group A uses All_Groups + 0 and group H uses All_Groups + 7; the eight permission
            ' values must be consecutive.
            lI = lJ + &H0
            chkGroupA.Enabled = go_Permissions.Checked(lI)
            lI = lJ + &H1
            chkGroupB.Enabled = go_Permissions.Checked(lI)
            lI = lJ + &H2
            chkGroupC.Enabled = go_Permissions.Checked(lI)
            lI = lJ + &H3
            chkGroupD.Enabled = go_Permissions.Checked(lI)
            lI = lJ + &H4
            chkGroupE.Enabled = go_Permissions.Checked(lI)
            lI = lJ + &H5
            chkGroupF.Enabled = go_Permissions.Checked(lI)
            lI = lJ + &H6
            chkGroupG.Enabled = go_Permissions.Checked(lI)
            lI = lJ + &H7
            chkGroupH.Enabled = go_Permissions.Checked(lI)

            'Enable checkboxes based on group modify permissions (do not override already disabled checkbox)
            lJ = UserPermission.Recipients_Group_A_Modify_Disabled
            ' After this pass a checkbox is enabled only when both its All_Groups permission and
            ' its Modify_Disabled permission at the same offset are checked.
            lI = lJ + &H0
            chkGroupA.Enabled = chkGroupA.Enabled And go_Permissions.Checked(lI)
            lI = lJ + &H1
            chkGroupB.Enabled = chkGroupB.Enabled And go_Permissions.Checked(lI)
            lI = lJ + &H2
            chkGroupC.Enabled = chkGroupC.Enabled And go_Permissions.Checked(lI)
            lI = lJ + &H3
            chkGroupD.Enabled = chkGroupD.Enabled And go_Permissions.Checked(lI)
            lI = lJ + &H4
            chkGroupE.Enabled = chkGroupE.Enabled And go_Permissions.Checked(lI)
            lI = lJ + &H5
            chkGroupF.Enabled = chkGroupF.Enabled And go_Permissions.Checked(lI)
            lI = lJ + &H6
            chkGroupG.Enabled = chkGroupG.Enabled And go_Permissions.Checked(lI)
            lI = lJ + &H7
            chkGroupH.Enabled = chkGroupH.Enabled And go_Permissions.Checked(lI)

            lJ = UserPermission.Recipients_Group_A_Modify_Disabled
            For lI = 0 To 7
                ' In VB "=" binds tighter than "And", so this reads mo_Rc(lI) And (Checked(lJ +
                ' lI) = False). For example, mo_Rc(2) True with permission lJ + 2 unchecked clears
                ' mb_CanModify, while an index where mo_Rc is False never does.
                If mo_Rc(lI) And go_Permissions.Checked(lJ + lI) = False Then
                    mb_CanModify = False
                End If
            Next

            lJ = UserPermission.Recipients_Group_A_Report_Disabled
            For lI = 0 To 7
                ' Same test against the report permissions; the result decides whether Print is
                ' enabled.
                If mo_Rc(lI) And go_Permissions.Checked(lJ + lI) = False Then
                    mb_CanReport = False
                End If
            Next
        Else
            ' Without groups the recipient's values are not consulted: any one of the eight modify
            ' permissions being unchecked is enough to clear mb_CanModify.
            lJ = UserPermission.Recipients_Group_A_Modify_Disabled
            For lI = 0 To 7
                If go_Permissions.Checked(lJ + lI) = False Then
                    mb_CanModify = False
                End If
            Next

            ' Likewise any unchecked report permission clears mb_CanReport.
            lJ = UserPermission.Recipients_Group_A_Report_Disabled
            For lI = 0 To 7
                If go_Permissions.Checked(lJ + lI) = False Then
                    mb_CanReport = False
                End If
            Next
        End If

        ' The Name tab's controls are enabled in FillName; here the Address, Account and Jobs
        ' controls follow mb_CanModify.
        btnOK.Enabled = mb_CanModify
        btnPrint.Enabled = mb_CanReport

        lblAddressStreet1.Enabled = mb_CanModify
        txtAddressStreet1.Enabled = mb_CanModify
        lblAddressStreet2.Enabled = mb_CanModify
        txtAddressStreet2.Enabled = mb_CanModify
        lblAddressCity.Enabled = mb_CanModify
        txtAddressCity.Enabled = mb_CanModify
        lblAddressState.Enabled = mb_CanModify
        usrAddressState.Enabled = mb_CanModify
        lblAddressPostalCode.Enabled = mb_CanModify
        txtAddressPostalCode.Enabled = mb_CanModify

        lblAccountTitle.Enabled = mb_CanModify
        txtAccountTitle.Enabled = mb_CanModify
        lblAccountNumber.Enabled = mb_CanModify
        txtAccountNumber.Enabled = mb_CanModify
        lblAccountStart.Enabled = mb_CanModify
        dtpAccountStart.Enabled = mb_CanModify

        cboJobDp.Enabled = mb_CanModify
        chkJob.Enabled = mb_CanModify
        cboJobJ1.Enabled = mb_CanModify
        cboJobJ2.Enabled = mb_CanModify
        cboJobJ3.Enabled = mb_CanModify

        'Do not display tabs until all user controls are properly sized.
        tbs.Visible = False

        ' A removed tab can no longer be selected, so tbs_Click never reaches its Fill routine.
        If go_Program.Feature(ProgramFeature.DirectDeposit) = False Then
            tbs.Controls.Remove(tabDirectDeposit)
        End If

        If go_Program.Feature(ProgramFeature.Jobs) = False Then
            tbs.Controls.Remove(tabJobs)
        End If

        If go_Program.Feature(ProgramFeature.Custom) = False Then
            tbs.Controls.Remove(tabCustom)
        End If

        ' The Status tab is kept only for 1099-R recipients.
        If mo_Rc.FormType <> Form1099Type.R Then
            tbs.Controls.Remove(tabStatus)
        End If

        tbs.SelectedIndex = 0  'Ensure Name tab is selected first
        tbs.Visible = True

        'Setup name tab
        FillName()
        ' FillAddress sets mb_FilledAddress, so a later click on the Address tab does not reload
        ' it and overwrite what the user typed.
        FillAddress()

        txtFirstName.Focus()
    End Sub

    Private Sub frmEmMod_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Every close path, OK after a successful Save or Cancel, removes exactly one entry from
        ' go_FormStack.
        go_FormStack.Pop()
    End Sub

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        ' When Save returns False the form stays open so the user can correct the field it pointed
        ' to.
        If Save() Then Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' Closes without calling Save; edits already copied into mo_Rc by an OK that failed
        ' validation are not persisted by mo_Rc.Save on this path.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only after mo_Rc.Save and the default setting update; each validation failure
    ''' shows a message and returns False before anything is persisted.
    ''' </summary>
    Private Function Save() As Boolean
        Dim lS_Message As String
        Dim lb_HaveValidGroup As Boolean
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lh_DefaultRc As Integer
        Dim lS_Type As String

        'Check minimum data
        If txtLastName.Text = "" Then
            erp.SetError(txtLastName, "Enter Last Name")
            lS_Message = "At a minimum you must enter a last name for the recipient."
            MessageBox.Show(lS_Message, "No Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtLastName.Focus()
            Return False
        End If

        'Save data
        If mb_DirtyName Then SaveName()
        If mb_DirtyAddress Then SaveAddress()
        If mb_DirtyPersonal Then SavePersonal()
        If mb_DirtyAccount Then SaveAccount()
        If mb_DirtyStatus Then SaveStatus()
        If mb_DirtyDirectDeposit Then SaveDirectDeposit()
        If mb_DirtyJobs Then SaveJobs()
        If mb_DirtyCustom Then SaveCustom()
        If mb_DirtyNotes Then SaveNotes()

        'Verify at least one enabled group is checked
        lb_HaveValidGroup = True
        ' The flag starts True and is cleared if any checkbox is disabled, so with all eight
        ' enabled the check passes even when none is checked.
        If chkGroupA.Enabled = False Then lb_HaveValidGroup = False
        If chkGroupB.Enabled = False Then lb_HaveValidGroup = False
        If chkGroupC.Enabled = False Then lb_HaveValidGroup = False
        If chkGroupD.Enabled = False Then lb_HaveValidGroup = False
        If chkGroupE.Enabled = False Then lb_HaveValidGroup = False
        If chkGroupF.Enabled = False Then lb_HaveValidGroup = False
        If chkGroupG.Enabled = False Then lb_HaveValidGroup = False
        If chkGroupH.Enabled = False Then lb_HaveValidGroup = False
        ' Once any checkbox is disabled, at least one enabled and checked box is needed. Example:
        ' A disabled and C enabled and checked passes; A disabled, B enabled but unchecked and the
        ' rest disabled fails.
        If Not lb_HaveValidGroup Then
            If (chkGroupA.Enabled And chkGroupA.Checked) Then lb_HaveValidGroup = True
        End If
        If Not lb_HaveValidGroup Then
            If (chkGroupB.Enabled And chkGroupB.Checked) Then lb_HaveValidGroup = True
        End If
        If Not lb_HaveValidGroup Then
            If (chkGroupC.Enabled And chkGroupC.Checked) Then lb_HaveValidGroup = True
        End If
        If Not lb_HaveValidGroup Then
            If (chkGroupD.Enabled And chkGroupD.Checked) Then lb_HaveValidGroup = True
        End If
        If Not lb_HaveValidGroup Then
            If (chkGroupE.Enabled And chkGroupE.Checked) Then lb_HaveValidGroup = True
        End If
        If Not lb_HaveValidGroup Then
            If (chkGroupF.Enabled And chkGroupF.Checked) Then lb_HaveValidGroup = True
        End If
        If Not lb_HaveValidGroup Then
            If (chkGroupG.Enabled And chkGroupG.Checked) Then lb_HaveValidGroup = True
        End If
        If Not lb_HaveValidGroup Then
            If (chkGroupH.Enabled And chkGroupH.Checked) Then lb_HaveValidGroup = True
        End If
        If lb_HaveValidGroup = False Then
            lS_Message = "You must assign this recipient to at least one of the available groups."
            MessageBox.Show(lS_Message, "Permission Requirement", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' The payroll lookup runs only when the status being saved is Archived.
        If mo_Rc.Status = Status.Archived Then
            lo_Cmd = New OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            ' OleDb binds "?" markers by position, so the parameters must be added in marker
            ' order; their names are ignored.
            lo_Cmd.CommandText = "SELECT COUNT(Id) AS RecordCount FROM aPa WHERE IdRc = ? AND Status = ?"
            lo_Cmd.Parameters.AddWithValue("@IdRc", mo_Rc.Id)
            lo_Cmd.Parameters.AddWithValue("@Status", CInt(Status.Active))
            ' Any count above zero of Active rows for this recipient in aPa blocks the save.
            If CInt(lo_Cmd.ExecuteScalar()) > 0 Then
                'Can not archive; Recipient has current records.
                erp.SetError(cboStatus, "Can't Archive")
                lS_Message = "This recipient has active payroll records.  Recipients with payroll records cannot be archived.  If you must archive this recipient you must first delete all of the payroll records."
                MessageBox.Show(lS_Message, "Can't Archive", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cboStatus.Focus()
                cboStatus.DroppedDown = True
                Return False
            End If
        End If

        'Save success
        mo_Rc.Save()
        ' Read after mo_Rc.Save, so it holds the Id as it stands once saving is done.
        clsPMain.IdSelected = mo_Rc.Id

        ' For a FormType outside these four, lS_Type stays Nothing and the setting key becomes "Id
        ' Default " with nothing appended.
        Select Case mo_Rc.FormType
            Case Form1099Type.MISC
                lS_Type = "MISC"
            Case Form1099Type.INT
                lS_Type = "INT"
            Case Form1099Type.DIV
                lS_Type = "DIV"
            Case Form1099Type.R
                lS_Type = "R"
        End Select

        ' The stored default is parsed with CInt; a missing setting yields "0".
        lh_DefaultRc = CInt(go_Company.GetSetting("Recipients", "Id Default " & lS_Type, "0"))
        ' Example: stored default 42 and recipient 42 unchecked resets the setting to "0";
        ' recipient 17 unchecked leaves 42 in place; checking the box stores this recipient's Id.
        If chkDefaultRc.Checked = True Then
            go_Company.SaveSetting("Recipients", "Id Default " & lS_Type, CStr(mo_Rc.Id))
        ElseIf lh_DefaultRc = mo_Rc.Id Then
            'This one was the default, but they unchecked it.
            go_Company.SaveSetting("Recipients", "Id Default " & lS_Type, "0")
        End If

        ' After a successful save the cancel button only closes the form.
        btnCancel.Text = "Close"

        Return True
    End Function

    Private Sub SaveName()
        mo_Rc.Name.Prefix = cboPrefix.Text
        mo_Rc.Name.Last = txtLastName.Text
        mo_Rc.Name.First = txtFirstName.Text
        mo_Rc.Name.Middle = txtMiddleName.Text
        mo_Rc.Name.Suffix = cboSuffix.Text
        mo_Rc.FederalEIN = txtFederalEIN.Text
        mo_Rc.SSAN = txtSSAN.Text
        ' The index order must match the combo's item order; an index outside 0 to 2, such as -1
        ' with nothing selected, leaves mo_Rc.Status unchanged.
        Select Case cboStatus.SelectedIndex
            Case 0
                mo_Rc.Status = Status.Active
            Case 1
                mo_Rc.Status = Status.Inactive
            Case 2
                mo_Rc.Status = Status.Archived
        End Select

        ' Checkboxes A to H map to Group(0) to Group(7), the same order FillName reads them in;
        ' without groups the stored values are not touched.
        If go_Company.UseRcGroups Then
            mo_Rc.Group(0) = chkGroupA.Checked
            mo_Rc.Group(1) = chkGroupB.Checked
            mo_Rc.Group(2) = chkGroupC.Checked
            mo_Rc.Group(3) = chkGroupD.Checked
            mo_Rc.Group(4) = chkGroupE.Checked
            mo_Rc.Group(5) = chkGroupF.Checked
            mo_Rc.Group(6) = chkGroupG.Checked
            mo_Rc.Group(7) = chkGroupH.Checked
        End If

        ' Clearing the flag stops a second Save call from copying this section again unless it is
        ' marked dirty anew.
        mb_DirtyName = False
    End Sub


    Private Sub SaveAddress()
        mo_Rc.Address.Street1 = txtAddressStreet1.Text
        mo_Rc.Address.Street2 = txtAddressStreet2.Text
        mo_Rc.Address.City = txtAddressCity.Text
        mo_Rc.Address.State = usrAddressState.Text
        mo_Rc.Address.PostalCode = txtAddressPostalCode.Text

        mb_DirtyAddress = False
    End Sub

    Private Sub SavePersonal()
        mo_Rc.DateOfBirth = dtpPersonalDateOfBirth.Value
        ' With neither radio button checked the stored value becomes an empty string.
        If rdoPersonalSexMale.Checked = True Then
            mo_Rc.Sex = "M"
        ElseIf rdoPersonalSexFemale.Checked = True Then
            mo_Rc.Sex = "F"
        Else
            mo_Rc.Sex = ""
        End If

        mo_Rc.HomePhone = txtPersonalHomePhone.Text
        mo_Rc.SpouseName = txtPersonalSpouseName.Text
        mo_Rc.EmergencyPhone = txtPersonalEmergencyPhone.Text
        mo_Rc.MobilePhone = txtPersonalMobilePhone.Text
        mo_Rc.ContactName = txtPersonalContactName.Text
        mo_Rc.EMailAddress = txtPersonalEmailAddress.Text
        mo_Rc.Race = txtPersonalRace.Text

        mb_DirtyPersonal = False
    End Sub

    Private Sub SaveAccount()

        mo_Rc.Account = txtAccountNumber.Text
        ' cboAccountPayFrom must have a selected cListItem; with none, SelectedItem is Nothing and
        ' reading Id throws.
        mo_Rc.IdCkAct = CType(cboAccountPayFrom.SelectedItem, cListItem).Id
        mo_Rc.CkMemo = txtAccountCkMemo.Text
        mo_Rc.Contract = txtAccountTitle.Text
        mo_Rc.DateStart = dtpAccountStart.Value
        mo_Rc.IsTerminated = chkAccountTerminated.Checked
        ' The termination date is copied whether or not chkAccountTerminated is checked.
        mo_Rc.DateTerminated = dtpAccountTerminated.Value
        mo_Rc.TerminationReason = txtAccountReason.Text

        ' The index order must match the combo's item order; an index outside 0 to 7 leaves
        ' mo_Rc.Frequency unchanged.
        Select Case cboAccountFrequency.SelectedIndex
            Case 0
                mo_Rc.Frequency = Frequency.Daily
            Case 1
                mo_Rc.Frequency = Frequency.Weekly
            Case 2
                mo_Rc.Frequency = Frequency.Biweekly
            Case 3
                mo_Rc.Frequency = Frequency.Semimonthly
            Case 4
                mo_Rc.Frequency = Frequency.Monthly
            Case 5
                mo_Rc.Frequency = Frequency.Quarterly
            Case 6
                mo_Rc.Frequency = Frequency.Semiannually
            Case 7
                mo_Rc.Frequency = Frequency.Annually
        End Select

        mo_Rc.DistributionCodes = txtAccountDistributionCodes.Text

        mo_Rc.IsIRASEPSIMPLE = chkAccountIRASEPSIMPLE.Checked

        mb_DirtyAccount = False
    End Sub

    Private Sub SaveStatus()
        Dim lo_RcTax As clsRcTax

        ' Only the first Federal entry in TaxAL is updated; if there is none, nothing here
        ' changes.
        For Each lo_RcTax In mo_Rc.TaxAL
            If lo_RcTax.Anchor = TaxAnchor.Federal Then
                ' IsNumeric accepts text such as "2.6", which CInt rounds to 3; blank or
                ' non-numeric text stores 0.
                If IsNumeric(txtStatusFedExemptions.Text) Then
                    lo_RcTax.ExemptionsA = CInt(txtStatusFedExemptions.Text)
                Else
                    lo_RcTax.ExemptionsA = 0
                End If
                ' The SelectedIndex is stored as is, so the combo's item order must match the
                ' MaritalStatus values; with nothing selected it stores -1.
                lo_RcTax.MaritalStatus = cboStatusFedFiling.SelectedIndex
                Exit For
            End If
        Next

        SaveCurrentState()
        mb_DirtyStatus = False
    End Sub


    Private Sub SaveDirectDeposit()
        Dim lh_Id As Integer
        Dim lo_LVI As ListViewItem
        Dim lo_RcDD As clsRcDD

        ' Each row's position in lsvDD becomes the ListPosition of the entry whose Index matches
        ' the row's first column. Example: a row showing "5" at position 0 gives the entry with
        ' Index 5 a ListPosition of 0.
        For Each lo_LVI In lsvDD.Items
            ' CInt throws if the first column holds non-numeric text; a row with no matching Index
            ' in DDAL is skipped.
            lh_Id = CInt(lo_LVI.SubItems(0).Text)
            For Each lo_RcDD In mo_Rc.DDAL
                If lo_RcDD.Index = lh_Id Then
                    lo_RcDD.ListPosition = lo_LVI.Index
                    Exit For
                End If
            Next
        Next

        mb_DirtyDirectDeposit = False
    End Sub

    Private Sub SaveJobs()
        ' Each job combo must have a selected cListItem, otherwise SelectedItem is Nothing and
        ' reading Id throws.
        mo_Rc.IdDp = CType(cboJobDp.SelectedItem, cListItem).Id
        mo_Rc.PayByJob = chkJob.Checked
        mo_Rc.IdJ1 = CType(cboJobJ1.SelectedItem, cListItem).Id
        mo_Rc.IdJ2 = CType(cboJobJ2.SelectedItem, cListItem).Id
        mo_Rc.IdJ3 = CType(cboJobJ3.SelectedItem, cListItem).Id

        mb_DirtyJobs = False
    End Sub

    Private Sub SaveCustom()
        mo_Rc.Custom0 = inp0.Text
        mo_Rc.Custom1 = inp1.Text
        mo_Rc.Custom2 = inp2.Text
        mo_Rc.Custom3 = inp3.Text
        mo_Rc.Custom4 = inp4.Text
        mo_Rc.Custom5 = inp5.Text
        mo_Rc.Custom6 = inp6.Text
        mo_Rc.Custom7 = inp7.Text
        mb_DirtyCustom = False
    End Sub

    Private Sub SaveNotes()
        mo_Rc.Notes = txtNotes.Text
        mb_DirtyNotes = False
    End Sub

    Private Sub tbs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbs.Click
        ' There is no case for the Name tab, because FillName runs once from Load.
        Select Case DirectCast(eventSender, TabControl).SelectedTab.Name
            Case "tabAddress" : FillAddress()
            Case "tabPersonal" : FillPersonal()
            Case "tabAccount" : FillAccount()
            Case "tabCompensations" : FillCompensations()
            Case "tabTaxes" : FillTaxes()
            Case "tabStatus" : FillStatus()
            Case "tabDeductions" : FillDeductions()
            Case "tabDirectDeposit" : FillDirectDeposit()
            Case "tabJobs" : FillJobs()
            Case "tabCustom" : FillCustom()
            Case "tabNotes" : FillNotes()
        End Select

    End Sub

    ''' <summary>
    ''' FillName has no mb_Filled guard; Load is its only caller here, so it runs once per form.
    ''' </summary>
    Private Sub FillName()
        Dim lH_Default As Integer
        Dim lS_Type As String

        cboPrefix.Text = mo_Rc.Name.Prefix
        txtLastName.Text = mo_Rc.Name.Last
        txtFirstName.Text = mo_Rc.Name.First
        txtMiddleName.Text = mo_Rc.Name.Middle
        cboSuffix.Text = mo_Rc.Name.Suffix
        txtFederalEIN.Text = mo_Rc.FederalEIN
        txtSSAN.Text = mo_Rc.SSAN
        Select Case mo_Rc.Status
            Case Status.Active
                cboStatus.SelectedIndex = 0
            Case Status.Inactive
                cboStatus.SelectedIndex = 1
            Case Status.Archived
                cboStatus.SelectedIndex = 2
        End Select

        Select Case mo_Rc.FormType
            Case Form1099Type.MISC
                lS_Type = "MISC"
            Case Form1099Type.INT
                lS_Type = "INT"
            Case Form1099Type.DIV
                lS_Type = "DIV"
            Case Form1099Type.R
                lS_Type = "R"
        End Select

        lH_Default = CInt(go_Company.GetSetting("Recipients", "Id Default " & lS_Type, "0"))
        ' The Id <> 0 test keeps a new recipient from showing as default when the stored setting
        ' is "0"; this code only checks the box, never unchecks it.
        If lH_Default = mo_Rc.Id And mo_Rc.Id <> 0 Then
            chkDefaultRc.Checked = True
        End If

        If go_Company.UseRcGroups Then
            chkGroupA.Checked = mo_Rc.Group(0)
            chkGroupB.Checked = mo_Rc.Group(1)
            chkGroupC.Checked = mo_Rc.Group(2)
            chkGroupD.Checked = mo_Rc.Group(3)
            chkGroupE.Checked = mo_Rc.Group(4)
            chkGroupF.Checked = mo_Rc.Group(5)
            chkGroupG.Checked = mo_Rc.Group(6)
            chkGroupH.Checked = mo_Rc.Group(7)
        End If

        ' Disabling grpGroups disables all its checkboxes, on top of the per-checkbox enabling
        ' done in Load.
        grpGroups.Enabled = mb_CanModify
        lblPrefix.Enabled = mb_CanModify
        cboPrefix.Enabled = mb_CanModify
        lblFirstName.Enabled = mb_CanModify
        txtFirstName.Enabled = mb_CanModify
        lblMiddleName.Enabled = mb_CanModify
        txtMiddleName.Enabled = mb_CanModify
        lblLastName.Enabled = mb_CanModify
        txtLastName.Enabled = mb_CanModify
        lblSuffix.Enabled = mb_CanModify
        cboSuffix.Enabled = mb_CanModify
        lblFederalEIN.Enabled = mb_CanModify
        txtFederalEIN.Enabled = mb_CanModify
        lblSSAN.Enabled = mb_CanModify
        txtSSAN.Enabled = mb_CanModify
        lblStatus.Enabled = mb_CanModify
        cboStatus.Enabled = mb_CanModify
        chkDefaultRc.Enabled = mb_CanModify

        ' Cleared after the controls are loaded so the Name section starts clean whatever the
        ' assignments above set.
        mb_DirtyName = False
    End Sub

    Private Sub FillAddress()
        ' The guard loads the controls only once, so edits survive moving between tabs.
        If mb_FilledAddress = False Then
            txtAddressStreet1.Text = mo_Rc.Address.Street1
            txtAddressStreet2.Text = mo_Rc.Address.Street2
            txtAddressCity.Text = mo_Rc.Address.City
            usrAddressState.Text = mo_Rc.Address.State
            txtAddressPostalCode.Text = mo_Rc.Address.PostalCode

            mb_DirtyAddress = False
            mb_FilledAddress = True
        End If
    End Sub

    Private Sub FillPersonal()
        If mb_FilledPersonal = False Then
            ' The date picker uses the company's date format and must have it set before its value
            ' is shown.
            dtpPersonalDateOfBirth.CustomFormat = go_Company.DateFormat
            dtpPersonalDateOfBirth.Value = mo_Rc.DateOfBirth
            ' For a value other than "M" or "F" neither radio button is set here, so both keep
            ' their current state.
            If mo_Rc.Sex = "M" Then
                rdoPersonalSexMale.Checked = True
            ElseIf mo_Rc.Sex = "F" Then
                rdoPersonalSexFemale.Checked = True
            End If

            txtPersonalHomePhone.Text = mo_Rc.HomePhone
            txtPersonalSpouseName.Text = mo_Rc.SpouseName
            txtPersonalEmergencyPhone.Text = mo_Rc.EmergencyPhone
            txtPersonalMobilePhone.Text = mo_Rc.MobilePhone
            txtPersonalContactName.Text = mo_Rc.ContactName
            txtPersonalEmailAddress.Text = mo_Rc.EMailAddress
            txtPersonalRace.Text = mo_Rc.Race

            ' Both flags are set after loading, so the section starts clean and this routine will
            ' not reload it.
            mb_DirtyPersonal = False
            mb_FilledPersonal = True
        End If
    End Sub

End Class
