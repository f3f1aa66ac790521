' Holds the company setup form's load, close, save and tab handling, plus the Name, Address,
' Contact and Signatory tabs. Tabs are filled lazily: Load fills Name and Address, and
' tbs_SelectedIndexChanged calls each other tab's Fill method when that tab is chosen. The Fill
' methods shown set an mb_Filled flag, so stored settings are read once and later visits keep the
' user's edits. Edits set a per-section mb_Dirty flag. Save runs the final checks and then calls
' the Save method of each dirty section, and Closing prompts while any flag is set. mb_CanModify,
' taken from the user's permission, decides which controls are enabled, and mb_ValidationOn
' decides whether the Validating handlers apply auto-capitals and the postal code check.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB

Partial Public Class frmCoMod
    Inherits System.Windows.Forms.Form

#Region "Load"

    ''' <summary>
    ''' Removes tabs for features that are off, sets every input to the edit permission, then fills
    ''' Name and Address at once. All other tabs wait for tbs_SelectedIndexChanged. The tab control
    ''' stays hidden until this setup is done.
    ''' </summary>
    Private Sub frmCoMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.Load

        ' Hide the tabs until the form is ready.
        tbs.Visible = False

        ' Remove unwanted tabs
        If Not (go_Program.Feature(cEnumB.ProgramFeature.FeaturePayroll)) Then Me.tbs.Controls.Remove(Me.tabDirectDeposit)
        ' A removed tab can no longer be selected, so tbs_SelectedIndexChanged never reaches its
        ' Fill method.
        If Not (go_Program.Feature(cEnumB.ProgramFeature.FeatureJobCost)) Then Me.tbs.Controls.Remove(Me.tabJobs)

        ' Hide state when not in tech mode
        If Not (go_Program.Feature(cEnumB.ProgramFeature.FeatureCompanyStatus)) Then
            ' With the company status feature on, these controls keep their designed visibility.
            ' With it off, they appear only in tech support mode.
            Me.lblStatus.Visible = go_Program.TechSupport
            Me.cboStatus.Visible = go_Program.TechSupport
        End If

        ' Select to the first tab.
        tbs.SelectedIndex() = 0

        ' Set modifiability.
        mb_CanModify = go_Permissions.Checked(cEnumB.UserPermission.UserPermissionCanEditCompany)
        ' Each input below follows mb_CanModify, so a user without edit permission sees the values
        ' but cannot change them. Labels are disabled too, so the whole page looks read-only. A
        ' control added to a tab needs its own line here.
        Me.txtName.Enabled = mb_CanModify
        Me.chkLegalName.Enabled = mb_CanModify
        Me.cboStatus.Enabled = mb_CanModify
        Me.lblAddressStreet1.Enabled = mb_CanModify
        Me.txtAddressStreet1.Enabled = mb_CanModify
        Me.lblAddressStreet2.Enabled = mb_CanModify
        Me.txtAddressStreet2.Enabled = mb_CanModify
        Me.lblAddressCity.Enabled = mb_CanModify
        Me.txtAddressCity.Enabled = mb_CanModify
        Me.lblAddressState.Enabled = mb_CanModify
        Me.usrAddressState.Enabled = mb_CanModify
        Me.lblAddressPostalCode.Enabled = mb_CanModify
        Me.txtAddressPostalCode.Enabled = mb_CanModify
        Me.lblContactName.Enabled = mb_CanModify
        Me.txtContactName.Enabled = mb_CanModify
        Me.lblContactTelephone.Enabled = mb_CanModify
        Me.txtContactTelephone.Enabled = mb_CanModify
        Me.lblContactFax.Enabled = mb_CanModify
        Me.txtContactFax.Enabled = mb_CanModify
        Me.lblContactMobile.Enabled = mb_CanModify
        Me.txtContactMobile.Enabled = mb_CanModify
        Me.lblContactEmail.Enabled = mb_CanModify
        Me.txtContactEmail.Enabled = mb_CanModify
        Me.lblSettingsNameFormat.Enabled = mb_CanModify
        Me.cboSettingsNameFormat.Enabled = mb_CanModify
        Me.chkSettingsAfterTheFact.Enabled = mb_CanModify
        Me.chkSettingsAddIncomes.Enabled = mb_CanModify
        Me.chkSettingsAddTaxes.Enabled = mb_CanModify
        Me.chkSettingsAddDeductions.Enabled = mb_CanModify
        Me.pnlSettings.Enabled = mb_CanModify
        Me.lblSettingsDateFormat.Enabled = mb_CanModify
        Me.cboSettingsDateFormat.Enabled = mb_CanModify
        Me.chkSettingsZeroNetPay.Enabled = mb_CanModify
        Me.chkSettingsNegativeNetPay.Enabled = mb_CanModify
        Me.chkSettingsBackup.Enabled = mb_CanModify
        Me.chkSettingsOvertime.Enabled = mb_CanModify
        Me.chkSettingsLastRaise.Enabled = mb_CanModify
        Me.lblSettingsEmail.Enabled = mb_CanModify
        Me.txtSettingsEmail.Enabled = mb_CanModify
        Me.lblFederalType.Enabled = mb_CanModify
        Me.cboFederalType.Enabled = mb_CanModify
        Me.lblFederalEIN.Enabled = mb_CanModify
        Me.txtFederalEIN.Enabled = mb_CanModify
        Me.chkFederalRound.Enabled = mb_CanModify
        Me.lblStateTaxState.Enabled = mb_CanModify
        Me.lblStateWH.Enabled = mb_CanModify
        Me.txtStateWH.Enabled = mb_CanModify
        Me.lblStateUI.Enabled = mb_CanModify
        Me.txtStateUI.Enabled = mb_CanModify
        Me.btnStateAdd.Enabled = mb_CanModify
        Me.btnStateRemove.Enabled = mb_CanModify
        Me.grdState.Enabled = mb_CanModify
        Me.chkState.Enabled = mb_CanModify
        Me.rdoDDBalanced.Enabled = mb_CanModify
        Me.rdoDDCompanyZero.Enabled = mb_CanModify
        Me.rdoDDOmitCompany.Enabled = mb_CanModify
        Me.chkDDIntercept.Enabled = mb_CanModify
        Me.chkDDIncludeSSAN.Enabled = mb_CanModify
        ' Only users allowed to modify the originator can change the originator id.
        Me.btnOrgSetup.Enabled = go_User.Setting_ModifyDDOriginator()
        Me.lblRetireName.Enabled = mb_CanModify
        Me.txtRetireName.Enabled = mb_CanModify
        Me.lblRetireAccount.Enabled = mb_CanModify
        Me.txtRetireAccount.Enabled = mb_CanModify
        Me.lblRetireAdministrator.Enabled = mb_CanModify
        Me.txtRetireAdministrator.Enabled = mb_CanModify
        Me.lblRetirePhone.Enabled = mb_CanModify
        Me.txtRetirePhone.Enabled = mb_CanModify
        Me.txtNotes.Enabled = mb_CanModify
        Me.btnNotesNew.Enabled = mb_CanModify

        ' Tabs all loaded.
        tbs.Visible = True

        ' Allow saves
        btnOK.Enabled = mb_CanModify

        ' Fill up the name tab.
        FillName()

        ' Fill up the address tab
        FillAddress()

        ' Give focus to name tab
        txtName.Focus()

    End Sub

#End Region

#Region "Close"

    ''' <summary>
    ''' Asks about saving only when some section is dirty. Settings counts only if its page was
    ''' filled. No closes without saving. For Yes or Cancel, the postal code and EIN validators run
    ''' first, and a failure keeps the form open with focus on that field. Yes then saves and stays
    ''' open if Save fails. Cancel stays open. Validation is switched back on here, so Validating
    ''' events raised after btnCancel again apply their checks.
    ''' </summary>
    Private Sub frmCoMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles Me.Closing
        Dim li_Result As DialogResult

        ' Turn validation back on.
        mb_ValidationOn = True

        ' The minimum wage box validates on closing even when the Settings page was never filled
        ' (a blank becomes "0"), so only a filled page can hold the user's changes.
        If mb_DirtyName Or mb_DirtyAddress Or mb_DirtyFederal Or mb_DirtyContact Or (mb_DirtySettings And mb_FilledSettings) _
                Or mb_DirtyState Or mb_DirtyDirectDeposit Or mb_DirtyNotes Or mb_DirtyRetire _
                Or mb_DirtyJobDp Or mb_DirtyJobJ1 Or mb_DirtyJobJ2 Or mb_DirtyJobJ3 _
                Or mb_DirtySignatory Or mb_DirtyPreparer Or mb_Dirty3rdParty Then
            li_Result = MessageBox.Show("Do you want to save the changes?", "Company Setup", _
                MessageBoxButtons.YesNoCancel, _
                MessageBoxIcon.Question)
            ' Starts from "allow close", so only a failed validator, a failed save or the Cancel
            ' answer can keep the form open.
            e.Cancel = False
            If li_Result = DialogResult.No Then
                e.Cancel = False
            Else
                ' Run this to make sure all the validation takes place in case the user just hit
                '   the X without going through save.
                AddressPostalCode_Validator(e)
                If e.Cancel Then
                    txtAddressPostalCode.Focus()
                Else
                    ' Reached only when the postal code passed, so at most one field takes focus.
                    ' Its result is read back from e.Cancel.
                    FederalEIN_Validator(e)
                    If e.Cancel Then
                        txtFederalEIN.Focus()
                    Else
                        If li_Result = DialogResult.Yes Then
                            ' Save returns False when a final check fails or the archive warning
                            ' is declined. The form stays open so the user can correct the entry.
                            If Not Save() Then e.Cancel = True
                        ElseIf li_Result = DialogResult.Cancel Then
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pop runs once each time this form closes.
    ''' </summary>
    Private Sub frmCoMod_Closed(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles Me.Closed

        ' Remove from the form stack.
        go_FormStack.Pop()

    End Sub

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Close raises Closing. SaveName, SaveAddress and SaveContact clear their dirty flags, so
    ''' Closing does not ask again about those sections.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnOK.Click
        If Save() Then Me.Close()
    End Sub

    ''' <summary>
    ''' With validation off, the Validating handlers skip auto-capitals and the postal code check
    ''' while focus leaves during the close. Closing turns validation back on and still asks if
    ''' changes are unsaved.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnCancel.Click

        ' Turn validation off (to fasten the closing).
        mb_ValidationOn = False

        ' Close the form.
        Me.Close()

    End Sub

#End Region

#Region "Save"

    ''' <summary>
    ''' Checks the company name, then the DBA name when the legal name is used, then the state. The
    ''' first failure marks the control with erp, shows a message, focuses it and returns False
    ''' before anything is written. Next comes the archive warning. Then each dirty section is
    ''' committed in a fixed order.
    ''' </summary>
    Private Function Save() As Boolean
        Dim li_ActiveCheck As Integer
        Dim loc_Command As OleDb.OleDbCommand

        ' Do final checks for the entire form or at least checks not covered by 
        '   the validity check of each tab.
        If txtName.Text.Trim = "" Then
            erp.SetError(txtName, "Enter a Company Name")
            MessageBox.Show("You must enter a company name.", "Company Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtName.Focus()
            Return False
        ElseIf txtDBA.Text.Trim = "" And chkLegalName.Checked Then
            erp.SetError(txtDBA, "Enter a 'Doing Business as' Name")
            MessageBox.Show("You must enter a 'Doing Business as' name.", "'Doing Business as' Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtDBA.Focus()
            Return False
        ElseIf usrAddressState.Text = "" Then
            ' The state box is on the Address tab, so that tab is brought forward before focusing
            ' it.
            tbs.SelectedTab = tabAddress
            erp.SetError(usrAddressState, "Enter a State")
            MessageBox.Show("If nothing else you should enter at least the state.", "Enter the State", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            usrAddressState.Focus()
            Return False
        End If

        ' Index 1 is Archived, matching the mapping in FillName and SaveName. Each query fetches
        ' one Id of an Active row from aPy or aPa, and a positive sum triggers the warning. If aPy
        ' returns 7 and aPa has no row, ExecuteScalar returns Nothing there, which passes the
        ' IsDBNull test and converts to 0, so the total is 7 and the user is asked. With no rows
        ' in either table, the total stays 0 and no warning is shown.
        If cboStatus.SelectedIndex = 1 Then
            loc_Command = New OleDb.OleDbCommand
            loc_Command.Connection = go_Company.Connection
            loc_Command.CommandText = "SELECT TOP 1 Id FROM aPy WHERE Status = " & CStr(cEnum.Status.Active)
            If Not IsDBNull(loc_Command.ExecuteScalar()) Then
                li_ActiveCheck = CInt(loc_Command.ExecuteScalar())
            End If
            loc_Command.CommandText = "SELECT TOP 1 Id FROM aPa WHERE Status = " & CStr(cEnum.Status.Active)
            If Not IsDBNull(loc_Command.ExecuteScalar()) Then
                li_ActiveCheck = li_ActiveCheck + CInt(loc_Command.ExecuteScalar())
            End If
            If li_ActiveCheck > 0 Then
                If MessageBox.Show("This company has active payroll records but the status has been set to 'Archived'.  Are you sure that this is what you want to do?", "Archives Status", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    ' Declining returns before any section is written, so every dirty flag stays
                    ' set.
                    Return False
                End If
            End If
        End If

        ' Commit the changes.
        If mb_DirtyName Then SaveName()
        If mb_DirtyAddress Then SaveAddress()
        If mb_DirtyContact Then SaveContact()
        If mb_DirtySettings Then SaveSettings()
        If mb_DirtyFederal Then SaveFederal()
        If mb_DirtyState Then SaveState()
        If mb_DirtyDirectDeposit Then SaveDirectDeposit()
        If mb_DirtyNotes Then SaveNotes()
        If mb_DirtyRetire Then SaveRetire()
        If mb_DirtyJobDp Then SaveJob(cEnum.JobType.Deposit)
        If mb_DirtyJobJ1 Then SaveJob(cEnum.JobType.custom1)
        If mb_DirtyJobJ2 Then SaveJob(cEnum.JobType.custom2)
        If mb_DirtyJobJ3 Then SaveJob(cEnum.JobType.custom3)
        If mb_DirtySignatory Then SaveSignatory()
        If mb_DirtyPreparer Then SavePreparer()
        If mb_Dirty3rdParty Then Save3rdParty()

        Return True
    End Function

#End Region

#Region "Tab"

    ''' <summary>
    ''' Chooses the Fill method by the selected tab's Name string. A tab not listed, such as the
    ''' Name tab, triggers nothing, and renaming a tab in the designer silently stops its fill. The
    ''' Fill methods shown here return at once after their first run.
    ''' </summary>
    Private Sub tbs_SelectedIndexChanged(ByVal sender As Object, _
                                         ByVal e As EventArgs) _
            Handles tbs.SelectedIndexChanged
        Select Case CType(sender, TabControl).SelectedTab.Name()
            Case "tabAddress"
                FillAddress()
            Case "tabContact"
                FillContact()
            Case "tabSettings"
                FillSettings()
            Case "tabNotes"
                FillNotes()
            Case "tabFederal"
                FillFederal()
            Case "tabState"
                FillState()
            Case "tabDirectDeposit"
                FillDirectDeposit()
            Case "tabJobs"
                FillJobs()
            Case "tabRetire"
                FillRetire()
            Case "tabSignatory"
                FillSignatory()
            Case "tabPreparer"
                FillPreparer()
            Case "tab3rdParty"
                Fill3rdParty()
        End Select

    End Sub

    ''' <summary>
    ''' KeyChar 13 is Enter. When the user's setting asks for it, Enter moves focus on like Tab, and
    ''' Handled stops the key from being processed further. The KeyPress handlers of each tab repeat
    ''' this pattern.
    ''' </summary>
    Private Sub tbs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles tbs.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Name"

    ''' <summary>
    ''' Loads the identification settings. "Use Legal Name" defaults to "0", which CBool reads as
    ''' False. SaveName stores it as "True" or "False", which CBool also accepts. Setting the check
    ''' box can raise CheckedChanged, and that marks the name dirty, so the flag is cleared at the
    ''' end. A stored status other than Active or Archived leaves the combo selection unchanged.
    ''' </summary>
    Private Sub FillName()

        chkLegalName.Checked = CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0"))
        ms_LegalName = go_Company.GetSetting("Identification", "Legal Name", "")
        ms_DBAName = go_Company.GetSetting("Identification", "DBA Name", "")

        Select Case CInt(go_Company.GetSetting("Identification", "Status", CStr(cEnum.Status.Active)))
            Case cEnum.Status.Active
                cboStatus.SelectedIndex() = 0
            Case cEnum.Status.Archived
                cboStatus.SelectedIndex() = 1
        End Select

        ' Runs after both names are loaded, so the boxes show the stored values. Filling the text
        ' raises TextChanged, which sets mb_DirtyName, and the next line clears it.
        RefillName()

        mb_DirtyName = False

    End Sub

    ''' <summary>
    ''' Checked: the name box shows the legal name and the DBA box shows the DBA name. Unchecked:
    ''' the name box shows the DBA name and the DBA box is blank. For example, with legal name "L"
    ''' and DBA "D", checked shows L and D, and unchecked shows D and an empty DBA box.
    ''' </summary>
    Private Sub RefillName()
        If chkLegalName.Checked Then
            txtName.Text = ms_LegalName
            txtDBA.Text = ms_DBAName
        Else
            txtName.Text = ms_DBAName
            txtDBA.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The DBA box is editable only when the legal name is used and the user may edit. Both names
    ''' stay in ms_LegalName and ms_DBAName, so switching back and forth shows whichever one applies
    ''' without losing text that Validating already stored.
    ''' </summary>
    Private Sub chkLegalName_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles chkLegalName.CheckedChanged

        If chkLegalName.Checked Then
            lblDBA.Enabled = True
            txtDBA.Enabled = True And mb_CanModify
            lblName.Text = "Company Legal Name:"
        Else
            lblDBA.Enabled = False
            txtDBA.Enabled = False
            lblName.Text = "Company Name:"
        End If

        RefillName()
        mb_DirtyName = True

    End Sub

    Private Sub Name_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtName.KeyPress, txtDBA.KeyPress, cboStatus.KeyPress, chkLegalName.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the text into the field that currently backs the name box. SaveName writes from these
    ''' fields, not from the text boxes. The copy happens even with validation off, so Cancel still
    ''' records the latest text.
    ''' </summary>
    Private Sub txtName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtName.Validating

        ' Auto-capitals
        If mb_ValidationOn Then
            If go_User.Setting_AutoCapitals Then
                CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
            End If
        End If

        If chkLegalName.Checked Then
            ms_LegalName = txtName.Text
        Else
            ms_DBAName = txtName.Text
        End If

    End Sub

    ''' <summary>
    ''' The DBA box always backs ms_DBAName, and SaveName writes from that field.
    ''' </summary>
    Private Sub DBAName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtDBA.Validating

        ' Auto-capitals
        If mb_ValidationOn Then
            If go_User.Setting_AutoCapitals Then
                CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
            End If
        End If

        ms_DBAName = txtDBA.Text

    End Sub

    ''' <summary>
    ''' Save may have marked either box with an error, so any edit to either box clears both marks.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txtName.TextChanged, txtDBA.TextChanged
        erp.SetError(txtName, "")
        erp.SetError(txtDBA, "")
        mb_DirtyName = True
    End Sub

    ''' <summary>
    ''' Status is saved by SaveName, so changing it marks the name section dirty.
    ''' </summary>
    Private Sub Name_Changed(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txtDBA.TextChanged, cboStatus.SelectedIndexChanged
        mb_DirtyName = True
    End Sub

    ''' <summary>
    ''' "Use Legal Name" is stored as "True" or "False". The DBA name always goes to "DBA Name" and
    ''' "Name", and the company's own name is set from it. "Legal Name" is written only when the
    ''' legal name is used, so unchecking keeps the stored legal name. The status index maps to the
    ''' enum for both the setting and go_Company.SaveName.
    ''' </summary>
    Private Sub SaveName()
        Dim lb_LegalName As Boolean
        Dim toe_Status As cEnum.Status
        Dim ts_Status As String

        lb_LegalName = chkLegalName.Checked
        go_Company.SaveSetting("Identification", "Use Legal Name", CStr(lb_LegalName))

        If lb_LegalName Then
            go_Company.SaveSetting("Identification", "Legal Name", ms_LegalName)
            go_Company.SaveSetting("Identification", "DBA Name", ms_DBAName)
            go_Company.SaveSetting("Identification", "Name", ms_DBAName)
        Else
            go_Company.SaveSetting("Identification", "DBA Name", ms_DBAName)
            go_Company.SaveSetting("Identification", "Name", ms_DBAName)
        End If

        Select Case cboStatus.SelectedIndex
            Case 0
                toe_Status = cEnum.Status.Active
                ts_Status = CStr(cEnum.Status.Active)
            Case 1
                toe_Status = cEnum.Status.Archived
                ts_Status = CStr(cEnum.Status.Archived)
        End Select
        go_Company.SaveSetting("Identification", "Status", ts_Status)

        go_Company.Name = CStr(ms_DBAName)
        go_Company.SaveName(ms_DBAName, toe_Status, go_Program.Connection)
        mb_DirtyName = False

        'Clear the users payroll 
        clsPMain.Init()
    End Sub

#End Region

#Region "Address"

    ''' <summary>
    ''' Loads the address once. The advanced values go into fields rather than controls, because
    ''' they are edited through frmCoModAdvAddress. An empty stored flag becomes "0" before CBool,
    ''' since CBool("") throws. Setting the text boxes raises AddressChanged, so the dirty flag is
    ''' cleared afterwards.
    ''' </summary>
    Private Sub FillAddress()
        Dim ls_AddressAdvUseCountry As String

        If Not (mb_FilledAddress) Then
            txtAddressStreet1.Text = go_Company.GetSetting("Address", "Street1", "")
            txtAddressStreet2.Text = go_Company.GetSetting("Address", "Street2", "")
            txtAddressCity.Text = go_Company.GetSetting("Address", "City", "")
            usrAddressState.Text = go_Company.GetSetting("Address", "State", "")
            txtAddressPostalCode.Text = go_Company.GetSetting("Address", "Postal Code", "")
            ls_AddressAdvUseCountry = go_Company.GetSetting("Address", "Include Country", "0")
            If ls_AddressAdvUseCountry = "" Then ls_AddressAdvUseCountry = "0"
            mb_AddressAdvIncludeCountry = CBool(ls_AddressAdvUseCountry)
            ms_AddressAdvCountry = go_Company.GetSetting("Address", "Country", "")
            ls_AddressAdvUseCountry = go_Company.GetSetting("Address", "Not in U.S.", "0")
            If ls_AddressAdvUseCountry = "" Then ls_AddressAdvUseCountry = "0"
            mb_AddressAdvUseCountryCode = CBool(ls_AddressAdvUseCountry)
            ms_AddressAdvProvince = go_Company.GetSetting("Address", "Province", "")
            ms_AddressAdvCountryCode = go_Company.GetSetting("Address", "Country Code", "")

            mb_DirtyAddress = False
            mb_FilledAddress = True
        End If

    End Sub

    ''' <summary>
    ''' Copies the advanced values into the dialog and copies them back only on OK, which also marks
    ''' the address dirty. Any other result leaves the fields unchanged. The dialog gets
    ''' mb_CanModify, and it is disposed explicitly because a form shown with ShowDialog is not
    ''' disposed when it closes.
    ''' </summary>
    Private Sub btnAddressAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddressAdvanced.Click
        Dim lh_Advanced As New frmCoModAdvAddress(mb_CanModify)

        ' Set up address advanced form.
        lh_Advanced.chkCountry.Checked = mb_AddressAdvIncludeCountry
        lh_Advanced.txtCountry.Text = ms_AddressAdvCountry
        lh_Advanced.chkCountryCode.Checked = mb_AddressAdvUseCountryCode
        lh_Advanced.txtProvince.Text = ms_AddressAdvProvince
        lh_Advanced.txtCountryCode.Text = ms_AddressAdvCountryCode

        If lh_Advanced.ShowDialog() = DialogResult.OK Then
            ' Get the changes made from the advanced form.
            mb_AddressAdvIncludeCountry = lh_Advanced.chkCountry.Checked
            ms_AddressAdvCountry = lh_Advanced.txtCountry.Text
            mb_AddressAdvUseCountryCode = lh_Advanced.chkCountryCode.Checked
            ms_AddressAdvProvince = lh_Advanced.txtProvince.Text
            ms_AddressAdvCountryCode = lh_Advanced.txtCountryCode.Text
            mb_DirtyAddress = True
        End If
        lh_Advanced.Dispose()

    End Sub

    Private Sub AddressKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtAddressStreet1.KeyPress, txtAddressStreet2.KeyPress, txtAddressCity.KeyPress, _
                usrAddressState.KeyPress, txtAddressPostalCode.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The state control is not in this list. UsrAddressState_TextChanged marks it dirty instead.
    ''' The postal code box also clears its error mark in txtAddressPostalCode_Changed.
    ''' </summary>
    Private Sub AddressChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txtAddressStreet1.TextChanged, txtAddressStreet2.TextChanged, txtAddressCity.TextChanged, txtAddressPostalCode.TextChanged
        mb_DirtyAddress = True
    End Sub

    ''' <summary>
    ''' Only the street and city boxes get auto-capitals. The postal code is formatted by its own
    ''' handler.
    ''' </summary>
    Private Sub AddressTextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAddressStreet1.Validating, txtAddressStreet2.Validating, txtAddressCity.Validating

        If mb_ValidationOn Then
            If go_User.Setting_AutoCapitals Then
                CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
            End If
        End If
    End Sub

    Private Sub UsrAddressState_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles usrAddressState.TextChanged
        erp.SetError(usrAddressState, "")
        mb_DirtyAddress = True
    End Sub

    Private Sub txtAddressPostalCode_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressPostalCode.TextChanged
        erp.SetError(txtAddressPostalCode, "")
    End Sub

    ''' <summary>
    ''' A state that is not blank, that StateName recognizes, and that clsCoState.Check does not
    ''' find is added to the company along with its state taxes. This runs whether or not validation
    ''' is on. The additions are written at once through go_Company and the database call, and
    ''' nothing here reverses them on Cancel.
    ''' </summary>
    Private Sub usrAddressState_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles usrAddressState.Validating
        Dim ls_State As String

        ls_State = usrAddressState.Text

        ' Add the state to the states table when it is a known state not already there.
        If ls_State.Trim() <> "" And StateName(ls_State.Trim) <> "NOSTATE" Then
            If Not clsCoState.Check(ls_State, go_Company.Connection()) Then
                go_Company.AddState(ls_State)
                Database.cDbCompany.AddStateTaxes(go_Company.Connection, ls_State)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Formatting always runs, but the validity check runs only while validation is on. Closing
    ''' also calls the validator directly, whatever the flag says.
    ''' </summary>
    Private Sub txtAddressPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAddressPostalCode.Validating
        ' Format postal codes - just in case
        txtAddressPostalCode.Text = FormatString(txtAddressPostalCode.Text, cEnum.ValidateDataType.PostalCode, False)
        If mb_ValidationOn Then AddressPostalCode_Validator(e)
    End Sub

    ''' <summary>
    ''' Sets e.Cancel both ways, so each caller gets a definite answer. In a Validating event, True
    ''' keeps focus in the postal code box until the value passes.
    ''' </summary>
    Private Sub AddressPostalCode_Validator(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Validate the postal codes
        If Not IsValid(txtAddressPostalCode.Text, cEnum.ValidateDataType.PostalCode, True) Then
            e.Cancel = True
            erp.SetError(txtAddressPostalCode, "Invalid Postal Code")
            MessageBox.Show("Enter a valid postal code.", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            e.Cancel = False
            erp.SetError(txtAddressPostalCode, "")
        End If
    End Sub

    ''' <summary>
    ''' Booleans are stored as "True" or "False", which CBool in FillAddress reads back. The
    ''' advanced values are written even if the dialog was never opened, and then they hold what
    ''' FillAddress loaded.
    ''' </summary>
    Private Sub SaveAddress()

        ' Save the data, start with the fields from the normal form, Then do the advanced settings.
        go_Company.SaveSetting("Address", "Street1", txtAddressStreet1.Text)
        go_Company.SaveSetting("Address", "Street2", txtAddressStreet2.Text)
        go_Company.SaveSetting("Address", "City", txtAddressCity.Text)
        go_Company.SaveSetting("Address", "State", usrAddressState.Text)
        go_Company.SaveSetting("Address", "Postal Code", txtAddressPostalCode.Text)
        go_Company.SaveSetting("Address", "Include Country", CStr(mb_AddressAdvIncludeCountry))
        go_Company.SaveSetting("Address", "Country", ms_AddressAdvCountry)
        go_Company.SaveSetting("Address", "Not in U.S.", CStr(mb_AddressAdvUseCountryCode))
        go_Company.SaveSetting("Address", "Province", ms_AddressAdvProvince)
        go_Company.SaveSetting("Address", "Country Code", ms_AddressAdvCountryCode)

        ' Indicate that the settings saved.
        mb_DirtyAddress = False

    End Sub

#End Region

#Region "Contact"

    ''' <summary>
    ''' Reads the Contact section through gu_Core.Co, the same object SaveContact writes to. It runs
    ''' once, and the flag is cleared because filling the boxes raises ContactChanged.
    ''' </summary>
    Private Sub FillContact()

        If Not (mb_FilledContact) Then
            txtContactName.Text = gu_Core.Co.GetSetting("Contact", "Name", "")
            txtContactTelephone.Text = gu_Core.Co.GetSetting("Contact", "Telephone", "")
            txtContactFax.Text = gu_Core.Co.GetSetting("Contact", "Fax", "")
            txtContactMobile.Text = gu_Core.Co.GetSetting("Contact", "Mobile", "")
            txtContactEmail.Text = gu_Core.Co.GetSetting("Contact", "Email", "")
            mb_DirtyContact = False
            mb_FilledContact = True
        End If

    End Sub

    Private Sub ContactKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtContactName.KeyPress, txtContactTelephone.KeyPress, txtContactFax.KeyPress, txtContactMobile.KeyPress, txtContactEmail.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub ContactChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txtContactName.TextChanged, txtContactTelephone.TextChanged, txtContactFax.TextChanged, txtContactMobile.TextChanged, txtContactEmail.TextChanged
        mb_DirtyContact = True
    End Sub

    ''' <summary>
    ''' Only the contact name gets auto-capitals. The phone boxes are formatted by
    ''' ContactPhoneValidating, and the email is left as typed.
    ''' </summary>
    Private Sub ContactTextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtContactName.Validating

        ' Handle text validating the same way as the address tab.
        If mb_ValidationOn Then
            If go_User.Setting_AutoCapitals Then
                CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only reformats, when the user's setting allows. It never cancels the event, so an unusual
    ''' number is kept as entered.
    ''' </summary>
    Private Sub ContactPhoneValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtContactFax.Validating, txtContactTelephone.Validating, txtContactMobile.Validating
        ' Fax numbers are formatted as phone numbers too.
        If mb_ValidationOn Then
            If go_User.Setting_AutoTelephone Then
                CType(sender, TextBox).Text = FormatString(CType(sender, TextBox).Text, cEnum.ValidateDataType.Phone, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes all five fields together, whichever one changed.
    ''' </summary>
    Private Sub SaveContact()

        gu_Core.Co.SaveSetting("Contact", "Name", txtContactName.Text)
        gu_Core.Co.SaveSetting("Contact", "Telephone", txtContactTelephone.Text)
        gu_Core.Co.SaveSetting("Contact", "Fax", txtContactFax.Text)
        gu_Core.Co.SaveSetting("Contact", "Mobile", txtContactMobile.Text)
        gu_Core.Co.SaveSetting("Contact", "Email", txtContactEmail.Text)
        mb_DirtyContact = False

    End Sub

#End Region

#Region "Signatory"

    ''' <summary>
    ''' Loads the signatory fields once. The dirty flag is cleared afterwards because filling the
    ''' boxes raises SignatoryChanged.
    ''' </summary>
    Private Sub FillSignatory()
        If Not (mb_FilledSignatory) Then
            txtSignName.Text = go_Company.GetSetting("Signatory", "Name", "")
            txtSignTitle.Text = go_Company.GetSetting("Signatory", "Title", "")
            txtSignTelephone.Text = go_Company.GetSetting("Signatory", "Telephone", "")
            txtSignFAX.Text = go_Company.GetSetting("Signatory", "FAX", "")
            txtSignSSAN.Text = go_Company.GetSetting("Signatory", "SSAN", "")
            mb_DirtySignatory = False
            mb_FilledSignatory = True
        End If
    End Sub

    Private Sub SignatoryKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtSignName.KeyPress, txtSignTitle.KeyPress, txtSignTelephone.KeyPress, txtSignFAX.KeyPress, txtSignSSAN.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub SignatoryChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txtSignName.TextChanged, txtSignTitle.TextChanged, txtSignTelephone.TextChanged, txtSignFAX.TextChanged, txtSignSSAN.TextChanged
        mb_DirtySignatory = True
    End Sub

    ''' <summary>
    ''' Only the name and title get auto-capitals. Telephone, fax and SSAN are left as typed.
    ''' </summary>
    Private Sub SignatoryValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSignName.Validating, txtSignTitle.Validating

        ' Handle text validating the same way as the address tab.
        If mb_ValidationOn Then
            If go_User.Setting_AutoCapitals Then
                CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
            End If
        End If

    End Sub

#End Region

End Class
