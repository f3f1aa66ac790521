' Wires the deduction and other-report buttons to a shared report controller, manages saved report
' stacks read from the aRpStack table, and adjusts the tabs to match program features and user
' permissions. Each report handler replaces the global go_RpController with a new clsRpController
' and then calls RpRun or RpLayout, which push this form onto go_FormStack before processing or
' showing the layout dialog. FillStackCombo repopulates the stack combo under the mb_SuppressFill
' flag, so cboStack_SelectedIndexChanged rebuilds lstStack only once a selection is finally set.
' Load removes unlicensed tabs and disables links that need a permission. tbs_Click applies
' tab-specific captions and permission gating each time a tab header is clicked.
Option Strict On
Option Explicit On
Imports System.Data.OleDb
Imports RenbeTix.Framework
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Partial Public Class frmRpSel : Inherits System.Windows.Forms.Form


	''' <summary>
	''' Each Run handler builds a fresh controller for its report with the same "**", 0 and Nothing
	''' arguments used throughout this form, and stores it in go_RpController. It must do this
	''' before RpRun, because RpRun processes whatever controller is current.
	''' </summary>
	Private Sub rpbDN_Status_ClickRun() Handles rpbDN_Status.ClickRun
		go_RpController = New clsRpController(RpIdentifier.DN_Status, "**", 0, Nothing)
		RpRun()
	End Sub

	''' <summary>
	''' Layout handlers follow the same pattern but call RpLayout, which passes the controller just
	''' assigned to the layout dialog.
	''' </summary>
	Private Sub rpbDN_LiabilityByDeposit_ClickLayout() Handles rpbDN_LiabilityByDeposit.ClickLayout
		go_RpController = New clsRpController(RpIdentifier.DN_LiabilityByDeposit, "**", 0, Nothing)
		RpLayout()
	End Sub

	Private Sub rpbDN_LiabilityByDeposit_ClickRun() Handles rpbDN_LiabilityByDeposit.ClickRun
		go_RpController = New clsRpController(RpIdentifier.DN_LiabilityByDeposit, "**", 0, Nothing)
		RpRun()
	End Sub

	Private Sub rpbDN_LiabilityByDed_ClickLayout() Handles rpbDN_LiabilityByDed.ClickLayout
		go_RpController = New clsRpController(RpIdentifier.DN_LiabilityByDed, "**", 0, Nothing)
		RpLayout()
	End Sub

	Private Sub rpbDN_LiabilityByDed_ClickRun() Handles rpbDN_LiabilityByDed.ClickRun
		go_RpController = New clsRpController(RpIdentifier.DN_LiabilityByDed, "**", 0, Nothing)
		RpRun()
	End Sub

	Private Sub rpbDN_Retirement_ClickLayout() Handles rpbDN_Retirement.ClickLayout

		go_RpController = New clsRpController(RpIdentifier.DN_Retirement, "**", 0, Nothing)
		RpLayout()

	End Sub

	''' <summary>
	''' The controller for this report is made current before the setup dialog opens. On OK, the
	''' main menu entry's text is rebuilt from the report's title with "..." appended, so the menu
	''' shows the title as it stands after setup.
	''' </summary>
	Private Sub rpbDN_Retirement_ClickSetup() Handles rpbDN_Retirement.ClickSetup
		go_FormStack.Push(Me)
		go_RpController = New clsRpController(RpIdentifier.DN_Retirement, "**", 0, Nothing)
		Dim lfrm As New frmRpDN_Retirement_Setup
		Dim ldr_Result As DialogResult = lfrm.ShowDialog
		If ldr_Result = Windows.Forms.DialogResult.OK Then
			fMain.mnuRpDN_Retirement.Text = clsRpSupport.GetTitleText(RpIdentifier.DN_Retirement) & "..."
		End If
	End Sub

	Private Sub rpbDN_Retirement_ClickRun() Handles rpbDN_Retirement.ClickRun
		go_RpController = New clsRpController(RpIdentifier.DN_Retirement, "**", 0, Nothing)
		RpRun()
	End Sub

	Private Sub rpbCoList_ClickLayout() Handles rpbCoList.ClickLayout
		go_RpController = New clsRpController(RpIdentifier.OT_CoList, "**", 0, Nothing)
		RpLayout()
	End Sub

	Private Sub rpbCoList_ClickRun() Handles rpbCoList.ClickRun
		go_RpController = New clsRpController(RpIdentifier.OT_CoList, "**", 0, Nothing)
		RpRun()
	End Sub

	''' <summary>
	''' The CoList and CoAddress setup handlers only show their dialog. They neither assign
	''' go_RpController nor push onto go_FormStack, so the last controller set stays current.
	''' </summary>
	Private Sub rpbCoList_ClickSetup() Handles rpbCoList.ClickSetup
		Dim lfrm As New frmRpOT_CoList_Setup
		lfrm.ShowDialog()
	End Sub

	Private Sub rpbCoNotes_ClickLayout() Handles rpbCoNotes.ClickLayout
		go_RpController = New clsRpController(RpIdentifier.OT_CoNotes, "**", 0, Nothing)
		RpLayout()
	End Sub

	Private Sub rpbCoNotes_ClickRun() Handles rpbCoNotes.ClickRun
		go_RpController = New clsRpController(RpIdentifier.OT_CoNotes, "**", 0, Nothing)
		RpRun()
	End Sub

	Private Sub rpbCoAddress_ClickLayout() Handles rpbCoAddress.ClickLayout
		go_RpController = New clsRpController(RpIdentifier.OT_CoAddress, "**", 0, Nothing)
		RpLayout()
	End Sub

	Private Sub rpbCoAddress_ClickRun() Handles rpbCoAddress.ClickRun
		go_RpController = New clsRpController(RpIdentifier.OT_CoAddress, "**", 0, Nothing)
		RpRun()
	End Sub

	Private Sub rpbCoAddress_ClickSetup() Handles rpbCoAddress.ClickSetup
		Dim lfrm As New frmRpOT_CoAddress_Setup
		lfrm.ShowDialog()
	End Sub

	Private Sub rpbEmSetup_ClickLayout() Handles rpbEmSetup.ClickLayout
		go_RpController = New clsRpController(RpIdentifier.OT_EmSetup, "**", 0, Nothing)
		RpLayout()
	End Sub

	Private Sub rpbEmSetup_ClickRun() Handles rpbEmSetup.ClickRun
		go_RpController = New clsRpController(RpIdentifier.OT_EmSetup, "**", 0, Nothing)
		RpRun()
	End Sub

	Private Sub rpbEmNotes_ClickLayout() Handles rpbEmNotes.ClickLayout
		go_RpController = New clsRpController(RpIdentifier.OT_EmNotes, "**", 0, Nothing)
		RpLayout()
	End Sub

	Private Sub rpbEmNotes_ClickRun() Handles rpbEmNotes.ClickRun
		go_RpController = New clsRpController(RpIdentifier.OT_EmNotes, "**", 0, Nothing)
		RpRun()
	End Sub

	Private Sub rpbAbbreviations_ClickLayout() Handles rpbAbbreviations.ClickLayout
		go_RpController = New clsRpController(RpIdentifier.OT_Abbreviations, "**", 0, Nothing)
		RpLayout()
	End Sub

	''' <summary>
	''' The lower-case name differs only in casing, which VB ignores; the Handles clause is what
	''' binds it to rpbAbbreviations.
	''' </summary>
	Private Sub rpbabbreviations_ClickRun() Handles rpbAbbreviations.ClickRun
		go_RpController = New clsRpController(RpIdentifier.OT_Abbreviations, "**", 0, Nothing)
		RpRun()
	End Sub

	''' <summary>
	''' Loads the selected stack by the Id of its cListItem and passes it to clsRpSupport.StackRun.
	''' This form is pushed before the run and popped after it. A selected item is required, and
	''' FillStackCombo disables this button whenever the combo is empty.
	''' </summary>
	Private Sub btnStackRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnStackRun.Click

		go_FormStack.Push(Me)
		Dim lo_RpStack As New clsRpStack(CType(cboStack.SelectedItem, cListItem).Id)
		clsRpSupport.StackRun(lo_RpStack)
		go_FormStack.Pop()

	End Sub

	''' <summary>
	''' Creating a stack opens the modify dialog on a new, empty clsRpStack. On OK, the combo is
	''' reloaded and clsPMain.StackMenuBuilder is called, the same follow-up used after modify and
	''' delete.
	''' </summary>
	Private Sub btnStackAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnStackAdd.Click

		Dim lo_RpStack As New clsRpStack
		Dim lfrm As New frmRpStackMod(lo_RpStack)
		go_FormStack.Push(Me)
		If lfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
			FillStackCombo()
			clsPMain.StackMenuBuilder()
		End If

	End Sub

	''' <summary>
	''' Rebuilds cboStack from every row of aRpStack as cListItem entries shown through their
	''' Display member. It then restores the selection to clsPMain.IdSelected when that Id is still
	''' present.
	''' </summary>
	Private Sub FillStackCombo()

		' While the flag is set, SelectedIndexChanged ignores the clearing and adding below;
		' otherwise it would build a clsRpStack from a selection that may be empty. The flag is
		' cleared before the selection is set further down, so that setting SelectedIndex does
		' fill lstStack.
		mb_SuppressFill = True
		Dim lt_Command As New OleDbCommand
		lt_Command.Connection = go_Company.Connection
		lt_Command.CommandText = "SELECT Id, Name FROM aRpStack"
		Dim lt_DataReader As OleDbDataReader = lt_Command.ExecuteReader()
		cboStack.Items.Clear()
		' lstStack is emptied as well, so stale items from a previous stack never stay visible
		' after the reload.
		lstStack.Items.Clear()
		cboStack.DisplayMember = "Display"

		Do While lt_DataReader.Read()
			cboStack.Items.Add(New cListItem(CStr(lt_DataReader("Name")), CInt(lt_DataReader("Id"))))
		Loop
		lt_DataReader.Close()

		mb_SuppressFill = False

		' After Clear the combo's index is -1, so setting any index raises SelectedIndexChanged.
		' Example: stacks with Ids 3, 7 and 9 and IdSelected = 7 select index 1. If IdSelected
		' matches none of them, index 0 is used.
		If cboStack.Items.Count > 0 Then
			For I As Integer = 0 To cboStack.Items.Count - 1
				If DirectCast(cboStack.Items.Item(I), cListItem).Id = clsPMain.IdSelected Then
					cboStack.SelectedIndex = I
					Exit For
				End If
			Next

			If cboStack.SelectedIndex = -1 Then cboStack.SelectedIndex = 0
			btnStackRun.Enabled = True
			btnStackModify.Enabled = True
			btnStackDelete.Enabled = True
		Else
			btnStackRun.Enabled = False
			btnStackModify.Enabled = False
			btnStackDelete.Enabled = False
		End If

	End Sub

	''' <summary>
	''' The stack is reloaded by Id rather than reusing the combo item, so the dialog edits current
	''' data. On OK, the same combo and menu refresh as in add follows.
	''' </summary>
	Private Sub btnStackModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnStackModify.Click
		go_FormStack.Push(Me)
		Dim ll_Id As Integer = CType(cboStack.SelectedItem, cListItem).Id
		Dim lo_RpStack As New clsRpStack(ll_Id)
		Dim lfrm As New frmRpStackMod(lo_RpStack)
		If lfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
			FillStackCombo()
			clsPMain.StackMenuBuilder()
		End If
	End Sub

	''' <summary>
	''' Lists only the items of the selected stack whose Status is Active, shown through their Title
	''' member; items with any other status are left out. Nothing happens while FillStackCombo has
	''' mb_SuppressFill set.
	''' </summary>
	Private Sub cboStack_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboStack.SelectedIndexChanged
		If Not mb_SuppressFill Then
			Dim lo_RpStack As New clsRpStack(CType(cboStack.SelectedItem, cListItem).Id)
			lstStack.DisplayMember = "Title"
			lstStack.Items.Clear()
			For Each lo_RpStackItem As clsRpStackItem In lo_RpStack.ItemAL
				If lo_RpStackItem.Status = Status.Active Then
					lstStack.Items.Add(lo_RpStackItem)
				End If
			Next
		End If

	End Sub

	''' <summary>
	''' The confirmation names the stack as loaded from its Id. After deletion, FillStackCombo
	''' selects IdSelected if it still exists, otherwise the first remaining stack, or disables the
	''' buttons when none remain.
	''' </summary>
	Private Sub btnStackDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnStackDelete.Click
		Dim lo_RpStack As clsRpStack = New clsRpStack(CType(cboStack.SelectedItem, cListItem).Id)
		If MessageBox.Show("Are you sure you want to delete the stack named '" & lo_RpStack.Name & "'?", "Delete Stack", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
			lo_RpStack.Delete()
			FillStackCombo()
			clsPMain.StackMenuBuilder()
		End If
	End Sub

	''' <summary>
	''' The dialog is constructed with the current go_RpController, so a Layout handler must assign
	''' the controller before calling here. This form is then pushed and the dialog is shown
	''' modally.
	''' </summary>
	Private Sub RpLayout()
		Dim lfrm_Layout As New frmRpLayout(go_RpController, True)
		go_FormStack.Push(Me)
		lfrm_Layout.ShowDialog()
	End Sub

	''' <summary>
	''' Relies on the caller having just assigned go_RpController; this form is pushed before
	''' Process runs.
	''' </summary>
	Private Sub RpRun()
		go_FormStack.Push(Me)
		go_RpController.Process()
	End Sub

	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Load applies feature and permission settings that do not depend on the selected tab.
	''' Tab-specific captions and gating come only from tbs_Click.
	''' </summary>
	Private Sub frmRpSel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' The tab control stays hidden while pages are removed and buttons changed, and is shown
		' again once the first remaining tab is selected.
		tbs.Visible = False

		' Setup links on these summary, combined, management and department buttons are available
		' only when go_Program.TechSupport is true.
		rpbSM_Overview.CanSetup = go_Program.TechSupport
		rpbSM_Income.CanSetup = go_Program.TechSupport
		rpbSM_TaxDed.CanSetup = go_Program.TechSupport

		rpbCM_Overview.CanSetup = go_Program.TechSupport
		rpbCM_Income.CanSetup = go_Program.TechSupport
		rpbCM_TaxDed.CanSetup = go_Program.TechSupport

		rpbMN_AddressList.CanSetup = go_Program.TechSupport
		rpbMN_BirthdayList.CanSetup = go_Program.TechSupport
		rpbMN_LastRaise.CanSetup = go_Program.TechSupport

		rpbDP_DepartmentOverview.CanSetup = go_Program.TechSupport
		rpbDP_JobCodeOverview.CanSetup = go_Program.TechSupport


		' This caption comes from aRpController without the "..." suffix that the tab buttons in
		' tbs_Click receive.
		rpbPD_Summary.ButtonText = GetButtonText(RpIdentifier.PD_Summary)
		rpbPD_GeneralLedger_Dept.Visible = go_Program.Feature(ProgramFeature.Department)

		' A removed tab page leaves tbs entirely, so its Case in tbs_Click can no longer be
		' reached. For tabStack, this means FillStackCombo is never called.
		If Not (go_Program.Feature(ProgramFeature.TimeAndAttendance)) Then
			tbs.Controls.Remove(tabTime)
		End If

		If Not (go_Program.Feature(ProgramFeature.CrossReferenceDownloading)) Then
			tbs.Controls.Remove(tabCombined)
		End If

		If Not (go_Program.Feature(ProgramFeature.Department)) Then
			tbs.Controls.Remove(tabDepartment)
		End If

		If Not (go_Program.Feature(ProgramFeature.AllowStacks)) Then
			tbs.Controls.Remove(tabStack)
		End If

		' These checks only ever disable links. Nothing in this form sets LinksEnabled back to
		' True.
		If Not (go_Permissions.Checked(UserPermission.PayrollEditPayroll)) Then
			rpbPD_PayDates.LinksEnabled = False
			rpbPD_Totals.LinksEnabled = False
			rpbPD_Deposit.LinksEnabled = False
			rpbPD_GeneralLedger.LinksEnabled = False
			rpbPD_GeneralLedger_Dept.LinksEnabled = False
		End If

		If Not (go_Permissions.Checked(UserPermission.PayrollViewReports)) Then
			rpbPD_Summary.LinksEnabled = False
			rpbPD_Records.LinksEnabled = False
			rpbPD_CheckRegister.LinksEnabled = False
		End If

		If Not (go_Permissions.Checked(UserPermission.ManagementEditEmployees)) Then
			rpbPD_Details.LinksEnabled = False
		End If

		tbs.SelectedIndex = 0
		tbs.Visible = True
	End Sub

    ''' <summary>
    ''' Runs on every click of a tab header and branches on the name of the selected page. Captions
    ''' are re-read from aRpController on each click, so changed ButtonText rows appear the next
    ''' time the tab is clicked.
    ''' </summary>
    Private Sub tbs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbs.Click
        Select Case CType(eventSender, TabControl).SelectedTab.Name
            Case "tabTax"
                ' The company type is stored as a string setting and defaults to Regular, which
                ' falls to Case Else. Example: AgencyFarm keeps FUTA visible and relabels the 941
                ' button "Form 943".
                Select Case _
                  CInt(go_Company.GetSetting("Federal", "Company Type", CStr(CompanyDefType.Regular)))
                    Case CompanyDefType.AgencyFarm
                        rpbTX_FUTA.Visible = True
                        rpbTX_Form941.CaptionText = "Employer's Annual Tax Return for Agricultural Employers."
                        rpbTX_Form941.ButtonText = "Form 943"

                    ' For household crews, FUTA is hidden and the 941 button takes FUTA's
                    ' position. No other branch sets Location, so the button keeps this position
                    ' while the form stays open.
                    Case CompanyDefType.AgencyHouseholdCrew
                        rpbTX_FUTA.Visible = False
                        rpbTX_Form941.Location = rpbTX_FUTA.Location
                        rpbTX_Form941.CaptionText = "Household Employment Taxes"
                        rpbTX_Form941.ButtonText = "Schedule H"

                    Case CompanyDefType.Annual
                        rpbTX_FUTA.Visible = True
                        rpbTX_Form941.CaptionText = "Employer's Quarterly Tax Return."
                        rpbTX_Form941.ButtonText = "Form 944"

                    Case Else
                        rpbTX_FUTA.Visible = True
                        rpbTX_Form941.CaptionText = "Employer's Quarterly Tax Return."
                        rpbTX_Form941.ButtonText = "Form 941..."
                End Select

                ' Gating runs after the captions are set, so disabled buttons still show their
                ' current text.
                If Not (go_Permissions.Checked(UserPermission.PayrollEditPayroll)) Then
                    rpbTX_Status.LinksEnabled = False
                    rpbTX_LiabilityByDeposit.LinksEnabled = False
                    rpbTX_LiabilityByTax.LinksEnabled = False
                    rpbTX_Form941.LinksEnabled = False
                    rpbTX_FormW3.LinksEnabled = False

                End If
                If Not (go_Permissions.Checked(UserPermission.ManagementEditEmployees)) Then
                    rpbTX_FormW2.LinksEnabled = False
                End If

            Case "tabDeduction"
                If Not (go_Permissions.Checked(UserPermission.PayrollEditPayroll)) Then
                    rpbDN_Status.LinksEnabled = False
                    rpbDN_LiabilityByDeposit.LinksEnabled = False
                    rpbDN_LiabilityByDed.LinksEnabled = False
                End If
                If Not (go_Permissions.Checked(UserPermission.PayrollViewReports)) Then
                    rpbDN_Retirement.LinksEnabled = False
                End If

            ' Summary captions get "..." appended. When GetButtonText finds no row or a null
            ' value, it returns Nothing and the caption becomes just "...".
            Case "tabSummary"
                rpbSM_Overview.ButtonText = GetButtonText(RpIdentifier.SM_Overview) & "..."
                rpbSM_Income.ButtonText = GetButtonText(RpIdentifier.SM_Income) & "..."
                rpbSM_TaxDed.ButtonText = GetButtonText(RpIdentifier.SM_TaxDed) & "..."

                rpbSM_User0.ButtonText = GetButtonText(RpIdentifier.SM_User0) & "..."
                rpbSM_User1.ButtonText = GetButtonText(RpIdentifier.SM_User1) & "..."
                rpbSM_User2.ButtonText = GetButtonText(RpIdentifier.SM_User2) & "..."
                rpbSM_User3.ButtonText = GetButtonText(RpIdentifier.SM_User3) & "..."
                rpbSM_User4.ButtonText = GetButtonText(RpIdentifier.SM_User4) & "..."
                rpbSM_User5.ButtonText = GetButtonText(RpIdentifier.SM_User5) & "..."

                rpbSM_ByEmployee0.ButtonText = GetButtonText(RpIdentifier.SM_DetailsByEmployee0) & "..."
                rpbSM_ByEmployee1.ButtonText = GetButtonText(RpIdentifier.SM_DetailsByEmployee1) & "..."

                ' The by-employee buttons are gated by the employee-edit permission instead,
                ' below.
                If Not (go_Permissions.Checked(UserPermission.PayrollViewReports)) Then
                    rpbSM_Overview.LinksEnabled = False
                    rpbSM_Income.LinksEnabled = False
                    rpbSM_TaxDed.LinksEnabled = False
                    rpbSM_User0.LinksEnabled = False
                    rpbSM_User1.LinksEnabled = False
                    rpbSM_User2.LinksEnabled = False
                    rpbSM_User3.LinksEnabled = False
                    rpbSM_User4.LinksEnabled = False
                    rpbSM_User5.LinksEnabled = False
                End If

                If Not (go_Permissions.Checked(UserPermission.ManagementEditEmployees)) Then
                    rpbSM_ByEmployee0.LinksEnabled = False
                    rpbSM_ByEmployee1.LinksEnabled = False
                End If

            Case "tabCombined"
                rpbCM_Overview.ButtonText = GetButtonText(RpIdentifier.CM_Overview) & "..."
                rpbCM_Income.ButtonText = GetButtonText(RpIdentifier.CM_Income) & "..."
                rpbCM_TaxDed.ButtonText = GetButtonText(RpIdentifier.CM_TaxDed) & "..."

                rpbCM_User0.ButtonText = GetButtonText(RpIdentifier.CM_User0) & "..."
                rpbCM_User1.ButtonText = GetButtonText(RpIdentifier.CM_User1) & "..."
                rpbCM_User2.ButtonText = GetButtonText(RpIdentifier.CM_User2) & "..."
                rpbCM_User3.ButtonText = GetButtonText(RpIdentifier.CM_User3) & "..."
                rpbCM_User4.ButtonText = GetButtonText(RpIdentifier.CM_User4) & "..."
                rpbCM_User5.ButtonText = GetButtonText(RpIdentifier.CM_User5) & "..."

                If Not (go_Permissions.Checked(UserPermission.PayrollViewReports)) Then
                    rpbCM_Overview.LinksEnabled = False
                    rpbCM_Income.LinksEnabled = False
                    rpbCM_TaxDed.LinksEnabled = False
                    rpbCM_User0.LinksEnabled = False
                    rpbCM_User1.LinksEnabled = False
                    rpbCM_User2.LinksEnabled = False
                    rpbCM_User3.LinksEnabled = False
                    rpbCM_User4.LinksEnabled = False
                    rpbCM_User5.LinksEnabled = False
                End If

            ' Management captions mostly take no "..." suffix; NewHire is the one that does.
            Case "tabManagement"
                rpbMN_AddressList.ButtonText = GetButtonText(RpIdentifier.MN_AddressList)
                rpbMN_BirthdayList.ButtonText = GetButtonText(RpIdentifier.MN_BirthdayList)
                rpbMN_LastRaise.ButtonText = GetButtonText(RpIdentifier.MN_LastRaise)

                ' The Education button follows the Education feature, and its links are still
                ' disabled below when the view-reports permission is missing.
                rpbMN_Education.Visible = go_Program.Feature(ProgramFeature.Education)
                rpbMN_NewHire.ButtonText = GetButtonText(RpIdentifier.MN_NewHire) & "..."
                rpbMN_Terminated.ButtonText = GetButtonText(RpIdentifier.MN_Terminated)

                rpbMN_User0.ButtonText = GetButtonText(RpIdentifier.MN_User0)
                rpbMN_User1.ButtonText = GetButtonText(RpIdentifier.MN_User1)
                rpbMN_User2.ButtonText = GetButtonText(RpIdentifier.MN_User2)
                rpbMN_User3.ButtonText = GetButtonText(RpIdentifier.MN_User3)
                rpbMN_User4.ButtonText = GetButtonText(RpIdentifier.MN_User4)
                rpbMN_User5.ButtonText = GetButtonText(RpIdentifier.MN_User5)

                If Not (go_Permissions.Checked(UserPermission.PayrollViewReports)) Then
                    rpbMN_AddressList.LinksEnabled = False
                    rpbMN_BirthdayList.LinksEnabled = False
                    rpbMN_LastRaise.LinksEnabled = False
                    rpbMN_Education.LinksEnabled = False
                    rpbMN_NewHire.LinksEnabled = False
                    rpbMN_Terminated.LinksEnabled = False
                    rpbMN_User0.LinksEnabled = False
                    rpbMN_User1.LinksEnabled = False
                    rpbMN_User2.LinksEnabled = False
                    rpbMN_User3.LinksEnabled = False
                    rpbMN_User4.LinksEnabled = False
                    rpbMN_User5.LinksEnabled = False
                End If

            Case "tabLeave"
                If Not (go_Permissions.Checked(UserPermission.PayrollEditPayroll)) Then
                    rpbLV_Summaries.LinksEnabled = False
                End If

                If Not (go_Permissions.Checked(UserPermission.PayrollViewReports)) Then
                    rpbLV_Balances.LinksEnabled = False
                End If

                If Not (go_Permissions.Checked(UserPermission.ManagementEditEmployees)) Then
                    rpbLV_Details.LinksEnabled = False
                End If

            Case "tabTime"
                ' Certified payroll is shown only with the prevailing-wage feature.
                rpbTM_CertifiedPayroll.Visible = go_Program.Feature(ProgramFeature.PrevailingWage)
                If Not (go_Permissions.Checked(UserPermission.PayrollEditPayroll)) Then
                    rpbTM_Dates.LinksEnabled = False
                End If

                If Not (go_Permissions.Checked(UserPermission.PayrollViewReports)) Then
                    rpbTM_DailyDetail.LinksEnabled = False
                    rpbTM_Summary.LinksEnabled = False
                    rpbTM_CertifiedPayroll.LinksEnabled = False
                End If

                If Not (go_Permissions.Checked(UserPermission.ManagementEditEmployees)) Then
                    rpbTM_EmployeeDetail.LinksEnabled = False
                End If

            Case "tabDepartment"
                rpbDP_DepartmentOverview.ButtonText = GetButtonText(RpIdentifier.DP_DepartmentOverview) & "..."
                rpbDP_JobCodeOverview.ButtonText = GetButtonText(RpIdentifier.DP_JobCodeOverview) & "..."
                rpbDP_User0.ButtonText = GetButtonText(RpIdentifier.DP_User0) & "..."
                rpbDP_User1.ButtonText = GetButtonText(RpIdentifier.DP_User1) & "..."
                rpbDP_User2.ButtonText = GetButtonText(RpIdentifier.DP_User2) & "..."
                rpbDP_User3.ButtonText = GetButtonText(RpIdentifier.DP_User3) & "..."
                rpbDP_User4.ButtonText = GetButtonText(RpIdentifier.DP_User4) & "..."
                rpbDP_User5.ButtonText = GetButtonText(RpIdentifier.DP_User5) & "..."

                If Not (go_Permissions.Checked(UserPermission.PayrollViewReports)) Then
                    rpbDP_DepartmentOverview.LinksEnabled = False
                    rpbDP_JobCodeOverview.LinksEnabled = False
                    rpbDP_User0.LinksEnabled = False
                    rpbDP_User1.LinksEnabled = False
                    rpbDP_User2.LinksEnabled = False
                    rpbDP_User3.LinksEnabled = False
                    rpbDP_User4.LinksEnabled = False
                    rpbDP_User5.LinksEnabled = False
                End If
            Case "tabOther"
                If Not (go_Permissions.Checked(UserPermission.PayrollEditPayroll)) Then
                    rpbCoNotes.LinksEnabled = False
                    rpbCoAddress.LinksEnabled = False
                    rpbAbbreviations.LinksEnabled = False
                End If
                If Not (go_Permissions.Checked(UserPermission.ManagementEditEmployees)) Then
                    rpbEmSetup.LinksEnabled = False
                    rpbEmNotes.LinksEnabled = False
                End If

            ' The stack combo is refreshed on every click of this tab, reselecting
            ' clsPMain.IdSelected when present.
            Case "tabStack"
                FillStackCombo()
        End Select
    End Sub

	''' <summary>
	''' The query is built by concatenating the enum's numeric value, for example "... WHERE
	''' Identifier = 12". ExecuteScalar returns the first column of the first row, or Nothing when
	''' no row matches. A DBNull value also yields Nothing, so callers must allow for a Nothing
	''' caption.
	''' </summary>
	Private Function GetButtonText(ByVal ae_RpIdentifier As RpIdentifier) As String
		Dim lstr_Command As String = _
		  "SELECT ButtonText FROM aRpController " & _
		  "WHERE Identifier = " & CStr(ae_RpIdentifier)

		Dim lodc As New OleDbCommand(lstr_Command, go_Company.Connection)
		Dim ls_ButtonText As String = Nothing
		Dim lo_Value As Object = lodc.ExecuteScalar
		If Not Convert.IsDBNull(lo_Value) Then ls_ButtonText = CType(lo_Value, String)
		Return ls_ButtonText
	End Function

	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	''' <summary>
	''' Setting Handled stops the default help handling, so F1 shows the same topic as the Help
	''' button.
	''' </summary>
	Private Sub FormHelpRequested(ByVal eventSender As Object, ByVal Hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		Hlpevent.Handled = True
		ShowHelp()
	End Sub

	''' <summary>
	''' The stack tab has its own topic; every other tab shares "RpReports".
	''' </summary>
	Private Sub ShowHelp()
		Select Case tbs.SelectedTab.Name
			Case "tabStack"
				Support.cGenB.ShowHelpTopic(fMain, "RpStack")
			Case Else
				Support.cGenB.ShowHelpTopic(fMain, "RpReports")
		End Select
	End Sub

End Class
