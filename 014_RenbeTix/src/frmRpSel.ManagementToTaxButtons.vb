' Routes clicks on this form's report buttons to report actions, with one handler per button
' event, grouped by report area. Each Run and Layout handler first replaces the shared
' go_RpController with a new clsRpController for its report identifier. It then calls RpRun or
' RpLayout, which take no arguments, so the assignment must come first or the call would see
' whichever controller was set last. Most Setup handlers push this form onto go_FormStack, set the
' controller and open a setup dialog modally, and after an OK result some rebuild the button text
' and the matching fMain menu caption. The federal form button reads a company setting on every
' click to decide which report it stands for.
Imports System.Windows.Forms
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGen

Partial Public Class frmRpSel
	Inherits System.Windows.Forms.Form

#Region " Management "
    ''' <summary>
    ''' Management setup sequence: push this form, point go_RpController at the report, then open
    ''' the shared management setup dialog with this form as owner. The dialog's constructor takes
    ''' no report argument, so the controller assigned just before it opens is the only
    ''' report-specific state this handler provides.
    ''' </summary>
    Private Sub rpbSM_LastRaise_ClickSetup() Handles rpbMN_LastRaise.ClickSetup
        ' Pushed before the dialog opens, so the stack already holds this form while the dialog
        ' runs; no handler in this file pops it.
        go_FormStack.Push(Me)
        ' Every handler in this file passes the same trailing arguments "**", 0 and Nothing, so
        ' the RpIdentifier is the only part of the controller that varies from button to button.
        go_RpController = New clsRpController(RpIdentifier.LastRaise, "**", 0, Nothing)
        Dim frm As New frmRpMN_Management_Setup
        ' Captions are rebuilt only on an OK result; Cancel or closing the dialog leaves both the
        ' button and the menu text as they were.
        If frm.ShowDialog(Me) = DialogResult.OK Then
            ' The same report feeds two helpers: GetButtonText for the button and
            ' clsRpSupport.GetTitleText for the fMain menu item, both computed from the identifier
            ' rather than read from the dialog. For LastRaise neither caption gets a trailing
            ' "...", unlike NewHire's menu and the department reports.
            rpbMN_LastRaise.ButtonText = GetButtonText(RpIdentifier.LastRaise)
            fMain.mnuRpMN_LastRaise.Text = clsRpSupport.GetTitleText(RpIdentifier.LastRaise)
        End If
    End Sub
    ''' <summary>
    ''' Run handlers build a fresh controller on every click instead of reusing the one Setup or
    ''' Layout assigned, so a run starts from a new controller even if Setup for this report has
    ''' just set one.
    ''' </summary>
    Private Sub rpbMN_LastRaise_ClickRun() Handles rpbMN_LastRaise.ClickRun
        go_RpController = New clsRpController(RpIdentifier.LastRaise, "**", 0, Nothing)
        RpRun()
    End Sub

    ''' <summary>
    ''' Education's Layout and Run each build their own controller, because its Setup handler
    ''' assigns none.
    ''' </summary>
    Private Sub rpbMN_Education_ClickLayout() Handles rpbMN_Education.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.Education, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' Unlike the other management setups, this one neither pushes go_FormStack nor assigns
    ''' go_RpController, and it opens its own dialog type without an owner form. After the dialog
    ''' closes, no caption is refreshed, whatever the result.
    ''' </summary>
    Private Sub rpbSM_Education_ClickSetup() Handles rpbMN_Education.ClickSetup
        Dim frm As New frmRpMN_Education_Setup
        frm.ShowDialog()
    End Sub
    Private Sub rpbMN_Education_ClickRun() Handles rpbMN_Education.ClickRun
        go_RpController = New clsRpController(RpIdentifier.Education, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_NewHire_ClickLayout() Handles rpbMN_NewHire.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.NewHire, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' Same sequence and same shared dialog type as the LastRaise setup; only the identifier and
    ''' the target button and menu item change.
    ''' </summary>
    Private Sub rpbSM_NewHire_ClickSetup() Handles rpbMN_NewHire.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.NewHire, "**", 0, Nothing)
        Dim frm As New frmRpMN_Management_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_NewHire.ButtonText = GetButtonText(RpIdentifier.NewHire)
            ' Here only the menu caption gets a trailing "...", while the button text does not;
            ' for example, if GetTitleText returned "New Hires", the menu would read "New
            ' Hires..." and the button would carry no ellipsis.
            fMain.mnuRpMN_NewHire.Text = clsRpSupport.GetTitleText(RpIdentifier.NewHire) & "..."
        End If
    End Sub
    Private Sub rpbMN_NewHire_ClickRun() Handles rpbMN_NewHire.ClickRun
        go_RpController = New clsRpController(RpIdentifier.NewHire, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_Terminated_ClickLayout() Handles rpbMN_Terminated.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.Terminated, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_Terminated_ClickSetup() Handles rpbMN_Terminated.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.Terminated, "**", 0, Nothing)
        Dim frm As New frmRpMN_Management_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_Terminated.ButtonText = GetButtonText(RpIdentifier.Terminated)
            fMain.mnuRpMN_Terminated.Text = clsRpSupport.GetTitleText(RpIdentifier.Terminated)
        End If
    End Sub
    Private Sub rpbMN_Terminated_ClickRun() Handles rpbMN_Terminated.ClickRun
        go_RpController = New clsRpController(RpIdentifier.Terminated, "**", 0, Nothing)
        RpRun()
    End Sub

    ''' <summary>
    ''' The six management user slots, User0 through User5, each repeat the Layout, Setup and Run
    ''' trio with identifiers MN_User0 to MN_User5 and the matching rpbMN_UserN button and
    ''' fMain.mnuRpMN_UserN menu item. Editing one slot's handlers leaves the others unchanged.
    ''' </summary>
    Private Sub rpbMN_User0_ClickLayout() Handles rpbMN_User0.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.MN_User0, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_User0_ClickSetup() Handles rpbMN_User0.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.MN_User0, "**", 0, Nothing)
        Dim frm As New frmRpMN_Management_Setup
        ' As with LastRaise, the captions change only on OK and carry no trailing "...".
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_User0.ButtonText = GetButtonText(RpIdentifier.MN_User0)
            fMain.mnuRpMN_User0.Text = clsRpSupport.GetTitleText(RpIdentifier.MN_User0)
        End If
    End Sub
    Private Sub rpbMN_User0_ClickRun() Handles rpbMN_User0.ClickRun
        go_RpController = New clsRpController(RpIdentifier.MN_User0, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_User1_ClickLayout() Handles rpbMN_User1.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.MN_User1, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_User1_ClickSetup() Handles rpbMN_User1.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.MN_User1, "**", 0, Nothing)
        Dim frm As New frmRpMN_Management_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_User1.ButtonText = GetButtonText(RpIdentifier.MN_User1)
            fMain.mnuRpMN_User1.Text = clsRpSupport.GetTitleText(RpIdentifier.MN_User1)
        End If
    End Sub
    Private Sub rpbMN_User1_ClickRun() Handles rpbMN_User1.ClickRun
        go_RpController = New clsRpController(RpIdentifier.MN_User1, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_User2_ClickLayout() Handles rpbMN_User2.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.MN_User2, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_User2_ClickSetup() Handles rpbMN_User2.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.MN_User2, "**", 0, Nothing)
        Dim frm As New frmRpMN_Management_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_User2.ButtonText = GetButtonText(RpIdentifier.MN_User2)
            fMain.mnuRpMN_User2.Text = clsRpSupport.GetTitleText(RpIdentifier.MN_User2)
        End If
    End Sub
    Private Sub rpbMN_User2_ClickRun() Handles rpbMN_User2.ClickRun
        go_RpController = New clsRpController(RpIdentifier.MN_User2, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_User3_ClickLayout() Handles rpbMN_User3.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.MN_User3, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_User3_ClickSetup() Handles rpbMN_User3.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.MN_User3, "**", 0, Nothing)
        Dim frm As New frmRpMN_Management_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_User3.ButtonText = GetButtonText(RpIdentifier.MN_User3)
            fMain.mnuRpMN_User3.Text = clsRpSupport.GetTitleText(RpIdentifier.MN_User3)
        End If
    End Sub
    Private Sub rpbMN_User3_ClickRun() Handles rpbMN_User3.ClickRun
        go_RpController = New clsRpController(RpIdentifier.MN_User3, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_User4_ClickLayout() Handles rpbMN_User4.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.MN_User4, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_User4_ClickSetup() Handles rpbMN_User4.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.MN_User4, "**", 0, Nothing)
        Dim frm As New frmRpMN_Management_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_User4.ButtonText = GetButtonText(RpIdentifier.MN_User4)
            fMain.mnuRpMN_User4.Text = clsRpSupport.GetTitleText(RpIdentifier.MN_User4)
        End If
    End Sub
    Private Sub rpbMN_User4_ClickRun() Handles rpbMN_User4.ClickRun
        go_RpController = New clsRpController(RpIdentifier.MN_User4, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_User5_ClickLayout() Handles rpbMN_User5.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.MN_User5, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_User5_ClickSetup() Handles rpbMN_User5.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.MN_User5, "**", 0, Nothing)
        Dim frm As New frmRpMN_Management_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_User5.ButtonText = GetButtonText(RpIdentifier.MN_User5)
            fMain.mnuRpMN_User5.Text = clsRpSupport.GetTitleText(RpIdentifier.MN_User5)
        End If
    End Sub
    Private Sub rpbMN_User5_ClickRun() Handles rpbMN_User5.ClickRun
        go_RpController = New clsRpController(RpIdentifier.MN_User5, "**", 0, Nothing)
        RpRun()
    End Sub
#End Region

#Region " Leave "
    ''' <summary>
    ''' Leave summaries expose only a Run handler in this file; there is no Layout or Setup handler
    ''' for this button.
    ''' </summary>
    Private Sub rpbLV_Summaries_ClickRun() Handles rpbLV_Summaries.ClickRun
        go_RpController = New clsRpController(RpIdentifier.LV_Summaries, "**", 0, Nothing)
        RpRun()
    End Sub
    Private Sub rpbLV_Balances_ClickLayout() Handles rpbLV_Balances.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.LV_Balances, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' This setup pushes this form but, unlike the management setups, assigns no controller before
    ''' the dialog and refreshes nothing after it. When the dialog opens, go_RpController therefore
    ''' still holds whichever report was last selected.
    ''' </summary>
    Private Sub rpbLV_Balances_ClickSetup() Handles rpbLV_Balances.ClickSetup
        go_FormStack.Push(Me)

        Dim frm As New frmRpLV_Balances_Setup
        frm.ShowDialog(Me)
    End Sub
    Private Sub rpbLV_Balances_ClickRun() Handles rpbLV_Balances.ClickRun
        go_RpController = New clsRpController(RpIdentifier.LV_Balances, "**", 0, Nothing)
        RpRun()
    End Sub
    Private Sub rpbLV_Details_ClickLayout() Handles rpbLV_Details.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.LV_Details, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' Same shape as the balances setup, with the details dialog in its place and no controller
    ''' assigned.
    ''' </summary>
    Private Sub rpbLV_Details_ClickSetup() Handles rpbLV_Details.ClickSetup
        go_FormStack.Push(Me)

        Dim frm As New frmRpLV_Details_Setup
        frm.ShowDialog(Me)
    End Sub
    Private Sub rpbLV_Details_ClickRun() Handles rpbLV_Details.ClickRun
        go_RpController = New clsRpController(RpIdentifier.LV_Details, "**", 0, Nothing)
        RpRun()
    End Sub
#End Region

#Region " TM "
    ''' <summary>
    ''' Date reports offer Layout and Run only.
    ''' </summary>
    Private Sub rpbTM_Dates_ClickLayout() Handles rpbTM_Dates.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.TM_Dates, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbTM_Dates_ClickRun() Handles rpbTM_Dates.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_Dates, "**", 0, Nothing)
        RpRun()
    End Sub
    Private Sub rpbTM_DailyDetail_ClickLayout() Handles rpbTM_DailyDetail.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.TM_DailyDetail, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' The detail setup dialog learns which report it serves through its constructor argument, so
    ''' daily and employee detail share one dialog type; go_RpController is not assigned here.
    ''' </summary>
    Private Sub rpbTM_DailyDetail_ClickSetup() Handles rpbTM_DailyDetail.ClickSetup
        go_FormStack.Push(Me)

        Dim frm As New frmRpTM_Detail_Setup(RpIdentifier.TM_DailyDetail)
        frm.ShowDialog(Me)
    End Sub
    Private Sub rpbTM_DailyDetail_ClickRun() Handles rpbTM_DailyDetail.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_DailyDetail, "**", 0, Nothing)
        RpRun()
    End Sub
    Private Sub rpbTM_EmployeeDetail_ClickLayout() Handles rpbTM_EmployeeDetail.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.TM_EmployeeDetail, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' Same dialog type as daily detail, told apart only by the TM_EmployeeDetail argument.
    ''' </summary>
    Private Sub rpbTM_EmployeeDetail_ClickSetup() Handles rpbTM_EmployeeDetail.ClickSetup
        go_FormStack.Push(Me)

        Dim frm As New frmRpTM_Detail_Setup(RpIdentifier.TM_EmployeeDetail)
        frm.ShowDialog(Me)
    End Sub
    Private Sub rpbTM_EmployeeDetail_ClickRun() Handles rpbTM_EmployeeDetail.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_EmployeeDetail, "**", 0, Nothing)
        RpRun()
    End Sub
    ''' <summary>
    ''' This button maps to TM_SummaryHours rather than an identifier spelled like the button, and
    ''' its Layout and Run must keep using that same value.
    ''' </summary>
    Private Sub rpbTM_Summary_ClickLayout() Handles rpbTM_Summary.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.TM_SummaryHours, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbTM_Summary_ClickSetup() Handles rpbTM_Summary.ClickSetup
        go_FormStack.Push(Me)

        Dim frm As New frmRpTM_Summary_Setup
        frm.ShowDialog(Me)
    End Sub
    Private Sub rpbTM_Summary_ClickRun() Handles rpbTM_Summary.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_SummaryHours, "**", 0, Nothing)
        RpRun()
    End Sub
    ''' <summary>
    ''' Layout is not permission-checked; only the Run handler consults go_Permissions.
    ''' </summary>
    Private Sub rpbTM_CertifiedPayroll_ClickLayout() Handles rpbTM_CertifiedPayroll.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.CertifiedPayroll, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbTM_CertifiedPayroll_ClickRun() Handles rpbTM_CertifiedPayroll.ClickRun
        ' The controller is assigned and the report run only when the CertifiedPayroll permission
        ' is checked, and Exit Sub then skips the warning below.
        If go_Permissions.Checked(UserPermission.CertifiedPayroll) Then
            go_RpController = New clsRpController(RpIdentifier.CertifiedPayroll, "**", 0, Nothing)
            RpRun()
            Exit Sub
        End If

        ' Reached only without the permission. In that case go_RpController is left untouched,
        ' still pointing at whatever report was set before this click.
        MessageBox.Show("You do not have permission to view this report", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
#End Region

#Region " Department "
    Private Sub rpbDP_DepartmentOverview_ClickLayout() Handles rpbDP_DepartmentOverview.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.DP_DepartmentOverview, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' Department setups follow the management setup sequence but use frmRpDP_Department_Setup, one
    ''' dialog type for every report in this region. The controller assigned just before ShowDialog
    ''' is the only thing that tells these setups apart.
    ''' </summary>
    Private Sub rpbDP_DepartmentOverview_ClickSetup() Handles rpbDP_DepartmentOverview.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.DP_DepartmentOverview, "**", 0, Nothing)

        Dim frm As New frmRpDP_Department_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            ' In this region both the button text and the menu caption get a trailing "..."; for
            ' example, a title "Departments" becomes "Departments..." in both places.
            rpbDP_DepartmentOverview.ButtonText = GetButtonText(RpIdentifier.DP_DepartmentOverview) & "..."
            fMain.mnuRpDP_Department.Text = clsRpSupport.GetTitleText(RpIdentifier.DP_DepartmentOverview) & "..."
        End If
    End Sub
    Private Sub rpbDP_DepartmentOverview_ClickRun() Handles rpbDP_DepartmentOverview.ClickRun
        go_RpController = New clsRpController(RpIdentifier.DP_DepartmentOverview, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbDP_JobCodeOverview_ClickLayout() Handles rpbDP_JobCodeOverview.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.DP_JobCodeOverview, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' Same dialog type as the department overview; the DP_JobCodeOverview controller set above is
    ''' what differs, and the menu item updated is mnuRpDP_JobCode.
    ''' </summary>
    Private Sub rpbDP_JobCodeOverview_ClickSetup() Handles rpbDP_JobCodeOverview.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.DP_JobCodeOverview, "**", 0, Nothing)

        Dim frm As New frmRpDP_Department_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbDP_JobCodeOverview.ButtonText = GetButtonText(RpIdentifier.DP_JobCodeOverview) & "..."
            fMain.mnuRpDP_JobCode.Text = clsRpSupport.GetTitleText(RpIdentifier.DP_JobCodeOverview) & "..."
        End If
    End Sub
    Private Sub rpbDP_JobCodeOverview_ClickRun() Handles rpbDP_JobCodeOverview.ClickRun
        go_RpController = New clsRpController(RpIdentifier.DP_JobCodeOverview, "**", 0, Nothing)
        RpRun()
    End Sub

    ''' <summary>
    ''' The department user slots User0 through User5 mirror the management user slots, but like the
    ''' other department reports their captions gain "..." on OK.
    ''' </summary>
    Private Sub rpbDP_User0_ClickLayout() Handles rpbDP_User0.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.DP_User0, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbDP_User0_ClickSetup() Handles rpbDP_User0.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.DP_User0, "**", 0, Nothing)

        Dim frm As New frmRpDP_Department_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbDP_User0.ButtonText = GetButtonText(RpIdentifier.DP_User0) & "..."
            fMain.mnuRpDP_User0.Text = clsRpSupport.GetTitleText(RpIdentifier.DP_User0) & "..."
        End If
    End Sub
    Private Sub rpbDP_User0_ClickRun() Handles rpbDP_User0.ClickRun
        go_RpController = New clsRpController(RpIdentifier.DP_User0, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbDP_User1_ClickLayout() Handles rpbDP_User1.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.DP_User1, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbDP_User1_ClickSetup() Handles rpbDP_User1.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.DP_User1, "**", 0, Nothing)

        Dim frm As New frmRpDP_Department_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbDP_User1.ButtonText = GetButtonText(RpIdentifier.DP_User1) & "..."
            fMain.mnuRpDP_User1.Text = clsRpSupport.GetTitleText(RpIdentifier.DP_User1) & "..."
        End If
    End Sub
    Private Sub rpbDP_User1_ClickRun() Handles rpbDP_User1.ClickRun
        go_RpController = New clsRpController(RpIdentifier.DP_User1, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbDP_User2_ClickLayout() Handles rpbDP_User2.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.DP_User2, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbDP_User2_ClickSetup() Handles rpbDP_User2.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.DP_User2, "**", 0, Nothing)

        Dim frm As New frmRpDP_Department_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbDP_User2.ButtonText = GetButtonText(RpIdentifier.DP_User2) & "..."
            fMain.mnuRpDP_User2.Text = clsRpSupport.GetTitleText(RpIdentifier.DP_User2) & "..."
        End If
    End Sub
    Private Sub rpbDP_User2_ClickRun() Handles rpbDP_User2.ClickRun
        go_RpController = New clsRpController(RpIdentifier.DP_User2, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbDP_User3_ClickLayout() Handles rpbDP_User3.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.DP_User3, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbDP_User3_ClickSetup() Handles rpbDP_User3.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.DP_User3, "**", 0, Nothing)

        Dim frm As New frmRpDP_Department_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbDP_User3.ButtonText = GetButtonText(RpIdentifier.DP_User3) & "..."
            fMain.mnuRpDP_User3.Text = clsRpSupport.GetTitleText(RpIdentifier.DP_User3) & "..."
        End If
    End Sub
    Private Sub rpbDP_User3_ClickRun() Handles rpbDP_User3.ClickRun
        go_RpController = New clsRpController(RpIdentifier.DP_User3, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbDP_User4_ClickLayout() Handles rpbDP_User4.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.DP_User4, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbDP_User4_ClickSetup() Handles rpbDP_User4.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.DP_User4, "**", 0, Nothing)

        Dim frm As New frmRpDP_Department_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbDP_User4.ButtonText = GetButtonText(RpIdentifier.DP_User4) & "..."
            fMain.mnuRpDP_User4.Text = clsRpSupport.GetTitleText(RpIdentifier.DP_User4) & "..."
        End If
    End Sub
    Private Sub rpbDP_User4_ClickRun() Handles rpbDP_User4.ClickRun
        go_RpController = New clsRpController(RpIdentifier.DP_User4, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbDP_User5_ClickLayout() Handles rpbDP_User5.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.DP_User5, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbDP_User5_ClickSetup() Handles rpbDP_User5.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(RpIdentifier.DP_User5, "**", 0, Nothing)

        Dim frm As New frmRpDP_Department_Setup
        If frm.ShowDialog(Me) = DialogResult.OK Then
            rpbDP_User5.ButtonText = GetButtonText(RpIdentifier.DP_User5) & "..."
            fMain.mnuRpDP_User5.Text = clsRpSupport.GetTitleText(RpIdentifier.DP_User5) & "..."
        End If
    End Sub
    Private Sub rpbDP_User5_ClickRun() Handles rpbDP_User5.ClickRun
        go_RpController = New clsRpController(RpIdentifier.DP_User5, "**", 0, Nothing)
        RpRun()
    End Sub
#End Region

#Region " Taxes "

    ''' <summary>
    ''' Tax buttons named TX map to identifiers with a TM_ prefix; for example, rpbTX_Status uses
    ''' RpIdentifier.TM_Status. Layout and Run for one button must keep the same identifier.
    ''' </summary>
    Private Sub rpbTX_Status_ClickLayout() Handles rpbTX_Status.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.TM_Status, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbtx_Status_ClickRun() Handles rpbTX_Status.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_Status, "**", 0, Nothing)
        RpRun()
    End Sub
    Private Sub rpbTX_LiabilityByDeposit_ClickLayout() Handles rpbTX_LiabilityByDeposit.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.TM_LiabilitiesByDeposit, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbtx_LiabilityByDeposit_ClickRun() Handles rpbTX_LiabilityByDeposit.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_LiabilitiesByDeposit, "**", 0, Nothing)
        RpRun()
    End Sub
    Private Sub rpbTX_LiabilityByTax_ClickLayout() Handles rpbTX_LiabilityByTax.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.TM_LiabilitiesByTax, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbtx_LiabilityByTax_ClickRun() Handles rpbTX_LiabilityByTax.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_LiabilitiesByTax, "**", 0, Nothing)
        RpRun()
    End Sub
    ''' <summary>
    ''' The state, local and FUTA reports have Run handlers only in this file.
    ''' </summary>
    Private Sub rpbTx_State_ClickRun() Handles rpbTX_State.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_StateReport, "**", 0, Nothing)
        RpRun()
    End Sub
    Private Sub rpbTx_Local_ClickRun() Handles rpbTX_Local.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_LocalReport, "**", 0, Nothing)
        RpRun()
    End Sub
    Private Sub rpbTX_FUTA_ClickRun() Handles rpbTX_FUTA.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_FUTAReport, "**", 0, Nothing)
        RpRun()
    End Sub
    ''' <summary>
    ''' The federal form button resolves its report from the company's "Federal"/"Company Type"
    ''' setting, read with default 0 and cast to FederalFormType on every click. A changed setting
    ''' therefore retargets the button without rebuilding the form. Form943, ScheduleH and Form944
    ''' select their own identifiers.
    ''' </summary>
    Private Sub rpbTX_Form941_ClickLayout() Handles rpbTX_Form941.ClickLayout
        Select Case CType(go_Company.GetSetting("Federal", "Company Type", 0), FederalFormType)
            Case FederalFormType.Form943
                go_RpController = New clsRpController(RpIdentifier.TM_943Report, "**", 0, Nothing)
            Case FederalFormType.ScheduleH
                go_RpController = New clsRpController(RpIdentifier.TM_ScheduleH, "**", 0, Nothing)
            Case FederalFormType.Form944
                go_RpController = New clsRpController(RpIdentifier.TM_944Report, "**", 0, Nothing)
            ' Case Else catches every value that matches none of the three listed types, so any
            ' other company type, including whatever the default 0 converts to when it is not one
            ' of them, lands on the 941 report.
            Case Else
                go_RpController = New clsRpController(RpIdentifier.TM_941Report, "**", 0, Nothing)
        End Select

        RpLayout()
    End Sub
    ''' <summary>
    ''' Repeats the mapping used by Layout and Run. The three Select blocks must stay in step, or
    ''' one button's setup, layout and run would address different reports. Each branch assigns the
    ''' controller before opening its own dialog, shown without an owner and without pushing
    ''' go_FormStack.
    ''' </summary>
    Private Sub rpbTX_Form941_ClickSetup() Handles rpbTX_Form941.ClickSetup
        Select Case CType(go_Company.GetSetting("Federal", "Company Type", 0), FederalFormType)
            Case FederalFormType.Form943
                go_RpController = New clsRpController(RpIdentifier.TM_943Report, "**", 0, Nothing)
                Dim frm As New frmRpTX_Form943_Setup
                frm.ShowDialog()
            Case FederalFormType.ScheduleH
                go_RpController = New clsRpController(RpIdentifier.TM_ScheduleH, "**", 0, Nothing)
                Dim frm As New frmRpTX_ScheduleH_Setup
                frm.ShowDialog()
            Case FederalFormType.Form944
                go_RpController = New clsRpController(RpIdentifier.TM_944Report, "**", 0, Nothing)
                Dim frm As New frmRpTX_Form944_Setup
                frm.ShowDialog()
            Case Else
                go_RpController = New clsRpController(RpIdentifier.TM_941Report, "**", 0, Nothing)
                ' Only the 941 setup dialog takes a constructor argument: the value Quarter
                ' returns for today's date, so the argument depends on the date of the click.
                Dim frm As New frmRpTX_Form941_Setup(Quarter(Today))
                frm.ShowDialog()
        End Select
    End Sub
    ''' <summary>
    ''' Same mapping as Layout; RpRun comes after the Select so it runs whichever report the chosen
    ''' branch assigned.
    ''' </summary>
    Private Sub rpbTX_Form941_ClickRun() Handles rpbTX_Form941.ClickRun
        Select Case CType(go_Company.GetSetting("Federal", "Company Type", 0), FederalFormType)
            Case FederalFormType.Form943
                go_RpController = New clsRpController(RpIdentifier.TM_943Report, "**", 0, Nothing)
            Case FederalFormType.ScheduleH
                go_RpController = New clsRpController(RpIdentifier.TM_ScheduleH, "**", 0, Nothing)
            Case FederalFormType.Form944
                go_RpController = New clsRpController(RpIdentifier.TM_944Report, "**", 0, Nothing)
            Case Else
                go_RpController = New clsRpController(RpIdentifier.TM_941Report, "**", 0, Nothing)
        End Select
        RpRun()
    End Sub
    ''' <summary>
    ''' W2 offers Layout and Run only, while W3 also has a Setup handler.
    ''' </summary>
    Private Sub rpbTX_FormW2_ClickLayout() Handles rpbTX_FormW2.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.TM_FormW2Report, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbTX_FormW2_ClickRun() Handles rpbTX_FormW2.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_FormW2Report, "**", 0, Nothing)
        RpRun()
    End Sub
    Private Sub rpbTX_FormW3_ClickLayout() Handles rpbTX_FormW3.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.TM_FormW3Report, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbTX_FormW3_ClickRun() Handles rpbTX_FormW3.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_FormW3Report, "**", 0, Nothing)
        RpRun()
    End Sub
    ''' <summary>
    ''' The W3 setup opens its dialog without an owner, without pushing go_FormStack and without
    ''' assigning a controller, and it ignores the dialog's result.
    ''' </summary>
    Private Sub rpbTX_FormW3_ClickSetup() Handles rpbTX_FormW3.ClickSetup
        Dim frm As New frmRpTX_FormW3_Setup
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The auxiliary tax report has only a Run handler.
    ''' </summary>
    Private Sub rpbTx_Aux_ClickRun() Handles rpbTX_Aux.ClickRun
        go_RpController = New clsRpController(RpIdentifier.TM_AuxReport, "**", 0, Nothing)
        RpRun()
    End Sub

#End Region

#Region " Deductions "

    ''' <summary>
    ''' Deductions expose only a Layout handler, which uses identifier DI_Status for the
    ''' rpbDN_Status button.
    ''' </summary>
    Private Sub rpbDN_Status_ClickLayout() Handles rpbDN_Status.ClickLayout
        go_RpController = New clsRpController(RpIdentifier.DI_Status, "**", 0, Nothing)
        RpLayout()
    End Sub
#End Region

End Class
