' Handles the Layout, Run and Setup events of a screen of report buttons. Each handler names its
' report by building a fresh clsRpController with a cEnumR.RpIdentifier value and storing it in
' the shared go_RpController, then calls RpLayout or RpRun. Setup works in one of two ways. The
' ledger, details and register buttons simply show their own setup dialog. The summary, combined,
' management and department groups push this form onto go_FormStack, set go_RpController, and then
' build a setup form with no arguments that learns its report only through that shared field. When
' such a dialog returns OK, the button caption is reread with GetButtonText and the matching menu
' item on fMain is retitled from clsRpSupport.GetTitleText.
Imports RenbeTix.Support

Partial Public Class frmRpSel1099
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Every Layout and Run handler on this screen follows this shape: replace the shared
    ''' go_RpController with a new controller for its own report, then call RpLayout or RpRun.
    ''' Neither call takes an argument, so the shared field is the only thing here that tells them
    ''' which report to use. Swapping the two lines would act on whichever report was clicked last.
    ''' </summary>
    Private Sub rpbPD_PayDates_ClickLayout() Handles rpbPD_PayDates.ClickLayout
        ' A new controller is built on every click rather than reused, so nothing from an earlier
        ' report carries over. The "**", 0 and Nothing arguments are the same for every report on
        ' this screen; only the identifier changes.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_PayDates1099, "**", 0, Nothing)
        ' Layout and Run for this button both pass PD_PayDates1099. If one of the pair were given
        ' another identifier, the same button would lay out one report and run a different one.
        RpLayout()
    End Sub
    Private Sub rpbPD_PayDates_ClickRun() Handles rpbPD_PayDates.ClickRun
        ' Run builds its own controller instead of reusing the one from Layout. It therefore does
        ' not depend on Layout having been clicked first, and it is not affected if another button
        ' replaced go_RpController in between.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_PayDates1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbPD_Totals_ClickLayout() Handles rpbPD_Totals.ClickLayout
        ' Totals follows the pay-dates pattern with PD_Totals1099. The arguments after the
        ' identifier are identical, so only the enum value tells the two buttons apart.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Totals1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbPD_Totals_ClickRun() Handles rpbPD_Totals.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Totals1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbPD_Deposit_ClickLayout() Handles rpbPD_Deposit.ClickLayout
        ' The deposit report is selected by PD_Deposit1099 in both of its handlers. Changing the
        ' identifier in one handler and not the other would split the button's layout and run
        ' across two reports.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Deposit1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbPD_Deposit_ClickRun() Handles rpbPD_Deposit.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Deposit1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbPD_GeneralLedger_ClickLayout() Handles rpbPD_GeneralLedger.ClickLayout
        ' The general ledger button has three handlers. Layout and Run identify the report through
        ' cEnumR.RpIdentifier.PD_GeneralLedger1099, while Setup below uses the parallel
        ' cEnumB.ExIdentifier value, so adding or renaming a ledger variant means touching both
        ' enums.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_GeneralLedger1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbPD_GeneralLedger_ClickSetup() Handles rpbPD_GeneralLedger.ClickSetup
        ' frmExSetup is keyed by a cEnumB.ExIdentifier, a separate enum from the
        ' cEnumR.RpIdentifier used for layout and run. This handler leaves go_RpController
        ' unchanged.
        Dim lo_Form As New frmExSetup(cEnumB.ExIdentifier.PD_GeneralLedger1099)

        ' ShowDialog is called without an owner, unlike the group setups that pass Me. It still
        ' blocks this handler until the dialog closes, but its DialogResult is discarded, so no
        ' caption is refreshed afterwards.
        lo_Form.ShowDialog()
    End Sub
    Private Sub rpbPD_GeneralLedger_ClickRun() Handles rpbPD_GeneralLedger.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_GeneralLedger1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbPD_GeneralLedger_Dept_ClickLayout() Handles rpbPD_GeneralLedger_Dept.ClickLayout
        ' In cEnumR the department ledger is PD_GeneralLedgerbyDepartment1099, while its setup
        ' below uses PD_GeneralLedgerByDept1099 from cEnumB. The two names are spelled
        ' differently, so each must be written exactly as its own enum declares it.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_GeneralLedgerbyDepartment1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbPD_GeneralLedger_Dept_ClickSetup() Handles rpbPD_GeneralLedger_Dept.ClickSetup
        ' The setup form is constructed before go_RpController is reassigned. Anything its
        ' constructor read from go_RpController would still be whichever controller an earlier
        ' click left there, not the department ledger one.
        Dim lo_Form As New frmExSetup(cEnumB.ExIdentifier.PD_GeneralLedgerByDept1099)

        ' go_RpController is pointed at the department ledger report before the dialog opens. The
        ' dialog itself receives only the ExIdentifier passed when it was created.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_GeneralLedgerbyDepartment1099, "**", 0, Nothing)
        ' As with the plain ledger setup, the result of the dialog is ignored. The button and menu
        ' captions stay as they were whatever the dialog changed.
        lo_Form.ShowDialog()
    End Sub
    Private Sub rpbPD_GeneralLedger_Dept_ClickRun() Handles rpbPD_GeneralLedger_Dept.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_GeneralLedgerbyDepartment1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbPD_Summary_ClickLayout() Handles rpbPD_Summary.ClickLayout
        ' The summary button is one of the few PD buttons whose setup goes through the shared
        ' summary setup form. Its Layout and Run identifiers must match the one used in that
        ' setup.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Summary1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' Summary-style setup follows a fixed order: push this form, point go_RpController at the
    ''' report, create the setup form, show it modally, and refresh captions only on OK. The same
    ''' order repeats for the SM, CM, MN and DP setup handlers below.
    ''' </summary>
    Private Sub rpbPD_Summary_ClickSetup() Handles rpbPD_Summary.ClickSetup
        Dim lo_Form As frmRpSM_Summary_Setup_1099

        ' This form is pushed onto go_FormStack before the dialog is created, so it is already on
        ' the stack for the dialog's whole lifetime.
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Summary1099, "**", 0, Nothing)

        ' frmRpSM_Summary_Setup_1099 serves PD_Summary, SM_Overview, SM_User0 to SM_User3,
        ' SM_ByRecipient0 and SM_ByRecipient1. It is built with no arguments, so the report it
        ' edits is known here only through go_RpController, which must already be set above this
        ' line.
        lo_Form = New frmRpSM_Summary_Setup_1099()
        ' Only DialogResult.OK refreshes the captions. Cancel or closing the dialog leaves the
        ' button and menu text as they were.
        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            ' The button caption and the main window's menu caption both come from the report's
            ' stored title. They are refreshed together so the two stay in agreement after a
            ' rename.
            rpbPD_Summary.ButtonText = GetButtonText(cEnumR.RpIdentifier.PD_Summary1099)
            ' Only the menu caption gets the trailing "..."; the button caption above takes
            ' GetButtonText's result as it is. The menu item on fMain is written from here, so the
            ' main window shows the new title without rebuilding its menu.
            fMain.mnuRp1099PD_Summary.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.PD_Summary1099) & "..."
        End If
    End Sub
    Private Sub rpbPD_Summary_ClickRun() Handles rpbPD_Summary.ClickRun
        ' Run for the summary uses the same PD_Summary1099 as its Setup handler. Settings
        ' confirmed in the dialog therefore belong to the report this handler runs.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Summary1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbPD_Details_ClickLayout() Handles rpbPD_Details.ClickLayout
        ' The details report is laid out and run through PD_Details1099. Its setup handler below
        ' works separately and never touches go_RpController.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Details1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbPD_Details_ClickSetup() Handles rpbPD_Details.ClickSetup
        ' The details setup form is created without a report identifier and is shown without an
        ' owner. go_RpController is not changed here.
        Dim lo_Form As New frmRpPD_Details_1099_Setup

        ' Because the result of this dialog is not examined, the details button caption is never
        ' refreshed from this handler, in contrast with the summary setup above.
        lo_Form.ShowDialog()
    End Sub
    Private Sub rpbPD_Details_ClickRun() Handles rpbPD_Details.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Details1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbPD_Records_ClickLayout() Handles rpbPD_Records.ClickLayout
        ' Records uses PD_Records1099 for both of its handlers, with the same constructor
        ' arguments as the other PD reports.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Records1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbPD_Records_ClickRun() Handles rpbPD_Records.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_Records1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbPD_CheckRegister_ClickLayout() Handles rpbPD_CheckRegister.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_CheckRegister1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbPD_CheckRegister_ClickSetup() Handles rpbPD_CheckRegister.ClickSetup
        ' The register setup form is created without a report identifier, and this handler leaves
        ' go_RpController untouched.
        Dim lo_Form As New frmRpPD_Register_Setup
        ' As in the details setup, the dialog has no owner and its result is ignored. This form is
        ' not pushed onto go_FormStack either, unlike in the group setups.
        lo_Form.ShowDialog()
    End Sub
    Private Sub rpbPD_CheckRegister_ClickRun() Handles rpbPD_CheckRegister.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PD_CheckRegister1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbSM_Overview_ClickLayout() Handles rpbSM_Overview.ClickLayout
        ' The SM reports start here. Each has Layout, Setup and Run handlers that all carry the
        ' same SM identifier.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_Overview1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbSM_Overview_ClickSetup() Handles rpbSM_Overview.ClickSetup
        Dim lo_Form As frmRpSM_Summary_Setup_1099

        ' This setup repeats the summary setup's steps with SM_Overview1099. The identifier
        ' appears three times in the handler, and the menu item name must match it as well.
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_Overview1099, "**", 0, Nothing)

        lo_Form = New frmRpSM_Summary_Setup_1099()
        ' ShowDialog(Me) makes this form the owner, so the setup dialog stays above it and control
        ' returns here only once the dialog closes.
        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbSM_Overview.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_Overview1099)
            fMain.mnuRp1099SM_Overview.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SM_Overview1099) & "..."
        End If
    End Sub
    Private Sub rpbSM_Overview_ClickRun() Handles rpbSM_Overview.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_Overview1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbSM_User0_ClickLayout() Handles rpbSM_User0.ClickLayout
        ' SM_User01099 ties this layout to the first of the user-defined summary reports. Its
        ' setup and run handlers below use the same value.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User01099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbSM_User0_ClickSetup() Handles rpbSM_User0.ClickSetup
        Dim lo_Form As frmRpSM_Summary_Setup_1099

        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User01099, "**", 0, Nothing)

        lo_Form = New frmRpSM_Summary_Setup_1099()
        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            ' The button text is read only after the dialog has closed with OK. A title changed in
            ' the dialog therefore shows on the button straight away.
            rpbSM_User0.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_User01099)
            fMain.mnuRp1099SM_User0.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SM_User01099) & "..."
        End If
    End Sub
    Private Sub rpbSM_User0_ClickRun() Handles rpbSM_User0.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User01099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbSM_User1_ClickLayout() Handles rpbSM_User1.ClickLayout
        ' The layout for the second user summary report uses SM_User11099, which is also the value
        ' its setup and run handlers pass.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User11099, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' The Handles clause binds this method to rpbSM_User1.ClickSetup; the method's own name plays
    ''' no part in the wiring.
    ''' </summary>
    Private Sub rpbSM_User1_ClickSetu() Handles rpbSM_User1.ClickSetup
        Dim lo_Form As frmRpSM_Summary_Setup_1099

        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User11099, "**", 0, Nothing)

        lo_Form = New frmRpSM_Summary_Setup_1099()
        ' The captions refresh only when the dialog returns OK. Both rpbSM_User1 and
        ' mnuRp1099SM_User1 take their text from SM_User11099.
        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbSM_User1.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_User11099)
            fMain.mnuRp1099SM_User1.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SM_User11099) & "..."
        End If
    End Sub
    Private Sub rpbSM_User1_ClickRun() Handles rpbSM_User1.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User11099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbSM_User2_ClickLayout() Handles rpbSM_User2.ClickLayout
        ' The third user summary report follows the same pattern with SM_User21099 in all three of
        ' its handlers.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User21099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbSM_User2_ClickSetup() Handles rpbSM_User2.ClickSetup
        Dim lo_Form As frmRpSM_Summary_Setup_1099

        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User21099, "**", 0, Nothing)

        lo_Form = New frmRpSM_Summary_Setup_1099()
        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            ' The button and menu captions for SM_User2 are both derived from SM_User21099. The
            ' menu caption alone gets "...".
            rpbSM_User2.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_User21099)
            fMain.mnuRp1099SM_User2.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SM_User21099) & "..."
        End If
    End Sub
    Private Sub rpbSM_User2_ClickRun() Handles rpbSM_User2.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User21099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbSM_User3_ClickLayout() Handles rpbSM_User3.ClickLayout
        ' SM_User31099 selects the fourth user summary report for layout.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User31099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbSM_User3_ClickSetup() Handles rpbSM_User3.ClickSetup
        Dim lo_Form As frmRpSM_Summary_Setup_1099

        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User31099, "**", 0, Nothing)

        lo_Form = New frmRpSM_Summary_Setup_1099()
        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbSM_User3.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_User31099)
            ' As in the other SM setups, the menu caption is the stored title plus "..." and is
            ' set only after OK.
            fMain.mnuRp1099SM_User3.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SM_User31099) & "..."
        End If
    End Sub
    Private Sub rpbSM_User3_ClickRun() Handles rpbSM_User3.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_User31099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbSM_ByRecipient0_ClickLayout() Handles rpbSM_ByRecipient0.ClickLayout
        ' The by-recipient reports are the last two served by the summary setup form. This one is
        ' identified by SM_ByRecipient01099.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_ByRecipient01099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbSM_ByRecipient0_ClickSetup() Handles rpbSM_ByRecipient0.ClickSetup
        Dim lo_Form As frmRpSM_Summary_Setup_1099

        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_ByRecipient01099, "**", 0, Nothing)

        lo_Form = New frmRpSM_Summary_Setup_1099()
        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbSM_ByRecipient0.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_ByRecipient01099)
            ' The menu item for this report is mnuRp1099SM_ByRecipient0 on fMain. It is retitled
            ' together with the button so the two stay in agreement.
            fMain.mnuRp1099SM_ByRecipient0.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SM_ByRecipient01099) & "..."
        End If
    End Sub
    Private Sub rpbSM_ByRecipient0_ClickRun() Handles rpbSM_ByRecipient0.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_ByRecipient01099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbSM_ByRecipient1_ClickLayout() Handles rpbSM_ByRecipient1.ClickLayout
        ' The second by-recipient report uses SM_ByRecipient11099 in Layout, Setup and Run.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_ByRecipient11099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbSM_ByRecipient1_ClickSetup() Handles rpbSM_ByRecipient1.ClickSetup
        Dim lo_Form As frmRpSM_Summary_Setup_1099

        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_ByRecipient11099, "**", 0, Nothing)

        lo_Form = New frmRpSM_Summary_Setup_1099()
        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbSM_ByRecipient1.ButtonText = GetButtonText(cEnumR.RpIdentifier.SM_ByRecipient11099)
            fMain.mnuRp1099SM_ByRecipient1.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SM_ByRecipient11099) & "..."
        End If
    End Sub
    Private Sub rpbSM_ByRecipient1_ClickRun() Handles rpbSM_ByRecipient1.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SM_ByRecipient11099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbCM_Overview_ClickLayout() Handles rpbCM_Overview.ClickLayout
        ' The CM reports start here. Their setups use frmRpCM_Combined_Setup_1099 rather than the
        ' summary setup form.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_Overview1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' Here the controller is assigned before the combined setup form is created, following the
    ''' same order as the summary setups.
    ''' </summary>
    Private Sub rpbCM_Overview_ClickSetup() Handles rpbCM_Overview.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_Overview1099, "**", 0, Nothing)

        ' frmRpCM_Combined_Setup_1099 serves CM_Overview and CM_User0 to CM_User3. It takes no
        ' arguments, so the report it edits comes from go_RpController set just above.
        Dim lo_Form As New frmRpCM_Combined_Setup_1099

        ' Only OK refreshes the CM_Overview captions. Any other result skips the block and ends
        ' the handler with the captions unchanged.
        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbCM_Overview.ButtonText = GetButtonText(cEnumR.RpIdentifier.CM_Overview1099)
            fMain.mnuRp1099CM_Overview.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CM_Overview1099) & "..."
        End If

    End Sub
    Private Sub rpbCM_Overview_ClickRun() Handles rpbCM_Overview.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_Overview1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbCM_User0_ClickLayout() Handles rpbCM_User0.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User01099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbCM_User0_ClickSetup() Handles rpbCM_User0.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User01099, "**", 0, Nothing)

        ' The combined setup form is declared with As New after the assignment, so it is
        ' constructed while go_RpController already holds CM_User01099.
        Dim lo_Form As New frmRpCM_Combined_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbCM_User0.ButtonText = GetButtonText(cEnumR.RpIdentifier.CM_User01099)
            ' As in the summary group, only the menu caption gets "..." here, while the button
            ' caption is GetButtonText's result as it is.
            fMain.mnuRp1099CM_User0.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CM_User01099) & "..."
        End If

    End Sub
    Private Sub rpbCM_User0_ClickRun() Handles rpbCM_User0.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User01099, "**", 0, Nothing)
        RpRun()
    End Sub


    Private Sub rpbCM_User1_ClickLayout() Handles rpbCM_User1.ClickLayout
        ' CM_User11099 selects the second user combined report. All three of its handlers pass the
        ' same value.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User11099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbCM_User1_ClickSetup() Handles rpbCM_User1.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User11099, "**", 0, Nothing)

        Dim lo_Form As New frmRpCM_Combined_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbCM_User1.ButtonText = GetButtonText(cEnumR.RpIdentifier.CM_User11099)
            ' The captions of rpbCM_User1 and mnuRp1099CM_User1 are both refreshed from
            ' CM_User11099 after an OK.
            fMain.mnuRp1099CM_User1.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CM_User11099) & "..."
        End If

    End Sub
    Private Sub rpbCM_User1_ClickRun() Handles rpbCM_User1.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User11099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbCM_User2_ClickLayout() Handles rpbCM_User2.ClickLayout
        ' The third user combined report follows the same pattern with CM_User21099.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User21099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbCM_User2_ClickSetup() Handles rpbCM_User2.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User21099, "**", 0, Nothing)

        Dim lo_Form As New frmRpCM_Combined_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbCM_User2.ButtonText = GetButtonText(cEnumR.RpIdentifier.CM_User21099)
            fMain.mnuRp1099CM_User2.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CM_User21099) & "..."
        End If

    End Sub
    Private Sub rpbCM_User2_ClickRun() Handles rpbCM_User2.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User21099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbCM_User3_ClickLayout() Handles rpbCM_User3.ClickLayout
        ' CM_User31099 is the last of the combined reports handled on this screen.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User31099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbCM_User3_ClickSetup() Handles rpbCM_User3.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User31099, "**", 0, Nothing)

        Dim lo_Form As New frmRpCM_Combined_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbCM_User3.ButtonText = GetButtonText(cEnumR.RpIdentifier.CM_User31099)
            ' The last CM setup refreshes its captions the same way, with "..." on the menu text
            ' only.
            fMain.mnuRp1099CM_User3.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CM_User31099) & "..."
        End If

    End Sub
    Private Sub rpbCM_User3_ClickRun() Handles rpbCM_User3.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CM_User31099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_AddressList_ClickLayout() Handles rpbMN_AddressList.ClickLayout
        ' The management reports start here. Their setups share frmRpMN_Management_Setup_1099.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_AddressList1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' This method is bound to rpbMN_AddressList.ClickSetup through its Handles clause. Renaming
    ''' the method does not change which button it serves.
    ''' </summary>
    Private Sub rpbSM_AddressList_ClickSetup() Handles rpbMN_AddressList.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_AddressList1099, "**", 0, Nothing)

        ' frmRpMN_Management_Setup_1099 serves AddressList, BirthdayList, Terminated and MN_User0
        ' to MN_User3, all chosen through go_RpController.
        Dim lo_Form As New frmRpMN_Management_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_AddressList.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_AddressList1099)
            ' For the management reports the menu caption is the title alone, without the "..."
            ' that the PD, SM and CM setups add, and the button caption has no suffix either.
            fMain.mnuRp1099MN_AddressList.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.MN_AddressList1099)
        End If
    End Sub
    Private Sub rpbMN_AddressList_ClickRun() Handles rpbMN_AddressList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_AddressList1099, "**", 0, Nothing)
        RpRun()
    End Sub


    Private Sub rpbMN_BirthdayList_ClickLayout() Handles rpbMN_BirthdayList.ClickLayout
        ' The birthday list is laid out and run through MN_BirthdayList1099.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_BirthdayList1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    ''' <summary>
    ''' This method is bound to rpbMN_BirthdayList.ClickSetup through its Handles clause, whatever
    ''' its name says.
    ''' </summary>
    Private Sub rpbSM_BirthdayList_ClickSetup() Handles rpbMN_BirthdayList.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_BirthdayList1099, "**", 0, Nothing)

        Dim lo_Form As New frmRpMN_Management_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_BirthdayList.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_BirthdayList1099)
            ' As in the address list setup, neither caption gets "..." after an OK.
            fMain.mnuRp1099MN_BirthdayList.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.MN_BirthdayList1099)
        End If
    End Sub
    Private Sub rpbMN_BirthdayList_ClickRun() Handles rpbMN_BirthdayList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_BirthdayList1099, "**", 0, Nothing)
        RpRun()
    End Sub


    Private Sub rpbMN_Terminated_ClickLayout() Handles rpbMN_Terminated.ClickLayout
        ' The terminated list uses MN_Terminated1099 in its Layout, Setup and Run handlers.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_Terminated1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_Terminated_ClickSetup() Handles rpbMN_Terminated.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_Terminated1099, "**", 0, Nothing)

        Dim lo_Form As New frmRpMN_Management_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_Terminated.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_Terminated1099)
            ' The menu item for the terminated list is retitled from MN_Terminated1099 with no
            ' suffix.
            fMain.mnuRp1099MN_Terminated.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.MN_Terminated1099)
        End If
    End Sub
    Private Sub rpbMN_Terminated_ClickRun() Handles rpbMN_Terminated.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_Terminated1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_User0_ClickLayout() Handles rpbMN_User0.ClickLayout
        ' The four user-defined management reports, MN_User0 to MN_User3, follow the same
        ' three-handler pattern below.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User01099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_User0_ClickSetup() Handles rpbMN_User0.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User01099, "**", 0, Nothing)

        Dim lo_Form As New frmRpMN_Management_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_User0.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_User01099)
            ' After OK, both captions for MN_User0 take the plain title, matching the other
            ' management setups.
            fMain.mnuRp1099MN_User0.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.MN_User01099)
        End If
    End Sub
    Private Sub rpbMN_User0_ClickRun() Handles rpbMN_User0.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User01099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_User1_ClickLayout() Handles rpbMN_User1.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User11099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_User1_ClickSetup() Handles rpbMN_User1.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User11099, "**", 0, Nothing)

        Dim lo_Form As New frmRpMN_Management_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_User1.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_User11099)
            ' The captions for MN_User1 are refreshed only on OK, from MN_User11099.
            fMain.mnuRp1099MN_User1.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.MN_User11099)
        End If
    End Sub
    Private Sub rpbMN_User1_ClickRun() Handles rpbMN_User1.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User11099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_User2_ClickLayout() Handles rpbMN_User2.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User21099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_User2_ClickSetup() Handles rpbMN_User2.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User21099, "**", 0, Nothing)

        Dim lo_Form As New frmRpMN_Management_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_User2.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_User21099)
            ' MN_User21099 drives both the button and the menu caption here.
            fMain.mnuRp1099MN_User2.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.MN_User21099)
        End If
    End Sub
    Private Sub rpbMN_User2_ClickRun() Handles rpbMN_User2.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User21099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbMN_User3_ClickLayout() Handles rpbMN_User3.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User31099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbMN_User3_ClickSetup() Handles rpbMN_User3.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User31099, "**", 0, Nothing)

        Dim lo_Form As New frmRpMN_Management_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            rpbMN_User3.ButtonText = GetButtonText(cEnumR.RpIdentifier.MN_User31099)
            ' The last management setup refreshes its captions the same way, with neither caption
            ' getting a suffix.
            fMain.mnuRp1099MN_User3.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.MN_User31099)
        End If
    End Sub
    Private Sub rpbMN_User3_ClickRun() Handles rpbMN_User3.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MN_User31099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbDP_DepartmentOverview_ClickLayout() Handles rpbDP_DepartmentOverview.ClickLayout
        ' The button is named rpbDP_DepartmentOverview, but it uses DP_Department1099 and the menu
        ' item mnuRp1099DP_Department. The names do not line up, so each one must be matched by
        ' hand when editing.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.DP_Department1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbDP_DepartmentOverview_ClickSetup() Handles rpbDP_DepartmentOverview.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.DP_Department1099, "**", 0, Nothing)

        ' frmRpDP_Department_Setup_1099 serves Department, JobCode and the DP user reports. It
        ' reads the report only through go_RpController, so the push and assignment above must
        ' come first.
        Dim lo_Form As New frmRpDP_Department_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            ' In the department group, "..." is appended to both the button text and the menu
            ' text. In the PD, SM and CM setups only the menu gets it, and in the management group
            ' neither does.
            rpbDP_DepartmentOverview.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_Department1099) & "..."
            fMain.mnuRp1099DP_Department.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.DP_Department1099) & "..."
        End If
    End Sub
    Private Sub rpbDP_DepartmentOverview_ClickRun() Handles rpbDP_DepartmentOverview.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.DP_Department1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbDP_JobCodeOverview_ClickLayout() Handles rpbDP_JobCodeOverview.ClickLayout
        ' The job code report is laid out through DP_JobCode1099 and shares the department setup
        ' form.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.DP_JobCode1099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbDP_JobCodeOverview_ClickSetup() Handles rpbDP_JobCodeOverview.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.DP_JobCode1099, "**", 0, Nothing)

        Dim lo_Form As New frmRpDP_Department_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            ' As for the department overview, both captions for the job code report end in "...".
            rpbDP_JobCodeOverview.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_JobCode1099) & "..."
            fMain.mnuRp1099DP_JobCode.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.DP_JobCode1099) & "..."
        End If
    End Sub
    Private Sub rpbDP_JobCodeOverview_ClickRun() Handles rpbDP_JobCodeOverview.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.DP_JobCode1099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbDP_User0_ClickLayout() Handles rpbDP_User0.ClickLayout
        ' DP_User01099 selects the first user-defined department report.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.DP_User01099, "**", 0, Nothing)
        RpLayout()
    End Sub
    Private Sub rpbDP_User0_ClickSetup() Handles rpbDP_User0.ClickSetup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.DP_User01099, "**", 0, Nothing)

        Dim lo_Form As New frmRpDP_Department_Setup_1099

        If lo_Form.ShowDialog(Me) = DialogResult.OK Then
            ' After OK, the button and menu captions for DP_User0 are both rebuilt from
            ' DP_User01099, each with "...".
            rpbDP_User0.ButtonText = GetButtonText(cEnumR.RpIdentifier.DP_User01099) & "..."
            fMain.mnuRp1099DP_User0.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.DP_User01099) & "..."
        End If
    End Sub
    Private Sub rpbDP_User0_ClickRun() Handles rpbDP_User0.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.DP_User01099, "**", 0, Nothing)
        RpRun()
    End Sub

    Private Sub rpbDP_User1_ClickLayout() Handles rpbDP_User1.ClickLayout
        ' Like every layout handler here, this one discards the previous controller, including one
        ' left by a setup handler whose dialog has already closed.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.DP_User11099, "**", 0, Nothing)
        RpLayout()
    End Sub

#End Region

End Class
