' Routes the main form's worksheet, action and report menu clicks to the code that does the work.
' All handlers except the invoice-number and invoice-notes ones first call clsCMain.ClearAllForms
' and stop when it returns False. After that check, a handler opens a selection form, starts an
' action object, or puts a new clsRpController with a numeric report code into the shared
' go_RpController and calls Process. The invoice items reach a separate assembly in the program
' folder through PeltaNoType and use its forms and report objects late-bound. Option Strict Off is
' what allows those Object results to be called by member name at run time.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support
Imports System.Management

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '- Employee Worksheets Menu
    '---------------------------------------------------------------------------------------
    Public Sub mnuEmWorksheet_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' ClearAllForms decides whether the handler may go on; a False result ends the click with
        ' nothing opened. This sub is Public and has no Handles clause, so it runs only when wired
        ' with AddHandler or called directly.
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' A new selection form is created on each click and shown modeless with no MdiParent, so
        ' it opens as a top-level window; the With block keeps no reference to it once Show
        ' returns.
        With New frmEmWorksheetSel()
            .Show()
        End With
    End Sub
    ''' <summary>
    ''' Built like mnuEmWorksheet_Click: Public, no Handles clause, so it runs only through
    ''' AddHandler or a direct call, and it opens a fresh frmRcWorksheetSel as a top-level window.
    ''' </summary>
    Public Sub mnuRcWorksheet_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not clsCMain.ClearAllForms Then Exit Sub
        With New frmRcWorksheetSel()
            .Show()
        End With
    End Sub

    '- Action Menu
    '---------------------------------------------------------------------------------------
    'Make Direct Deposit
    '---------------------------------------------------------------------------------------
    Private Sub mnuActDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActDD.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Unlike the New forms elsewhere in this file, this goes through the shared
        ' frmDDSel.DefInstance accessor, so that accessor decides which form object is shown.
        frmDDSel.DefInstance.Show()
    End Sub

    'Reconcile checkbook
    '---------------------------------------------------------------------------------------
    Private Sub mnuActReconcile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActReconcile.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The constructor gets False, and SetAccount is the only call made on the object; nothing
        ' keeps a reference to it after the With block.
        With New clsCkReconcile(False)
            .SetAccount()
        End With
    End Sub

    'Enter Paycheck Information Remotely
    '---------------------------------------------------------------------------------------
    Private Sub mnuActRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActRemote.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' cRm.Init runs before frmRmMenu is constructed and shown, so whatever it sets up is
        ' already in place while the form loads.
        Call cRm.Init()
        With New frmRmMenu()
            ' Setting MdiParent to gu_Core.fPrimary before Show opens the remote-entry menu as an
            ' MDI child of that window rather than as a separate top-level form.
            .MdiParent = gu_Core.fPrimary
            .Show()
        End With
    End Sub

    'Run Invoice and Billing Program: the invoicing module (PeltaNo.dll, beside this program), its invoice list
    '---------------------------------------------------------------------------------------
    Private Sub mnuActExternalInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActExternalInvoice.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Only FileNotFoundException becomes a warning box, which is what Assembly.LoadFrom throws
        ' when the assembly file is absent from the startup folder. A wrong type name (GetType is
        ' told to throw) or an exception inside the form's constructor still propagates from this
        ' handler.
        Try
            ' CreateInstance with the two Integer zeros binds to a public constructor of
            ' frmInvList that takes two arguments. The returned Object is then shown through late
            ' binding, which depends on Option Strict Off.
            Activator.CreateInstance(PeltaNoType("frmInvList"), 0, 0).Show()
        Catch ue As System.IO.FileNotFoundException
            MessageBox.Show("The invoicing program is not available.", "No Invoice Program", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    'Invoice numbers activity of the company or of every company (global numbering)
    Private Sub mnuInvNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCoInvNum.Click, mnuGlbInvNum.Click
        ' Instance Or NonPublic lets CreateInstance reach a non-public constructor of
        ' frmPrintInvoices. Its single argument depends on which menu raised the event:
        ' mnuGlbInvNum passes GlobalInv and mnuCoInvNum passes CompanyLevel. ShowDialog blocks
        ' until the form closes, and no ClearAllForms call comes before it.
        Activator.CreateInstance(PeltaNoType("frmPrintInvoices"), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, _
            New Object() {If(sender Is mnuGlbInvNum, cEnumB.InvLevel.GlobalInv, cEnumB.InvLevel.CompanyLevel)}, Nothing).ShowDialog()
    End Sub

    'Invoice notes report of the company
    Private Sub mnuCoNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCoNotes.Click
        ' The report object is built through a non-public constructor with the BR identifier and
        ' 0. It is held as Object, so ReSet, Generate and Display below are resolved at run time.
        Dim lo_Rp As Object = Activator.CreateInstance(PeltaNoType("clsRpInvCont"), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, _
            New Object() {cEnumB.InvIdentRL.BR, 0}, Nothing)
        ' This sets the go_RpController field of the other assembly's modMain, which is a
        ' different field from the go_RpController this file assigns. The field is Shared, so
        ' SetValue takes Nothing as its target. It is assigned before the three report calls, so
        ' it already refers to this report while they run. GetField with no flags finds only a
        ' public field; if none matches it returns Nothing and SetValue throws.
        PeltaNoType("modMain").GetField("go_RpController").SetValue(Nothing, lo_Rp)
        ' The calls run strictly left to right, so Display always follows a ReSet and a Generate
        ' on the same object.
        lo_Rp.ReSet() : lo_Rp.Generate() : lo_Rp.Display()
    End Sub

    ''' <summary>
    ''' Returns a type from the invoicing assembly by prefixing as_Name with the namespace in the
    ''' string, e.g. "frmInvList" becomes that namespace plus ".frmInvList". GetType's True argument
    ''' makes an unknown name throw TypeLoadException instead of returning Nothing. Every caller
    ''' goes through here on each click, so the assembly file is looked up again per use.
    ''' </summary>
    Private Function PeltaNoType(ByVal as_Name As String) As System.Type
        ' LoadFrom needs a path, and combining it with Application.StartupPath ties the lookup to
        ' the executable's folder instead of the current directory.
        Return Reflection.Assembly.LoadFrom(System.IO.Path.Combine(Application.StartupPath, "PeltaNo.dll")).GetType("PeltaNo." & as_Name, True)
    End Function

    '- Reports Menu
    '---------------------------------------------------------------------------------------
    '- Reports > Payrolls
    '---------------------------------------------------------------------------------------
    '   >  Pay Dates List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpPD_PayDates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpPD_PayDates.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Each report handler replaces go_RpController with a new clsRpController and then calls
        ' Process on it. The first argument is the report code, and the "1 *" prefix leaves it
        ' unchanged, so this is plain 100. The remaining "**", 0 and Nothing arguments are
        ' identical in every report handler in this file, so the code is the only thing that
        ' selects the report.
        go_RpController = New clsRpController(1 * 100, "**", 0, Nothing)
        ' Process is called through the shared field instead of a local, so the controller stays
        ' reachable through go_RpController after the handler returns.
        go_RpController.Process()
    End Sub
    '  >  Pay Day Totals
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpPD_Totals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpPD_Totals.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Pay Day Totals uses 101, the next payroll code after the Pay Dates list; its 1099
        ' counterpart further down is 111.
        go_RpController = New clsRpController(1 * 101, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Deposit List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpPD_Deposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpPD_Deposit.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Deposit List is 102, and the 1099 Deposit List below uses 112, ten higher.
        go_RpController = New clsRpController(1 * 102, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  General Ledger Voucher List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpPD_GeneralLedger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpPD_GeneralLedger.Click, mnuRp1099PD_GeneralLedger.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The second Handles entry attaches the 1099 General Ledger item here too, so both menus
        ' run code 103 through this one handler, and no separate 1099 code appears for it.
        go_RpController = New clsRpController(1 * 103, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '  >  General Ledger - Departments
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpPD_GLDept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpPD_GLDept.Click, mnuRp1099PD_GLDept.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Also serves the 1099 Departments item through its second Handles entry. Both menus get
        ' code 108, which is numerically after 106 and 107 even though the handler sits earlier in
        ' the file.
        go_RpController = New clsRpController(1 * 108, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '  >  Summary Listing
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpPD_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpPD_Summary.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Summary Listing is 104; the 1099 Summary Listing below uses 114.
        go_RpController = New clsRpController(1 * 104, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Detail Listing
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpPD_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpPD_Details.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Detail Listing is 105, matched by 115 for the 1099 menu.
        go_RpController = New clsRpController(1 * 105, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Check Register (Laser) Record List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpPD_Records_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpPD_Records.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Record List is 106; the 1099 Check Record List uses 116.
        go_RpController = New clsRpController(1 * 106, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '  > Laser Check and Register 
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpPD_CheckRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpPD_CheckRegister.Click, mnuRp1099PD_CheckRegister.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The 1099 Check Register item is wired here as well, so both menus run 107 and share any
        ' change made to this handler.
        go_RpController = New clsRpController(1 * 107, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '- Reports > Taxes
    '---------------------------------------------------------------------------------------
    '   >  Status Report
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_Status_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_Status.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The regular tax reports use even codes, 1000, 1002 and 1004, for Status and the two
        ' liability reports. The 1099 tax handlers at the end of the file use the odd codes just
        ' above each one.
        go_RpController = New clsRpController(1 * 1000, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Liability by Deposit
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_LiabilityByDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_LiabilityByDeposit.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Liability by Deposit is 1002; the 1099 version uses 1003.
        go_RpController = New clsRpController(1 * 1002, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Liability by Tax
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_LiabilityByTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_LiabilityByTax.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Liability by Tax is 1004, paired with 1005 in the 1099 menu.
        go_RpController = New clsRpController(1 * 1004, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  State Reports worksheet
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_StateReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_StateReports.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The state worksheet uses 1200 and the local worksheet below uses 1600, both outside the
        ' 1000 to 1140 span used by the federal items around them.
        go_RpController = New clsRpController(1 * 1200, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Local Reports worksheet
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_LocalReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_LocalReports.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Code 1600 goes to the local worksheet. Like every other report code here, it reaches
        ' clsRpController unchanged because of the "1 *" prefix.
        go_RpController = New clsRpController(1 * 1600, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '  >  Federal Unemployment Insurance Return 940
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_FUTA_940_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_FUTA_940.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The unemployment group runs 1101 to 1104: 940 is 1101, 940EZ 1102, the exempt list 1103
        ' and the wage summary 1104.
        go_RpController = New clsRpController(1 * 1101, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '  > Federal Unemployment Insurance Return 940EZ
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_FUTA_940EZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_FUTA_940EZ.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' 940EZ is 1102, one above the plain 940 handler.
        go_RpController = New clsRpController(1 * 1102, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Federal Unemployment Wage Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_FUTA_WageList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_FUTA_WageList.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The wage summary is 1104 even though it appears in the file before the exempt list,
        ' which is 1103, so read codes by value and not by position.
        go_RpController = New clsRpController(1 * 1104, "**", 0, Nothing)
        go_RpController.Process()
    End Sub


    '  >  Federal Unemployment Exempt Wages List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_FUTA_ExemptList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_FUTA_ExemptList.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The exempt wages list is 1103.
        go_RpController = New clsRpController(1 * 1103, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '  >  Employer's Quarterly Federal Tax Return 941
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_Form941_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_Form941.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Company Type is read from the company's Federal settings, with CStr(0), the text "0", as
        ' the third argument, and CInt needs the result to be numeric text. Values 1, 2 and 3
        ' select 1106, 1108 and 1109, and any other value, including 0, falls to 1105. For
        ' example, a stored "2" becomes the integer 2 and yields report 1108. No branch produces
        ' 1107.
        Select Case CInt(go_Company.GetSetting("Federal", "Company Type", CStr(0)))
            Case 1 : go_RpController = New clsRpController(1 * 1106, "**", 0, Nothing)
            Case 2 : go_RpController = New clsRpController(1 * 1108, "**", 0, Nothing)
            Case 3 : go_RpController = New clsRpController(1 * 1109, "**", 0, Nothing)
            Case Else : go_RpController = New clsRpController(1 * 1105, "**", 0, Nothing)
        End Select
        ' Every branch of the Select, Case Else included, assigns go_RpController, so a single
        ' Process call after it covers all company types.
        go_RpController.Process()

    End Sub
    '  >  Employer's Annual Federal W-2 copies A, and C 
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_FormW2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_FormW2.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' W-2 is 1120, and the W-3 transmittal below is 1121.
        go_RpController = New clsRpController(1 * 1120, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '  >   Federal Form W3 - Transmittal form for W-2
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_FormW3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_FormW3.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' 1121 is the W-3 code, one above the W-2 code.
        go_RpController = New clsRpController(1 * 1121, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '  >  Auxillary Tax Reports
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTX_AuxReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTX_AuxReports.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The auxiliary tax reports use 1140, the highest code in the federal group here.
        go_RpController = New clsRpController(1 * 1140, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '- Reports > Deductions
    '---------------------------------------------------------------------------------------
    '   >  Status Report
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDN_Status_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDN_Status.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Deduction reports mirror the tax group's layout starting from 1800, stepping by two:
        ' Status 1800, by Deposit 1802, by Deduction 1804, Retirement 1806.
        go_RpController = New clsRpController(1 * 1800, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Liability by Deposit
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDN_LiabilityByDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDN_LiabilityByDeposit.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Liability by Deposit for deductions is 1802, just as the tax version is 1002.
        go_RpController = New clsRpController(1 * 1802, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Liability by Deduction
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDN_LiabilityByDeduction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDN_LiabilityByDeduction.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Liability by Deduction is 1804.
        go_RpController = New clsRpController(1 * 1804, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Retirement list
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDN_Retirement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDN_Retirement.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The retirement list uses 1806, the last even step of the deduction group.
        go_RpController = New clsRpController(1 * 1806, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '   >  Overview
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_Overview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_Overview.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The summary group starts at 300. The fixed reports use 300 to 302, the six user-defined
        ' items use 310 to 315, and the two employee reports use 320 and 321. The digit in each
        ' user menu name is added to 310, e.g. mnuRpSM_User3 gives 310 + 3 = 313.
        go_RpController = New clsRpController(1 * 300, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Income BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_Income_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_Income.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Income summary is 301.
        go_RpController = New clsRpController(1 * 301, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Tax & Ded BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_TaxDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_TaxDed.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Tax and deduction summary is 302.
        go_RpController = New clsRpController(1 * 302, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#1 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_User0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_User0.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' User0 maps to 310. The zero-based menu digit matches the offset from 310 even though the
        ' heading above counts from #1.
        go_RpController = New clsRpController(1 * 310, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#2 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_User1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_User1.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 311, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#3 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_User2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_User2.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 312, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#4 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_User3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_User3.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' mnuRpSM_User3 gives 313, the example worked through at the Overview handler.
        go_RpController = New clsRpController(1 * 313, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#5 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_User4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_User4.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 314, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#6 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_User5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_User5.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' User5 gives 315, the top of the user-defined range for this group.
        go_RpController = New clsRpController(1 * 315, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '   >  Employee - Balance Sheet
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_ByEmployee0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_ByEmployee0.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Employee balance sheet uses 320, and the income statement below uses 321.
        go_RpController = New clsRpController(1 * 320, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '   >  Employee - Income Statement
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpSM_ByEmployee1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpSM_ByEmployee1.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' 321 is the employee income statement, the last summary code used here.
        go_RpController = New clsRpController(1 * 321, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '- Reports > Common Stock
    '---------------------------------------------------------------------------------------
    '   >  Overview
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpCM_Overview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpCM_Overview.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Common Stock follows the summary group's layout shifted by 100: Overview 400, Income
        ' 401, Tax & Ded 402, and user-defined items 410 to 415 using the same digit rule.
        go_RpController = New clsRpController(1 * 400, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Income BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpCM_Income_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpCM_Income.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 401, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Tax & Ded BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpCM_TaxDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpCM_TaxDed.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 402, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#1 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpCM_User0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpCM_User0.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' User0 under Common Stock is 410, and each later user item adds its menu digit.
        go_RpController = New clsRpController(1 * 410, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#2 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpCM_User1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpCM_User1.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 411, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#3 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpCM_User2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpCM_User2.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 412, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#4 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpCM_User3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpCM_User3.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 413, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#5 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpCM_User4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpCM_User4.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 414, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined#6 BS - Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpCM_User5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpCM_User5.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' User5 gives 415.
        go_RpController = New clsRpController(1 * 415, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '- Reports > Miscellaneous
    '---------------------------------------------------------------------------------------
    '   >  Address List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_AddressList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_AddressList.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Miscellaneous lists use 500 to 505 for the fixed reports and 510 to 515 for the
        ' user-defined ones. Address List is 500, Birthday 501 and Last Raise 502.
        go_RpController = New clsRpController(1 * 500, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '   >  Birthday List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_BirthdayList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_BirthdayList.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 501, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '   >  Last Raise List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_LastRaise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_LastRaise.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 502, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #0 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_User0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_User0.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' User-defined Miscellaneous lists start at 510 with the same menu-digit rule, e.g. User4
        ' gives 514.
        go_RpController = New clsRpController(1 * 510, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #1 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_User1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_User1.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 511, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #2 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_User2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_User2.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 512, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #3 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_User3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_User3.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 513, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #4 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_User4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_User4.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 514, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #5 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_User5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_User5.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 515, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Education List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_Education_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_Education.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Education is 505 and sits after the user-defined handlers, and New Hire (503) and
        ' Terminated (504) follow it. The order in the file does not match the numeric order.
        go_RpController = New clsRpController(1 * 505, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '   >  New Hire List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_NewHire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_NewHire.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' New Hire uses 503.
        go_RpController = New clsRpController(1 * 503, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Terminated Employees List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpMN_Terminated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpMN_Terminated.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Terminated employees use 504, which completes 500 to 505.
        go_RpController = New clsRpController(1 * 504, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '- Reports > Departments and Job Codes
    '---------------------------------------------------------------------------------------
    '   >  Department
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDP_Department_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDP_Department.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Department is 600, Job Code 601, and the user-defined lists below run 610 to 615 by menu
        ' digit.
        go_RpController = New clsRpController(1 * 600, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  JobCode
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDP_JobCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDP_JobCode.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 601, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #0 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDP_User0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDP_User0.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' User0 for departments is 610.
        go_RpController = New clsRpController(1 * 610, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #1 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDP_User1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDP_User1.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 611, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #2 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDP_User2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDP_User2.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 612, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #3 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDP_User3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDP_User3.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 613, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #4 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDP_User4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDP_User4.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        go_RpController = New clsRpController(1 * 614, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  UserDefined #5 List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpDP_User5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpDP_User5.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' User5 for departments is 615.
        go_RpController = New clsRpController(1 * 615, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '- Reports > Leave
    '---------------------------------------------------------------------------------------
    '   >  Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpLV_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpLV_Summary.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Leave reports use 2300 for Summary, 2302 for Balances and 2303 for Details; no handler
        ' here passes 2301.
        go_RpController = New clsRpController(1 * 2300, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Balances
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpLV_Balances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpLV_Balances.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Balances is 2302.
        go_RpController = New clsRpController(1 * 2302, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Details
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpLV_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpLV_Details.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Details is 2303.
        go_RpController = New clsRpController(1 * 2303, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '- Reports > Time and Materials
    '---------------------------------------------------------------------------------------
    '   >  Date List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTM_Dates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTM_Dates.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Time and Materials uses 2400 to 2403 for the Date List, Daily, By Employee and Summary
        ' reports, and 2450 for the certified report.
        go_RpController = New clsRpController(1 * 2400, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Daily Report
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTM_Daily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTM_Daily.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The daily report is 2401.
        go_RpController = New clsRpController(1 * 2401, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '   >  By Employee
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTM_ByEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTM_ByEmployee.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' By Employee is 2402.
        go_RpController = New clsRpController(1 * 2402, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '   >  Summary
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTM_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTM_Summary.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The summary is 2403.
        go_RpController = New clsRpController(1 * 2403, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '   >  Certified Time Report
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpTM_Certified_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpTM_Certified.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The certified time report is 2450, set apart from the 2400 to 2403 block.
        go_RpController = New clsRpController(1 * 2450, "**", 0, Nothing)
        go_RpController.Process()

    End Sub

    '- Reports > Other
    '---------------------------------------------------------------------------------------
    '   >  Company - Setup
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpOT_CoList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpOT_CoList.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The Other reports use 1901 for company setup, 1902 for company notes and 1904 for the
        ' address directory. Abbreviations uses 1903 but sits further down, and the employee
        ' reports use 1910 and 1911.
        go_RpController = New clsRpController(1 * 1901, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '  >  Company - Notes
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpOT_CoNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpOT_CoNotes.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Company notes use 1902.
        go_RpController = New clsRpController(1 * 1902, "**", 0, Nothing)
        go_RpController.Process()
    End Sub

    '  >  Company - Address Directory
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpOT_CoAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpOT_CoAddress.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The address directory is 1904.
        go_RpController = New clsRpController(1 * 1904, "**", 0, Nothing)
        go_RpController.Process()
    End Sub


    '  >  Employee - Setup
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpOT_EmSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpOT_EmSetup.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Employee setup is 1910, starting the employee part of this group.
        go_RpController = New clsRpController(1 * 1910, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Employee - Notes
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpOT_EmNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpOT_EmNotes.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Employee notes use 1911.
        go_RpController = New clsRpController(1 * 1911, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Abbreviations
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpOT_Abbreviations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpOT_Abbreviations.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Abbreviations is 1903, between the company codes 1902 and 1904 even though it appears
        ' after the employee handlers.
        go_RpController = New clsRpController(1 * 1903, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Consolidated Reports
    '---------------------------------------------------------------------------------------
    Private Sub mnuRpConsolidated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRpConsolidated.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Consolidated reports do not set go_RpController here. frmRpCON_Sel is created and shown
        ' modeless as a top-level window, and any report it starts is up to that form.
        With New frmRpCON_Sel()
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' Opens the stack-set selection form inside this main form, because MdiParent is Me, whereas
    ''' the worksheet and consolidated selection forms above are shown with no parent.
    ''' </summary>
    Private Sub mnuRpStackSets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRpStackSets.Click


        'Check all open forms and close any but this one
        '----------------------------------------------------------------------------
        If Not clsCMain.ClearAllForms Then Exit Sub
        'Instantiate the Reports Page Form
        '----------------------------------------------------------------------------
        With New frmRpStackSetSel()
            ' Assigning MdiParent only works when the parent form is an MDI container, and
            ' WinForms throws otherwise. It is set before Show so the form opens as a child from
            ' the start.
            .MdiParent = Me

            .Show()
        End With

    End Sub

    '- Reports > 1099
    '---------------------------------------------------------------------------------------
    '- Reports > 1099 > Payrolls
    '---------------------------------------------------------------------------------------
    '   >  Pay Dates List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRp1099PD_PayDates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRp1099PD_PayDates.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The 1099 payroll codes are written without the "1 *" prefix but follow one rule: each is
        ' the matching regular payroll code plus ten. Pay Dates, for example, is 110 against 100.
        go_RpController = New clsRpController(110, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Pay Day Totals
    '---------------------------------------------------------------------------------------
    Private Sub mnuRp1099PD_Totals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRp1099PD_Totals.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Pay Day Totals for 1099 is 111, from 101 plus ten.
        go_RpController = New clsRpController(111, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Deposit List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRp1099PD_Deposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRp1099PD_Deposit.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The 1099 Deposit List is 112.
        go_RpController = New clsRpController(112, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Summary Listing
    '---------------------------------------------------------------------------------------
    Private Sub mnuRp1099PD_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRp1099PD_Summary.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' 113 is skipped, because the 1099 General Ledger item runs the regular handler with 103.
        ' Summary Listing here is 114.
        go_RpController = New clsRpController(114, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Detail Listing
    '---------------------------------------------------------------------------------------
    Private Sub mnuRp1099PD_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRp1099PD_Details.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The 1099 Detail Listing is 115, from 105 plus ten.
        go_RpController = New clsRpController(115, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Check Record List
    '---------------------------------------------------------------------------------------
    Private Sub mnuRp1099PD_Records_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRp1099PD_Records.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The 1099 Check Record List is 116.
        go_RpController = New clsRpController(116, "**", 0, Nothing)
        go_RpController.Process()
    End Sub


    '- Reports > 1099 > Taxes
    '---------------------------------------------------------------------------------------
    '   >  Status Report
    '---------------------------------------------------------------------------------------
    Private Sub mnuRp1099TX_Status_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRp1099TX_Status.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' The 1099 tax codes are the regular tax codes plus one, so Status here is 1001 against
        ' 1000 in the regular tax menu.
        go_RpController = New clsRpController(1 * 1001, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Liability by Deposit
    '---------------------------------------------------------------------------------------
    Private Sub mnuRp1099TX_LiabilityByDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRp1099TX_LiabilityByDeposit.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Liability by Deposit for 1099 is 1003, from 1002 plus one.
        go_RpController = New clsRpController(1 * 1003, "**", 0, Nothing)
        go_RpController.Process()
    End Sub
    '  >  Liability by Tax
    '---------------------------------------------------------------------------------------
    Private Sub mnuRp1099TX_LiabilityByTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRp1099TX_LiabilityByTax.Click
        If Not clsCMain.ClearAllForms Then Exit Sub
        ' Liability by Tax for 1099 is 1005, paired with 1004 in the regular tax section.
        go_RpController = New clsRpController(1 * 1005, "**", 0, Nothing)
        go_RpController.Process()
    End Sub


End Class
