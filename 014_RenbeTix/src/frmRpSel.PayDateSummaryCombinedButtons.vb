' Connects the Layout, Setup and Run events of the report buttons on frmRpSel to the report code
' for pay-date, semi-monthly, combined and monthly reports. Every Layout and Run handler replaces
' the shared go_RpController with a new clsRpController built from one cEnumR.RpIdentifier plus
' the fixed arguments "**", 0 and Nothing, then calls this form's RpLayout or RpRun, so the
' assignment must come before that call. Setup handlers open a setup form modally, and many of
' them first push this form onto go_FormStack and set go_RpController for their report. When such
' a dialog returns 1, they refresh the button caption through GetButtonText and the matching fMain
' menu item through clsRpSupport.GetTitleText. The only state these handlers write is
' go_RpController, go_FormStack and those captions.
Imports RenbeTix.Support

Partial Public Class frmRpSel
	Inherits System.Windows.Forms.Form

    '================ PAY DATES REPORTS

    Private Sub rpbPD_PayDates_ClickLayout() Handles rpbPD_PayDates.ClickLayout
        ' Each click builds a new controller instead of reusing the previous one, so
        ' go_RpController belongs to whichever report button was clicked last. The arguments after
        ' the identifier are "**", 0 and Nothing in every handler here, so only the enum member
        ' tells reports apart.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodPayDates, "**", 0, Nothing)
        ' The assignment above must stay ahead of this call, so go_RpController already names
        ' PeriodPayDates by the time RpLayout starts. Swapping the two lines would start RpLayout
        ' while the previous click's controller is still in place.
        Me.RpLayout()
    End Sub
    Private Sub rpbPD_PayDates_ClickRun() Handles rpbPD_PayDates.ClickRun
        ' Run builds a controller with exactly the same arguments as the Layout handler above, so
        ' for one button the two events differ only in whether RpLayout or RpRun follows.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodPayDates, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbPD_Totals_ClickLayout() Handles rpbPD_Totals.ClickLayout
        ' PeriodTotals follows the same two-step pattern. Adding a new report button means copying
        ' such a pair and changing the enum member in both handlers, since nothing links them
        ' except the shared identifier.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodTotals, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbPD_Totals_ClickRun() Handles rpbPD_Totals.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodTotals, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbPD_Deposit_ClickLayout() Handles rpbPD_Deposit.ClickLayout
        ' The deposit button is bound to PeriodDeposit for both Layout and Run. A mismatch between
        ' the two handlers would make Layout and Run act on different reports for the same button.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodDeposit, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbPD_Deposit_ClickRun() Handles rpbPD_Deposit.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodDeposit, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbPD_GeneralLedger_ClickLayout() Handles rpbPD_GeneralLedger.ClickLayout
        ' The general ledger button uses PeriodExtractGL for Layout and Run. Its Setup handler
        ' below does not use this identifier and instead keys frmExSetup with a member of the
        ' separate cEnumB.ExIdentifier enum.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodExtractGL, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbPD_GeneralLedger_ClickSetup() Handles rpbPD_GeneralLedger.ClickSetup
        ' This setup neither touches go_RpController nor pushes onto go_FormStack, so while the
        ' dialog is open the controller is still whatever the last Layout, Run or Setup handler
        ' left behind.
        Dim setup As New frmExSetup(cEnumB.ExIdentifier.GeneralLedger)
        ' ShowDialog is called without an owner and its result is discarded, so the button and
        ' menu captions stay as they were whether the user confirms or cancels.
        setup.ShowDialog()
    End Sub
    Private Sub rpbPD_GeneralLedger_ClickRun() Handles rpbPD_GeneralLedger.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodExtractGL, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbPD_GeneralLedger_Dept_ClickLayout() Handles rpbPD_GeneralLedger_Dept.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodDepartmental, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbPD_GeneralLedger_Dept_ClickSetup() Handles rpbPD_GeneralLedger_Dept.ClickSetup
        ' Departmental setup uses cEnumB.ExIdentifier.GeneralLedgerDepartmental, the sibling of
        ' the ledger setup above, but unlike that handler it also sets the report controller.
        Dim setup As New frmExSetup(cEnumB.ExIdentifier.GeneralLedgerDepartmental)
        ' The controller is assigned after the setup form is constructed but before ShowDialog, so
        ' PeriodDepartmental is already in go_RpController while the dialog is on screen.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodDepartmental, "**", 0, Nothing)
        ' No owner is passed and the dialog result is not checked, so no caption refresh follows
        ' this dialog.
        setup.ShowDialog()
    End Sub
    Private Sub rpbPD_GeneralLedger_Dept_ClickRun() Handles rpbPD_GeneralLedger_Dept.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodDepartmental, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbPD_Summary_ClickLayout() Handles rpbPD_Summary.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodSummary, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbPD_Summary_ClickSetup() Handles rpbPD_Summary.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        ' The push runs unconditionally and before the dialog is built, so it happens even when
        ' the user later cancels the dialog.
        go_FormStack.Push(Me)
        ' Set before frmRpSM_Summary_Setup is constructed, so go_RpController already names
        ' PeriodSummary during the dialog's construction and display. The semi-monthly buttons
        ' below open the same dialog class, and in this file the controller set beforehand is the
        ' only pre-display value that differs between them.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodSummary, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        ' ShowDialog(Me) makes this form the dialog's owner. The result is compared with 1, the
        ' value of DialogResult.OK, so Cancel or any other result skips the caption refresh.
        If dialog.ShowDialog(Me) = 1 Then
            ' Here the button caption gets a trailing "...", as does the menu item on the next
            ' line. The semi-monthly and combined handlers append it to both.
            rpbPD_Summary.ButtonText = GetButtonText(cEnumR.RpIdentifier.PeriodSummary) & "..."
            ' The two captions come from different helpers, GetButtonText on this form and
            ' clsRpSupport.GetTitleText for the fMain menu item, and both are read only after the
            ' dialog has returned 1.
            fMain.mnuRpPD_Summary.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.PeriodSummary) & "..."

        End If
    End Sub
    Private Sub rpbPD_Summary_ClickRun() Handles rpbPD_Summary.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodSummary, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbPD_Details_ClickLayout() Handles rpbPD_Details.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodDetail, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbPD_Details_ClickSetup() Handles rpbPD_Details.ClickSetup
        ' Details setup creates frmRpPD_Details_Setup with no argument and assigns no controller.
        ' Unlike the Summary setup, it pushes nothing onto go_FormStack and ignores the dialog
        ' result.
        Dim setup As New frmRpPD_Details_Setup
        setup.ShowDialog()
    End Sub
    Private Sub rpbPD_Details_ClickRun() Handles rpbPD_Details.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodDetail, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbPD_Records_ClickLayout() Handles rpbPD_Records.ClickLayout
        ' PeriodRecords drives both the Layout and Run handlers of the records button. There is no
        ' Setup handler here, so those two are its only entries into the report code.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodRecords, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbPD_Records_ClickRun() Handles rpbPD_Records.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PeriodRecords, "**", 0, Nothing)
        Me.RpRun()

    End Sub

    Private Sub rpbPD_CheckRegister_ClickLayout() Handles rpbPD_CheckRegister.ClickLayout
        ' All three check-register handlers, Setup included, use PrintRegister, so a change of
        ' identifier for this button has to be made in all three places to keep them consistent.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PrintRegister, "**", 0, Nothing)
        Me.RpLayout()
    End Sub

    Private Sub rpbPD_CheckRegister_ClickSetup() Handles rpbPD_CheckRegister.ClickSetup
        Dim setup As New frmRpPD_Register_Setup
        ' Same order as the departmental ledger setup: form first, then the controller, then
        ' ShowDialog with no owner. The returned result is not examined.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PrintRegister, "**", 0, Nothing)
        setup.ShowDialog()

    End Sub

    Private Sub rpbPD_CheckRegister_ClickRun() Handles rpbPD_CheckRegister.ClickRun
        ' Run recreates the PrintRegister controller rather than relying on the one Setup may have
        ' left, so running works the same whether or not Setup was opened first.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PrintRegister, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    '================ SEMI MONTHLY REPORTS

    Private Sub rpbSM_Overview_ClickLayout() Handles rpbSM_Overview.ClickLayout
        ' The semi-monthly overview maps to the plain SemiMonthly member. Each semi-monthly button
        ' has its own identifier, which every handler of that button repeats.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthly, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbSM_Overview_ClickSetup() Handles rpbSM_Overview.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        ' As in the pay-date Summary setup, this form goes onto go_FormStack before the dialog
        ' exists and whatever the dialog returns.
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthly, "**", 0, Nothing)
        ' All eleven semi-monthly setup handlers, and the pay-date Summary button, construct this
        ' same frmRpSM_Summary_Setup class. Changing that dialog therefore affects all twelve.
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            ' Captions for semi-monthly reports are refreshed with a trailing "..." appended to
            ' the helper text, for the button here and for fMain's menu item on the next line.
            rpbSM_Overview.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthly) & "..."
            fMain.mnuRpSM_Overview.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthly) & "..."
        End If
    End Sub
    Private Sub rpbSM_Overview_ClickRun() Handles rpbSM_Overview.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthly, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbSM_Income_ClickLayout() Handles rpbSM_Income.ClickLayout
        ' SemiMonthlyIncome keys the income button's Layout, Setup and Run alike.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyIncome, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbSM_Income_ClickSetup() Handles rpbSM_Income.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        go_FormStack.Push(Me)
        ' The controller must be set before the dialog is created and shown. Because every setup
        ' handler overwrites go_RpController, the last setup opened decides what the shared
        ' controller holds afterwards.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyIncome, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            ' The refresh goes to rpbSM_Income and fMain.mnuRpSM_Income. Each setup handler names
            ' its own button and menu item explicitly, so a copied handler that keeps the wrong
            ' names would update another report's captions.
            rpbSM_Income.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthlyIncome) & "..."
            fMain.mnuRpSM_Income.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthlyIncome) & "..."
        End If
    End Sub
    Private Sub rpbSM_Income_ClickRun() Handles rpbSM_Income.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyIncome, "**", 0, Nothing)
        Me.RpRun()

    End Sub

    Private Sub rpbSM_TaxDed_ClickLayout() Handles rpbSM_TaxDed.ClickLayout
        ' SemiMonthlyTaxDed drives the tax and deduction button through the same Layout, Setup and
        ' Run sequence.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyTaxDed, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbSM_TaxDed_ClickSetup() Handles rpbSM_TaxDed.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyTaxDed, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            ' The identifier passed to GetButtonText and GetTitleText must match the one given to
            ' the controller above, or the captions would describe a different report than the one
            ' just set up.
            rpbSM_TaxDed.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthlyTaxDed) & "..."
            fMain.mnuRpSM_TaxDed.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthlyTaxDed) & "..."
        End If
    End Sub
    Private Sub rpbSM_TaxDed_ClickRun() Handles rpbSM_TaxDed.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyTaxDed, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbSM_User0_ClickLayout() Handles rpbSM_User0.ClickLayout
        ' User0 to User5 are six numbered slots whose handlers differ only in the digit. The same
        ' digit must appear in the button, the identifier and the fMain menu item for a slot to
        ' stay consistent.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser0, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbSM_User0_ClickSetup() Handles rpbSM_User0.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser0, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbSM_User0.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthlyUser0) & "..."
            fMain.mnuRpSM_User0.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthlyUser0) & "..."
        End If

    End Sub
    Private Sub rpbSM_User0_ClickRun() Handles rpbSM_User0.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser0, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbSM_User1_ClickLayout() Handles rpbSM_User1.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser1, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    ''' <summary>
    ''' The Handles clause binds this method to rpbSM_User1.ClickSetup. The method name takes no
    ''' part in event binding, so renaming the method changes nothing at run time.
    ''' </summary>
    Private Sub rpbSM_User1_ClickSetu() Handles rpbSM_User1.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser1, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            ' On a result of 1, the User1 slot refreshes its caption the same way as the other
            ' slots.
            rpbSM_User1.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthlyUser1) & "..."
            fMain.mnuRpSM_User1.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthlyUser1) & "..."
        End If
    End Sub
    Private Sub rpbSM_User1_ClickRun() Handles rpbSM_User1.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser1, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbSM_User2_ClickLayout() Handles rpbSM_User2.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser2, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbSM_User2_ClickSetup() Handles rpbSM_User2.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser2, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbSM_User2.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthlyUser2) & "..."
            fMain.mnuRpSM_User2.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthlyUser2) & "..."
        End If
    End Sub
    Private Sub rpbSM_User2_ClickRun() Handles rpbSM_User2.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser2, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbSM_User3_ClickLayout() Handles rpbSM_User3.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser3, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbSM_User3_ClickSetup() Handles rpbSM_User3.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser3, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbSM_User3.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthlyUser3) & "..."
            fMain.mnuRpSM_User3.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthlyUser3) & "..."
        End If
    End Sub
    Private Sub rpbSM_User3_ClickRun() Handles rpbSM_User3.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser3, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbSM_User4_ClickLayout() Handles rpbSM_User4.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser4, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbSM_User4_ClickSetup() Handles rpbSM_User4.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser4, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbSM_User4.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthlyUser4) & "..."
            fMain.mnuRpSM_User4.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthlyUser4) & "..."
        End If
    End Sub
    Private Sub rpbSM_User4_ClickRun() Handles rpbSM_User4.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser4, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbSM_User5_ClickLayout() Handles rpbSM_User5.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser5, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbSM_User5_ClickSetup() Handles rpbSM_User5.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser5, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbSM_User5.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthlyUser5) & "..."
            fMain.mnuRpSM_User5.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthlyUser5) & "..."
        End If
    End Sub
    Private Sub rpbSM_User5_ClickRun() Handles rpbSM_User5.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser5, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbSM_ByEmployee0_ClickLayout() Handles rpbSM_ByEmployee0.ClickLayout
        ' ByEmployee0 and ByEmployee1 use the same summary setup dialog as the User slots. Their
        ' setup differs from those slots only in the identifier and the captions it touches.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyByEmployee0, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbSM_ByEmployee0_ClickSetup() Handles rpbSM_ByEmployee0.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        ' The stack push, controller assignment, construction and ShowDialog(Me) keep the same
        ' order here as in every other semi-monthly setup.
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyByEmployee0, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbSM_ByEmployee0.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthlyByEmployee0) & "..."
            fMain.mnuRpSM_ByEmployee0.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthlyByEmployee0) & "..."
        End If
    End Sub
    Private Sub rpbSM_ByEmployee0_ClickRun() Handles rpbSM_ByEmployee0.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyByEmployee0, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbSM_ByEmployee1_ClickLayout() Handles rpbSM_ByEmployee1.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyByEmployee1, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbSM_ByEmployee1_ClickSetup() Handles rpbSM_ByEmployee1.ClickSetup
        Dim dialog As frmRpSM_Summary_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyByEmployee1, "**", 0, Nothing)
        dialog = New frmRpSM_Summary_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbSM_ByEmployee1.ButtonText = GetButtonText(cEnumR.RpIdentifier.SemiMonthlyByEmployee1) & "..."
            fMain.mnuRpSM_ByEmployee1.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.SemiMonthlyByEmployee1) & "..."
        End If
    End Sub
    Private Sub rpbSM_ByEmployee1_ClickRun() Handles rpbSM_ByEmployee1.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.SemiMonthlyByEmployee1, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    '================ COMBINED REPORTS

    Private Sub rpbCM_Overview_ClickLayout() Handles rpbCM_Overview.ClickLayout
        ' The combined handlers cover Overview, Income, TaxDed and User0 to User5, member for
        ' member with the semi-monthly group apart from the ByEmployee pair.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedOverview, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbCM_Overview_ClickSetup() Handles rpbCM_Overview.ClickSetup
        ' Combined setups declare and open frmRpCM_Combined_Setup instead of the semi-monthly
        ' dialog. The rest of the sequence is unchanged: push, set the controller, show with this
        ' form as owner, refresh on 1.
        Dim dialog As frmRpCM_Combined_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedOverview, "**", 0, Nothing)
        dialog = New frmRpCM_Combined_Setup
        If dialog.ShowDialog(Me) = 1 Then
            ' Combined captions also get the trailing "..." on both the button and the menu item.
            rpbCM_Overview.ButtonText = GetButtonText(cEnumR.RpIdentifier.CombinedOverview) & "..."
            fMain.mnuRpCM_Overview.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CombinedOverview) & "..."
        End If
    End Sub
    Private Sub rpbCM_Overview_ClickRun() Handles rpbCM_Overview.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedOverview, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbCM_Income_ClickLayout() Handles rpbCM_Income.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedIncome, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbCM_Income_ClickSetup() Handles rpbCM_Income.ClickSetup
        Dim dialog As frmRpCM_Combined_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedIncome, "**", 0, Nothing)
        dialog = New frmRpCM_Combined_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbCM_Income.ButtonText = GetButtonText(cEnumR.RpIdentifier.CombinedIncome) & "..."
            fMain.mnuRpCM_Income.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CombinedIncome) & "..."
        End If
    End Sub
    Private Sub rpbCM_Income_ClickRun() Handles rpbCM_Income.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedIncome, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbCM_TaxDed_ClickLayout() Handles rpbCM_TaxDed.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedTaxDed, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbCM_TaxDed_ClickSetup() Handles rpbCM_TaxDed.ClickSetup
        Dim dialog As frmRpCM_Combined_Setup
        go_FormStack.Push(Me)
        ' CombinedTaxDed is set before the combined dialog is constructed, so it is already the
        ' current controller while that dialog is built and shown.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedTaxDed, "**", 0, Nothing)
        dialog = New frmRpCM_Combined_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbCM_TaxDed.ButtonText = GetButtonText(cEnumR.RpIdentifier.CombinedTaxDed) & "..."
            fMain.mnuRpCM_TaxDed.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CombinedTaxDed) & "..."
        End If
    End Sub
    Private Sub rpbCM_TaxDed_ClickRun() Handles rpbCM_TaxDed.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedTaxDed, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbCM_User0_ClickLayout() Handles rpbCM_User0.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser0, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbCM_User0_ClickSetup() Handles rpbCM_User0.ClickSetup
        Dim dialog As frmRpCM_Combined_Setup
        go_FormStack.Push(Me)
        ' Each combined User slot sets its own CombinedUserN controller, and every setup handler
        ' here replaces go_RpController.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser0, "**", 0, Nothing)
        dialog = New frmRpCM_Combined_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbCM_User0.ButtonText = GetButtonText(cEnumR.RpIdentifier.CombinedUser0) & "..."
            fMain.mnuRpCM_User0.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CombinedUser0) & "..."
        End If
    End Sub
    Private Sub rpbCM_User0_ClickRun() Handles rpbCM_User0.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser0, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbCM_User1_ClickLayout() Handles rpbCM_User1.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser1, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbCM_User1_ClickSetup() Handles rpbCM_User1.ClickSetup
        Dim dialog As frmRpCM_Combined_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser1, "**", 0, Nothing)
        dialog = New frmRpCM_Combined_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbCM_User1.ButtonText = GetButtonText(cEnumR.RpIdentifier.CombinedUser1) & "..."
            fMain.mnuRpCM_User1.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CombinedUser1) & "..."
        End If
    End Sub
    Private Sub rpbCM_User1_ClickRun() Handles rpbCM_User1.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser1, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbCM_User2_ClickLayout() Handles rpbCM_User2.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser2, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbCM_User2_ClickSetup() Handles rpbCM_User2.ClickSetup
        Dim dialog As frmRpCM_Combined_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser2, "**", 0, Nothing)
        dialog = New frmRpCM_Combined_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbCM_User2.ButtonText = GetButtonText(cEnumR.RpIdentifier.CombinedUser2) & "..."
            fMain.mnuRpCM_User2.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CombinedUser2) & "..."
        End If
    End Sub
    Private Sub rpbCM_User2_ClickRun() Handles rpbCM_User2.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser2, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbCM_User3_ClickLayout() Handles rpbCM_User3.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser3, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbCM_User3_ClickSetup() Handles rpbCM_User3.ClickSetup
        Dim dialog As frmRpCM_Combined_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser3, "**", 0, Nothing)
        dialog = New frmRpCM_Combined_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbCM_User3.ButtonText = GetButtonText(cEnumR.RpIdentifier.CombinedUser3) & "..."
            ' The menu items for the combined slots live on fMain under mnuRpCM_ names, matching
            ' the mnuRpSM_ items of the semi-monthly group.
            fMain.mnuRpCM_User3.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CombinedUser3) & "..."
        End If
    End Sub
    Private Sub rpbCM_User3_ClickRun() Handles rpbCM_User3.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser3, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbCM_User4_ClickLayout() Handles rpbCM_User4.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser4, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbCM_User4_ClickSetup() Handles rpbCM_User4.ClickSetup
        Dim dialog As frmRpCM_Combined_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser4, "**", 0, Nothing)
        dialog = New frmRpCM_Combined_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbCM_User4.ButtonText = GetButtonText(cEnumR.RpIdentifier.CombinedUser4) & "..."
            fMain.mnuRpCM_User4.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CombinedUser4) & "..."
        End If
    End Sub
    Private Sub rpbCM_User4_ClickRun() Handles rpbCM_User4.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser4, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbCM_User5_ClickLayout() Handles rpbCM_User5.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser5, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    Private Sub rpbCM_User5_ClickSetup() Handles rpbCM_User5.ClickSetup
        Dim dialog As frmRpCM_Combined_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser5, "**", 0, Nothing)
        dialog = New frmRpCM_Combined_Setup
        If dialog.ShowDialog(Me) = 1 Then
            rpbCM_User5.ButtonText = GetButtonText(cEnumR.RpIdentifier.CombinedUser5) & "..."
            ' The last combined slot follows the same pattern: a result other than 1 leaves both
            ' captions as they were.
            fMain.mnuRpCM_User5.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.CombinedUser5) & "..."
        End If
    End Sub
    Private Sub rpbCM_User5_ClickRun() Handles rpbCM_User5.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CombinedUser5, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    '================= MONTHLY REPORTS

    Private Sub rpbMN_AddressList_ClickLayout() Handles rpbMN_AddressList.ClickLayout
        ' The monthly address list uses MonthlyAddressList for Layout, Setup and Run.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MonthlyAddressList, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    ''' <summary>
    ''' The Handles clause binds this method to rpbMN_AddressList.ClickSetup, and that clause alone
    ''' decides which button's event triggers it.
    ''' </summary>
    Private Sub rpbSM_AddressList_ClickSetup() Handles rpbMN_AddressList.ClickSetup
        Dim dialog As frmRpMN_Management_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MonthlyAddressList, "**", 0, Nothing)
        ' Monthly setups open frmRpMN_Management_Setup after the usual push onto go_FormStack and
        ' controller assignment.
        dialog = New frmRpMN_Management_Setup
        If dialog.ShowDialog(Me) = 1 Then
            ' Monthly captions are set to the helper text exactly as returned, without the "..."
            ' that the semi-monthly and combined setups append. On a result of 1 the trailing
            ' marker therefore never appears here.
            rpbMN_AddressList.ButtonText = GetButtonText(cEnumR.RpIdentifier.MonthlyAddressList)
            fMain.mnuRpMN_AddressList.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.MonthlyAddressList)
        End If
    End Sub
    Private Sub rpbMN_AddressList_ClickRun() Handles rpbMN_AddressList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MonthlyAddressList, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbMN_BirthdayList_ClickLayout() Handles rpbMN_BirthdayList.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MonthlyBirthdayList, "**", 0, Nothing)
        Me.RpLayout()
    End Sub
    ''' <summary>
    ''' The Handles clause binds this method to rpbMN_BirthdayList.ClickSetup. It repeats the
    ''' address-list sequence with MonthlyBirthdayList.
    ''' </summary>
    Private Sub rpbSM_BirthdayList_ClickSetup() Handles rpbMN_BirthdayList.ClickSetup
        Dim dialog As frmRpMN_Management_Setup
        go_FormStack.Push(Me)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MonthlyBirthdayList, "**", 0, Nothing)
        dialog = New frmRpMN_Management_Setup
        If dialog.ShowDialog(Me) = 1 Then
            ' As for the address list, the birthday-list button and menu item receive the helper
            ' text with nothing appended.
            rpbMN_BirthdayList.ButtonText = GetButtonText(cEnumR.RpIdentifier.MonthlyBirthdayList)
            fMain.mnuRpMN_BirthdayList.Text = clsRpSupport.GetTitleText(cEnumR.RpIdentifier.MonthlyBirthdayList)
        End If
    End Sub
    Private Sub rpbMN_BirthdayList_ClickRun() Handles rpbMN_BirthdayList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MonthlyBirthdayList, "**", 0, Nothing)
        Me.RpRun()
    End Sub

    Private Sub rpbMN_LastRaise_ClickLayout() Handles rpbMN_LastRaise.ClickLayout
        ' The LastRaise Layout takes the same two steps as every Layout handler: replace
        ' go_RpController with a controller for MonthlyLastRaises, then call RpLayout.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.MonthlyLastRaises, "**", 0, Nothing)
        Me.RpLayout()
    End Sub

End Class
