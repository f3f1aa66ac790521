' Runs the employee edit form from load to close. On load it works out whether the user may modify
' or print this employee from per-group permissions, enables the controls to match, and removes
' tab pages for program features that are switched off. FillName and FillAddress run at load, and
' the other tabs are filled when they are selected. FillAddress, FillPersonal and FillEmployment
' each keep their own filled flag, so coming back to a tab does not overwrite edits. On closing,
' any dirty section leads to a save prompt, the validators run in a fixed order, and the Closed
' handler pops the form off the shared form stack.
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports RenbeTix.Support

Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region " Form and Controls Events "

    ''' <summary>
    ''' Works out mb_CanModify and mb_CanReport before any Fill routine runs, because the Fill
    ''' routines read mb_CanModify to enable their controls. This handler can only lower these flags
    ''' to False and never raises them.
    ''' </summary>
    Private Sub frmEmMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim l_Bit As Integer
        Dim l_Base As Integer

        ' An Id of 0 marks an employee that has not been stored yet, so the title reads as a new
        ' record.
        If mo_Em.Id = 0 Then
            Me.Text = " New Employee"
        Else
            Me.Text = " Modify an Employee"
        End If

        ' With employee groups on, the eight group checkboxes take their captions from
        ' go_Company's default indexer at positions 0 to 7.
        If go_Company.UseEmGroups Then
            chkGroupA.Text = go_Company(0)
            chkGroupB.Text = go_Company(1)
            chkGroupC.Text = go_Company(2)
            chkGroupD.Text = go_Company(3)
            chkGroupE.Text = go_Company(4)
            chkGroupF.Text = go_Company(5)
            chkGroupG.Text = go_Company(6)
            chkGroupH.Text = go_Company(7)
            grpGroups.Visible = True
            ' Each group's permissions are consecutive enum values, so base plus offset gives that
            ' group's permission; group C, for example, uses base + 2.
            l_Base = modEnum.PyViewEmployeeGroupA
            l_Bit = l_Base + 0
            chkGroupA.Enabled = go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 1
            chkGroupB.Enabled = go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 2
            chkGroupC.Enabled = go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 3
            chkGroupD.Enabled = go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 4
            chkGroupE.Enabled = go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 5
            chkGroupF.Enabled = go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 6
            chkGroupG.Enabled = go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 7
            chkGroupH.Enabled = go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))

            ' The modify result is ANDed onto the view result, so a group checkbox stays enabled
            ' only when the user holds both view and modify permission for that group.
            l_Base = modEnum.PyModifyEmployeeGroupA
            l_Bit = l_Base + 0
            chkGroupA.Enabled = chkGroupA.Enabled And go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 1
            chkGroupB.Enabled = chkGroupB.Enabled And go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 2
            chkGroupC.Enabled = chkGroupC.Enabled And go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 3
            chkGroupD.Enabled = chkGroupD.Enabled And go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 4
            chkGroupE.Enabled = chkGroupE.Enabled And go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 5
            chkGroupF.Enabled = chkGroupF.Enabled And go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 6
            chkGroupG.Enabled = chkGroupG.Enabled And go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))
            l_Bit = l_Base + 7
            chkGroupH.Enabled = chkGroupH.Enabled And go_Permissions.Checked(CType(l_Bit, cEnumB.UserPermission))

            ' The whole form becomes read-only if the employee belongs to any group the user
            ' cannot modify. For example, an employee in groups A and D, edited by a user who can
            ' modify only group A, gives mb_CanModify = False. Membership in groups the employee
            ' does not belong to has no effect.
            l_Base = modEnum.PyModifyEmployeeGroupA
            For l_Bit = 0 To 7
                If mo_Em(l_Bit) And Not go_Permissions.Checked(CType(l_Base + l_Bit, cEnumB.UserPermission)) Then
                    mb_CanModify = False
                End If
            Next
            ' Same rule for printing: belonging to any group without report permission turns off
            ' mb_CanReport.
            l_Base = modEnum.PyEmployeeReportsGroupA
            For l_Bit = 0 To 7
                If mo_Em(l_Bit) And Not go_Permissions.Checked(CType(l_Base + l_Bit, cEnumB.UserPermission)) Then
                    mb_CanReport = False
                End If
            Next

        Else
            ' Without groups, the user must hold all eight modify permissions, and missing any one
            ' of them makes the form read-only.
            l_Base = modEnum.PyModifyEmployeeGroupA
            For l_Bit = 0 To 7
                If Not go_Permissions.Checked(CType(l_Base + l_Bit, cEnumB.UserPermission)) Then
                    mb_CanModify = False
                End If
            Next
            l_Base = modEnum.PyEmployeeReportsGroupA
            For l_Bit = 0 To 7
                ' Likewise, all eight report permissions are needed before printing is allowed.
                If Not go_Permissions.Checked(CType(l_Base + l_Bit, cEnumB.UserPermission)) Then
                    mb_CanReport = False
                End If
            Next
        End If
        ' OK and Print follow the flags computed above, so a read-only user cannot save from here.
        btnOK.Enabled = mb_CanModify
        btnPrint.Enabled = mb_CanReport

        ' Address and personal controls are enabled here. Name and employment controls are enabled
        ' inside FillName and FillEmployment instead.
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

        lblPersonalDateOfBirth.Enabled = mb_CanModify
        dtpPersonalDateOfBirth.Enabled = mb_CanModify
        lblPersonalSex.Enabled = mb_CanModify
        rdoPersonalSexMale.Enabled = mb_CanModify
        rdoPersonalSexFemale.Enabled = mb_CanModify
        lblPersonalHomePhone.Enabled = mb_CanModify
        txtPersonalHomePhone.Enabled = mb_CanModify
        lblPersonalMobilePhone.Enabled = mb_CanModify
        txtPersonalMobilePhone.Enabled = mb_CanModify
        lblPersonalSpouseName.Enabled = mb_CanModify
        txtPersonalSpouseName.Enabled = mb_CanModify
        lblPersonalEmergencyPhone.Enabled = mb_CanModify
        txtPersonalEmergencyPhone.Enabled = mb_CanModify
        lblPersonalContactName.Enabled = mb_CanModify
        txtPersonalContactName.Enabled = mb_CanModify
        lblPersonalEmailAddress.Enabled = mb_CanModify
        txtPersonalEmailAddress.Enabled = mb_CanModify
        lblPersonalRace.Enabled = mb_CanModify
        txtPersonalRace.Enabled = mb_CanModify

        grpJobDp.Enabled = mb_CanModify
        grpJobJX.Enabled = mb_CanModify

        ' The tab control is hidden while pages are removed and made visible again afterwards. A
        ' removed page's name never reaches tbs_Click or ShowHelp again, so its Fill routine and
        ' help topic go unused.
        tbs.Visible = False
        If Not (go_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.DirectDeposit)) Then
            tbs.Controls.Remove(tabDirectDeposit)
        End If
        If Not (go_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.Contracts)) Then
            tbs.Controls.Remove(tabJobs)
        End If
        If Not (go_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.Education)) Then
            tbs.Controls.Remove(tabEducation)
        End If
        If Not (go_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.Custom2)) Then
            tbs.Controls.Remove(tabCustom)
        End If
        ' Reselects the first remaining page, because the removals can change which page sits at
        ' each index.
        tbs.SelectedIndex = 0
        tbs.Visible = True
        ' Name fields are always loaded at startup. If the selection change above has already
        ' filled the address tab, the mb_FilledAddress guard turns the second FillAddress call
        ' into a no-op.
        FillName()
        FillAddress()
        txtFirstName.Focus()

    End Sub

    ''' <summary>
    ''' Turns validation on before the validators below are called. If no section is dirty, the form
    ''' closes without a prompt.
    ''' </summary>
    Private Sub frmEmMod_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        mb_ValidationOn = True
        ' Any one of the fifteen section dirty flags is enough to ask about saving.
        If mb_DirtyName Or mb_DirtyAddress Or mb_DirtyPersonal Or mb_DirtyEmployment Or mb_DirtyIncomes Or mb_DirtyTaxes Or mb_DirtyStatus Or mb_DirtyDeductions Or mb_DirtyLeaves Or mb_DirtyDirectDeposit Or mb_DirtyJobs Or mb_DirtyCustom Or mb_DirtyNotes Or mb_DirtyEducation Or mb_DirtyRetire Then
            Dim l_Result As DialogResult
            l_Result = MessageBox.Show("Do you want to save the changes?", "Employee Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Closing is allowed by default, and each branch below may set Cancel to stop it.
            e.Cancel = False
            If l_Result = System.Windows.Forms.DialogResult.No Then
                e.Cancel = False
            Else
                ' Both Yes and Cancel go through the validators in order: SSAN, postal code,
                ' federal exemptions, then exemptions A and B. The first one that fails cancels
                ' the close, moves focus to its field and skips the rest.
                SSAN_Validator(e)
                If e.Cancel Then
                    txtSSAN.Focus()
                Else
                    PostalCode_Validator(e)
                    If e.Cancel Then
                        txtAddressPostalCode.Focus()
                    Else
                        TaxStatusFedExemptions_Validator(e)
                        If e.Cancel Then
                            txtStatusFedExemptions.Focus()
                        Else
                            TaxStatusExemptionsA_Validator(e)
                            If e.Cancel Then
                                txtStatusExemptionsA.Focus()
                            Else
                                TaxStatusExemptionsB_Validator(e)
                                If e.Cancel Then
                                    txtStatusExemptionsB.Focus()
                                Else
                                    ' Once every validator passes, Yes saves and keeps the form
                                    ' open if Save fails. Cancel refuses the close even though
                                    ' validation passed, so the user stays on the form.
                                    If l_Result = System.Windows.Forms.DialogResult.Yes Then
                                        If Not (Save()) Then
                                            e.Cancel = True
                                        End If
                                    ElseIf l_Result = System.Windows.Forms.DialogResult.Cancel Then
                                        e.Cancel = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pops from the shared form stack on close, which keeps it balanced only if this form was
    ''' pushed when it opened.
    ''' </summary>
    Private Sub frmEmMod_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        modMain.go_FormStack.Pop()
    End Sub

    ''' <summary>
    ''' A failed Save leaves the form open so the user can correct the data. Close then raises
    ''' Closing, which prompts again only if a dirty flag is still set.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Save() Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Clears the validation flag before closing, although the Closing handler sets it back on as
    ''' its first step.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mb_ValidationOn = False
        Close()
    End Sub

    ''' <summary>
    ''' A user who can modify the employee saves first, so the report reflects the current edits,
    ''' and a failed save stops the print. A read-only user prints the stored record without saving.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Cursor.Current = Cursors.WaitCursor
        If mb_CanModify Then
            If Not (Save()) Then
                Cursor.Current = Cursors.Default
                Return
            End If
        End If
        ' Replaces the module-level report controller with one for the employee master report. It
        ' is scoped to this employee's Id and configured before Generate, and Generate runs before
        ' PrintOnPaper.
        modMain.go_RpController = New clsRpController(cEnumR.RpIdentifier.EmMaster, "**", 0, Nothing)
        go_RpController.IdItem = mo_Em.Id
        go_RpController.PrintAll = True
        go_RpController.MeasurePages = True
        go_RpController.ShowDialog = True
        modMain.go_RpController.Generate()
        go_RpController.PrintOnPaper()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled stops the F1 request from also bubbling up to parent controls, so only one
    ''' help topic opens.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Maps the selected tab page's Name to a help topic in the main form. A page whose name is not
    ''' listed opens no help.
    ''' </summary>
    Private Sub ShowHelp()
        Dim l_String As String
        l_String = tbs.SelectedTab.Name
        If l_String = "tabAddress" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Address")
        ElseIf l_String = "tabPersonal" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Personal")
        ElseIf l_String = "tabEmployment" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Employment")
        ElseIf l_String = "tabPay" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Pay")
        ElseIf l_String = "tabIncomes" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Inc")
        ElseIf l_String = "tabTaxes" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Tax")
        ElseIf l_String = "tabStatus" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_TaxStatus")
        ElseIf l_String = "tabDeductions" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Ded")
        ElseIf l_String = "tabLeave" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Lv")
        ElseIf l_String = "tabDirectDeposit" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_DD")
        ElseIf l_String = "tabJobs" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Dp")
        ElseIf l_String = "tabCustom" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Custom")
        ElseIf l_String = "tabNotes" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Notes")
        ElseIf l_String = "tabEducation" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Ed")
        ElseIf l_String = "tabRetire" Then
            cGenB.ShowHelpTopic(modMain.fMain, "EmMod_Retire")
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handles SelectedIndexChanged, which fires when the selection changes
    ''' whether by mouse, keyboard or code, and fills the newly selected page on demand. The string
    ''' tests must match the tab pages' Name properties exactly.
    ''' </summary>
    Private Sub tbs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbs.SelectedIndexChanged
        Dim l_String As String
        l_String = CType(sender, TabControl).SelectedTab.Name
        If l_String = "tabAddress" Then
            FillAddress()
        ElseIf l_String = "tabPersonal" Then
            FillPersonal()
        ElseIf l_String = "tabEmployment" Then
            FillEmployment()
        ElseIf l_String = "tabPay" Then
            FillPay()
        ElseIf l_String = "tabIncomes" Then
            FillIncomes()
        ElseIf l_String = "tabTaxes" Then
            FillTaxes()
        ElseIf l_String = "tabStatus" Then
            FillStatus()
        ElseIf l_String = "tabDeductions" Then
            FillDeductions()
        ElseIf l_String = "tabLeave" Then
            FillLeave()
        ElseIf l_String = "tabDirectDeposit" Then
            FillDirectDeposit()
        ElseIf l_String = "tabJobs" Then
            FillJobs()
        ElseIf l_String = "tabCustom" Then
            FillCustom()
        ElseIf l_String = "tabNotes" Then
            FillNotes()
        ElseIf l_String = "tabEducation" Then
            FillEducation()
        ElseIf l_String = "tabRetire" Then
            FillRetire()
        End If
    End Sub

#End Region

#Region " Fill Controls "

#Region "Fill Subroutines"

    ''' <summary>
    ''' Unlike the other Fill routines this one has no filled flag, so calling it again overwrites
    ''' any name edits, and it always ends by clearing mb_DirtyName.
    ''' </summary>
    Private Sub FillName()
        cboPrefix.Text = mo_Em.Name.Prefix
        txtFirstName.Text = mo_Em.Name.First
        txtMiddleName.Text = mo_Em.Name.Middle
        txtLastName.Text = mo_Em.Name.Last
        cboSuffix.Text = mo_Em.Name.Suffix
        ' Bit 7 of Switches drives the suffix checkbox. Bits 3 to 6 are read in FillEmployment.
        chkSuffix.Checked = cGen.BitCheck(mo_Em.Switches, 7)
        txtEmNumber.Text = mo_Em.EmNumber
        txtSSAN.Text = mo_Em.SSAN
        ' Only Active, Companion and Terminated map to a combo index, so any other status leaves
        ' the current selection as it is.
        Select Case mo_Em.Status
            ' Status
            Case cEnum.Status.Active
                cboStatus.SelectedIndex = 0
            Case cEnum.Status.Companion
                cboStatus.SelectedIndex = 1
            Case cEnum.Status.Terminated
                cboStatus.SelectedIndex = 2
        End Select
        ' Reads the default employee Id from company settings, falling back to "0". CInt throws if
        ' the stored setting is not numeric.
        Dim DefaultAccount As Integer = CInt(go_Company.GetSetting("Employees", "Id Default", "0"))

        ' The Id check keeps a new record (Id 0) from showing as the default even when the setting
        ' is its fallback of 0.
        If (DefaultAccount = mo_Em.Id) And (mo_Em.Id <> 0) Then
            chkDefaultEm.Checked = True
        End If

        ' Group membership comes from the employee's indexer at positions 0 to 7, the same order
        ' used for the permission offsets in the Load handler.
        If go_Company.UseEmGroups Then
            chkGroupA.Checked = mo_Em(0)
            chkGroupB.Checked = mo_Em(1)
            chkGroupC.Checked = mo_Em(2)
            chkGroupD.Checked = mo_Em(3)
            chkGroupE.Checked = mo_Em(4)
            chkGroupF.Checked = mo_Em(5)
            chkGroupG.Checked = mo_Em(6)
            chkGroupH.Checked = mo_Em(7)
        End If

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
        chkSuffix.Enabled = mb_CanModify

        lblEmNumber.Enabled = mb_CanModify
        txtEmNumber.Enabled = mb_CanModify
        lblSSAN.Enabled = mb_CanModify
        txtSSAN.Enabled = mb_CanModify

        lblStatus.Enabled = mb_CanModify
        cboStatus.Enabled = mb_CanModify
        chkDefaultEm.Enabled = mb_CanModify

        mb_DirtyName = False
    End Sub

    ''' <summary>
    ''' The filled flag loads this tab once, so switching back to it keeps any address edits.
    ''' Clearing the dirty flag stops the text assignments from counting as user changes.
    ''' </summary>
    Private Sub FillAddress()
        If Not (mb_FilledAddress) Then
            txtAddressStreet1.Text = mo_Em.Address.Street1
            txtAddressStreet2.Text = mo_Em.Address.Street2
            txtAddressCity.Text = mo_Em.Address.City
            usrAddressState.Text = mo_Em.Address.State
            txtAddressPostalCode.Text = mo_Em.Address.PostalCode
            mb_DirtyAddress = False
            mb_FilledAddress = True
        End If
    End Sub

    Private Sub FillPersonal()
        If Not (mb_FilledPersonal) Then
            dtpPersonalDateOfBirth.CustomFormat = go_Company.DateFormat
            ' The picker throws ArgumentOutOfRangeException if the stored date falls outside its
            ' MinDate and MaxDate.
            dtpPersonalDateOfBirth.Value = mo_Em.DateOfBirth
            ' Only "M" and "F" select a radio button, so any other value leaves both unchecked.
            If mo_Em.Sex = "M" Then
                rdoPersonalSexMale.Checked = True
            ElseIf mo_Em.Sex = "F" Then
                rdoPersonalSexFemale.Checked = True
            End If
            txtPersonalHomePhone.Text = mo_Em.HomePhone
            txtPersonalSpouseName.Text = mo_Em.SpouseName
            txtPersonalEmergencyPhone.Text = mo_Em.EmergencyPhone
            txtPersonalContactName.Text = mo_Em.ContactName
            txtPersonalMobilePhone.Text = mo_Em.MobilePhone
            txtPersonalEmailAddress.Text = mo_Em.EMailAddress
            txtPersonalRace.Text = mo_Em.Race

            ' The dirty flag is cleared only after the controls are loaded, so change events
            ' raised during loading do not mark the section as edited.
            mb_DirtyPersonal = False
            mb_FilledPersonal = True

        End If

    End Sub

    ''' <summary>
    ''' Applies the company date format to every picker before setting its value, and loads the
    ''' flags held in Switches bits 3 to 6 and the termination fields.
    ''' </summary>
    Private Sub FillEmployment()

        If Not (mb_FilledEmployment) Then
            dtpEmployHired.CustomFormat = go_Company.DateFormat
            dtpEmployRehired.CustomFormat = go_Company.DateFormat
            dtpEmployRaise.CustomFormat = go_Company.DateFormat
            dtpEmployEval.CustomFormat = go_Company.DateFormat

            dtpEmployTerminated.CustomFormat = go_Company.DateFormat

            txtEmployJobTitle.Text = mo_Em.JobTitle
            txtEmployBadge.Text = mo_Em.Badge
            dtpEmployHired.Value = mo_Em.DateHired
            dtpEmployRehired.Value = mo_Em.DateRehired
            dtpEmployRaise.Value = mo_Em.DateRaise
            dtpEmployEval.Value = mo_Em.DateEval
            chkEmployStatutory.Checked = cGen.BitCheck(mo_Em.Switches, 4)
            chkEmployOfficer.Checked = cGen.BitCheck(mo_Em.Switches, 3)
            chkEmployFamily.Checked = cGen.BitCheck(mo_Em.Switches, 5)
            chkEmploySeasonal.Checked = cGen.BitCheck(mo_Em.Switches, 6)
            chkEmployTerminated.Checked = mo_Em.IsTerminated
            dtpEmployTerminated.Value = mo_Em.DateTerminated
            txtEmployTerminationReason.Text = mo_Em.TerminationReason

            ' Bit 0 of MonthlyEmployment decides whether monthly employment is shown as
            ' "Automatic" or "Manual".
            If cGen.BitCheck(mo_Em.MonthlyEmployment, 0) Then
                lblEmployMonthly.Text = "Automatic"
            Else
                lblEmployMonthly.Text = "Manual"
            End If
            mb_EmploymentIsActive = True

            lblEmployJobTitle.Enabled = mb_CanModify
            txtEmployJobTitle.Enabled = mb_CanModify
            lblEmployBadge.Enabled = mb_CanModify
            txtEmployBadge.Enabled = mb_CanModify
            chkEmployStatutory.Enabled = mb_CanModify
            chkEmployOfficer.Enabled = mb_CanModify
            chkEmployFamily.Enabled = mb_CanModify
            chkEmploySeasonal.Enabled = mb_CanModify
            lblEmployHired.Enabled = mb_CanModify
            dtpEmployHired.Enabled = mb_CanModify
            lblEmployRehired.Enabled = mb_CanModify
            dtpEmployRehired.Enabled = mb_CanModify
            lblEmployRaise.Enabled = mb_CanModify
            dtpEmployRaise.Enabled = mb_CanModify
            lblEmployEval.Enabled = mb_CanModify
            dtpEmployEval.Enabled = mb_CanModify
            grpEmploy.Enabled = mb_CanModify
            lnkEmployMonthly.Enabled = mb_CanModify
            lblEmployMonthly.Enabled = mb_CanModify

            ' As in the other Fill routines, the section starts clean, and the filled flag
            ' prevents reloading when the tab is selected again.
            mb_DirtyEmployment = False
            mb_FilledEmployment = True
        End If

    End Sub

#End Region

#End Region

End Class
