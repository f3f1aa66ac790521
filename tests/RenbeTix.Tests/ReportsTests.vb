Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' 014 N06P's reports: a company made through the new-company form, one employee (015's clsEm) and
''' two pays (015's clsPy), then the report items run through clsRpController as the Reports menu
''' runs them, their figures read from the report's rows and their pages drawn through the
''' controller's PrintPage onto bitmaps.
''' </summary>
<Collection("Windows")>
Public Class ReportsTests

  Private Shared ReadOnly PayDate1 As Date = #1/16/2026#
  Private Shared ReadOnly PayDate2 As Date = #1/30/2026#

  ''' <summary>
  ''' The main program behind the activation check, with a new Jet company made, listed and opened
  ''' as the new-company form does it (its company setup window, which that form opens next, is
  ''' left out).
  ''' </summary>
  Private Shared Sub NewCompany(ByVal as_Name As String)
    ' A test before this one may have closed the main window.
    If RenbeTix.modMain.fMain.IsDisposed Then RenbeTix.modMain.fMain = New RenbeTix.frmMain
    MainProgramTests.StartMain()
    Dim lo_Pg As RenbeTix.Common.cProgram = RenbeTix.modMain.go_Program
    Dim ls_File As String = IO.Path.Combine(lo_Pg.Persisted.JETCommonFolder, "Pay1.D06")
    Assert.Equal(cEnumB.NewCoStatus.OK, New RenbeTix.Database.cDbCompany().CreateJet(as_Name, lo_Pg.Version, ls_File))
    RenbeTix.Company.cCo.AddToCmn(as_Name, ls_File, 0, lo_Pg.Connection)
    Assert.Equal(cEnumB.OpenCoResults.Success, RenbeTix.clsCMain.OpenCompany(cEnumB.OpenCoCaller.OpenCoCreate, 0, ls_File))
    RenbeTix.clsPMain.Init()
    Application.DoEvents()
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
    Assert.True(RenbeTix.modMain.fMain.mnuReports.Enabled)
  End Sub

  ''' <summary>One pay of an employee's hourly income, with any leave earned and used typed in, computed and saved as the payroll screen saves it.</summary>
  Private Shared Function Pay(ByVal ai_IdEm As Integer, ByVal ad_PayDate As Date, ByVal an_Hours As Decimal, ByVal an_Rate As Decimal,
                             Optional ByVal an_LvEarned As Decimal = 0, Optional ByVal an_LvUsed As Decimal = 0,
                             Optional ByVal an_Fringe As Decimal = 0, Optional ByVal an_Reimbursed As Decimal = 0) As N06S.clsPy
    Dim lo_Py As New N06S.clsPy(ad_PayDate, ad_PayDate.AddDays(-13), ad_PayDate, ai_IdEm)
    Dim lb_Found As Boolean = False
    lo_Py.PayByJob = False
    For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
      If lo_Inc.Calculation = cEnum.IncCalculation.Hourly And Not lb_Found Then
        lo_Inc.Hours = an_Hours
        lo_Inc.Rate = an_Rate
        lb_Found = True
      End If
      ' The new company's Fringe Benefits and Non-Taxed Reimbursements, typed in.
      If lo_Inc.Title = "Fringe Benefits" Then lo_Inc.Amount = an_Fringe
      If lo_Inc.Title = "Non-Taxed Reimbursements" Then lo_Inc.Amount = an_Reimbursed
    Next
    Assert.True(lb_Found)
    lo_Py.Calculate(True)
    lo_Py.Calculate(False)
    For Each lo_Lv As N06S.clsPyLv In lo_Py.LvAL
      lo_Lv.Amount = If(lo_Lv.UseEarn = cEnum.LvUseEarn.Earn, an_LvEarned, an_LvUsed)
    Next
    lo_Py.Save()
    Return lo_Py
  End Function

  ''' <summary>A company with one employee paid twice in January 2026 (40 h and 30 h at 20.00).</summary>
  Friend Shared Function CompanyWithTwoPayrolls() As N06S.clsPy()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.Save()
    Return New N06S.clsPy() {Pay(lo_Em.Id, PayDate1, 40D, 20D), Pay(lo_Em.Id, PayDate2, 30D, 20D)}
  End Function

  ''' <summary>The report as its menu item makes it, over the dates its setup would give, generated.</summary>
  ''' <summary>The new company's Fringe Benefits and Non-Taxed Reimbursements, given to an employee as its income window adds them.</summary>
  Private Shared Sub AddFringeAndReimbursements(ByVal ao_Em As N06S.clsEm)
    For Each ls_Title As String In {"Fringe Benefits", "Non-Taxed Reimbursements"}
      ao_Em.IncAL.Add(New N06S.clsEmInc(ao_Em.Id, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoInc WHERE Title = ?", ls_Title))))
    Next
  End Sub

  Friend Shared Function Generate(ByVal ae_Id As cEnumR.RpIdentifier, ByVal ad_Start As Date, ByVal ad_End As Date) As RenbeTix.clsRpController
    RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(ae_Id, "**", 0, Nothing)
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    lo_Rp.DateStart = ad_Start
    lo_Rp.DateEnd = ad_End
    lo_Rp.Generate()
    Return lo_Rp
  End Function

  ''' <summary>Every page the controller's PrintPage draws, onto letter-size bitmaps.</summary>
  Friend Shared Function DrawPages(ByVal ao_Rp As RenbeTix.clsRpController) As List(Of Bitmap)
    Dim lo_Pages As New List(Of Bitmap)
    Dim lo_MakePage As MethodInfo = GetType(RenbeTix.clsRpController).GetMethod("MakePage", BindingFlags.NonPublic Or BindingFlags.Instance)
    Dim lo_Settings As New PageSettings
    Dim lb_More As Boolean = True
    ' The report window the menu item opens, its preview on the report's document.
    ao_Rp.Display()
    Application.DoEvents()
    Dim lo_Window As RenbeTix.frmReport = Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last()
    Assert.Same(ao_Rp.mo_PDoc, lo_Window.ppv.Document)
    ao_Rp.MeasurePages = True
    ao_Rp.PrintIndex = 0
    ao_Rp.PrintSubIndex = 0
    ' The preview has run the report's sections to their end; they start again, as a print does.
    ao_Rp.PrintFamilyA = 0
    ao_Rp.PrintIndexA = 0
    ao_Rp.PageNumber = 0
    ao_Rp.TotalPages = 0
    Do While lb_More
      Dim lo_Bmp As New Bitmap(850, 1100)
      Using lo_G As Graphics = Graphics.FromImage(lo_Bmp)
        lo_G.Clear(Color.White)
        Dim lo_Args As New PrintPageEventArgs(lo_G, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), lo_Settings)
        lo_MakePage.Invoke(ao_Rp, New Object() {ao_Rp.mo_PDoc, lo_Args})
        lb_More = lo_Args.HasMorePages
      End Using
      lo_Pages.Add(lo_Bmp)
      Assert.True(lo_Pages.Count < 50, "the report keeps asking for pages")
    Loop
    lo_Window.Close()
    Return lo_Pages
  End Function

  ''' <summary>The rows a report class keeps for its pages (a Private Shared list of Structures), as title and amount.</summary>
  Friend Shared Function Rows(ByVal ao_Class As Type, ByVal as_Field As String) As Dictionary(Of String, Decimal)
    Dim lo_List As ArrayList = CType(ao_Class.GetField(as_Field, BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
    Dim lo_Rows As New Dictionary(Of String, Decimal)
    For Each lo_Row As Object In lo_List
      Dim lo_T As Type = lo_Row.GetType
      lo_Rows(CStr(lo_T.GetField("Family").GetValue(lo_Row)) & ":" & CStr(lo_T.GetField("Title").GetValue(lo_Row))) = CDec(lo_T.GetField("Amount").GetValue(lo_Row))
    Next
    Return lo_Rows
  End Function

  Friend Shared Function Inked(ByVal ao_Bmp As Bitmap) As Boolean
    For li_Y As Integer = 0 To ao_Bmp.Height - 1 Step 4
      For li_X As Integer = 0 To ao_Bmp.Width - 1 Step 2
        If ao_Bmp.GetPixel(li_X, li_Y).R < 128 Then Return True
      Next
    Next
    Return False
  End Function

  <Fact>
  Public Sub PayrollTotalsReportAddsUpTwoPayrolls()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    Assert.Equal(800D, la_Py(0).GrossPay)
    Assert.Equal(600D, la_Py(1).GrossPay)

    Dim lo_Rp As RenbeTix.clsRpController = Generate(cEnumR.RpIdentifier.PD_Totals, #1/1/2026#, #1/31/2026#)
    Assert.True(lo_Rp.PermissionOK)
    Assert.Equal("Payroll Totals Report", lo_Rp.Title)
    Dim lo_Rows As Dictionary(Of String, Decimal) = Rows(GetType(RenbeTix.clsRpPD_Totals), "mo_RpDataAL")
    Assert.Equal(1400D, lo_Rows("1:Total Income:"))
    Assert.Equal(la_Py(0).NetPay + la_Py(1).NetPay, lo_Rows("5:Total Net Pay:"))
    Assert.False(lo_Rows.ContainsKey("6:No Payroll Data"))
    Dim lo_Pages As List(Of Bitmap) = DrawPages(lo_Rp)
    Assert.True(Inked(lo_Pages(0)))

    ' Only the first pay falls in the first half of the month.
    Generate(cEnumR.RpIdentifier.PD_Totals, #1/1/2026#, #1/20/2026#)
    Assert.Equal(800D, Rows(GetType(RenbeTix.clsRpPD_Totals), "mo_RpDataAL")("1:Total Income:"))
  End Sub

  <Fact>
  Public Sub DepositReportsFederalSubtotalHoldsThePaysFederalTaxes()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    ' Reports > Pay Distribution > Deposit over the second pay: federal income tax, both shares of social security and Medicare,
    ' under the 941 deposit type's title.
    Generate(cEnumR.RpIdentifier.PD_Deposit, PayDate2, PayDate2)
    Dim la_Federal As cEnum.DedAnchor() = {cEnum.DedAnchor.Fed, cEnum.DedAnchor.FICA_E, cEnum.DedAnchor.FICA_C, cEnum.DedAnchor.Medicare_E, cEnum.DedAnchor.Medicare_C}
    Dim lc_Taxes As Decimal = la_Py(1).DedAL.Cast(Of N06S.clsPyDed)().Where(Function(d) la_Federal.Contains(d.Anchor)).Sum(Function(d) d.Amount)
    Dim lo_Subtotal As Object = CType(GetType(RenbeTix.clsRpPD_Deposit).GetField("mo_RpDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList) _
      .Cast(Of Object)().First(Function(r) CInt(r.GetType.GetField("LineType").GetValue(r)) = 3)
    Assert.Equal(lc_Taxes, CDec(lo_Subtotal.GetType.GetField("Amount").GetValue(lo_Subtotal)))
    Assert.Equal("Form 941 Taxes", CStr(lo_Subtotal.GetType.GetField("Name").GetValue(lo_Subtotal)))
  End Sub

  <Fact>
  Public Sub CheckRegisterListsTheTaxDepositCheck()
    CompanyWithTwoPayrolls()
    TaxReportsTests.EnterDeposit("Form 941 Taxes", "Federal Income Tax Deposits", "250.75", PayDate2)
    ' Reports > Pay Distribution > Register over the month: the deposit's check among the pays' checks.
    Generate(cEnumR.RpIdentifier.PD_Register, #1/1/2026#, #1/31/2026#)
    Dim lo_Rows As List(Of Object) = CType(GetType(RenbeTix.clsRpPD_Register).GetField("mo_RpDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList).Cast(Of Object)().ToList()
    Assert.Contains(lo_Rows, Function(r) CStr(r.GetType.GetField("Type").GetValue(r)) = "Deposit Check" AndAlso CDec(r.GetType.GetField("Amount").GetValue(r)) = 250.75D)
  End Sub

  <Fact>
  Public Sub PayrollTotalsReportSaysSoWhenNoPayrollFallsInTheRange()
    CompanyWithTwoPayrolls()
    Dim lo_Rp As RenbeTix.clsRpController = Generate(cEnumR.RpIdentifier.PD_Totals, #3/1/2026#, #3/31/2026#)
    Dim lo_Rows As Dictionary(Of String, Decimal) = Rows(GetType(RenbeTix.clsRpPD_Totals), "mo_RpDataAL")
    Assert.True(lo_Rows.ContainsKey("6:No Payroll Data"))
    Assert.False(lo_Rows.ContainsKey("1:Total Income:"))
    Assert.Single(DrawPages(lo_Rp))
  End Sub

  ''' <summary>A report's layout as its setup window saves it: the listed items in one line, the report's other items removed.</summary>
  Private Shared Sub Layout(ByVal ae_Id As cEnumR.RpIdentifier, ByVal ParamArray aa_Items As Integer()())
    Dim lo_Cn As OleDb.OleDbConnection = RenbeTix.modMain.go_Company.Connection
    Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Id FROM aRpItem WHERE RpIdentifier = " & CInt(ae_Id), lo_Cn)
    Dim lo_Ids As New List(Of Integer)
    Using lo_Dr As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader
      While lo_Dr.Read
        lo_Ids.Add(CInt(lo_Dr(0)))
      End While
    End Using
    For Each li_Id As Integer In lo_Ids
      Dim lo_Old As New clsRpItem(lo_Cn, li_Id)
      lo_Old.Status = cEnum.Status.Deleted
      lo_Old.Save(lo_Cn)
    Next
    For li_Col As Integer = 0 To aa_Items.Length - 1
      Dim lo_Item As New clsRpItem(ae_Id, CType(aa_Items(li_Col)(0), cEnumB.RpItemFamily), aa_Items(li_Col)(1))
      lo_Item.LinNumber = 0
      lo_Item.ColNumber = li_Col
      lo_Item.Status = cEnum.Status.Active
      lo_Item.Save(lo_Cn)
    Next
  End Sub

  ''' <summary>The summary report's rows (one a person, totals last) as the amounts of their cells.</summary>
  Private Shared Function SummaryRows() As List(Of Decimal())
    Dim lo_List As ArrayList = CType(GetType(RenbeTix.clsRpSM_Summary).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
    Dim lo_Rows As New List(Of Decimal())
    For Each lo_Row As Object In lo_List
      Dim lo_Cells As ArrayList = CType(lo_Row.GetType.GetField("SmItemAL").GetValue(lo_Row), ArrayList)
      lo_Rows.Add(lo_Cells.Cast(Of Object).Select(Function(c) CDec(c.GetType.GetField("Amount").GetValue(c))).ToArray)
    Next
    Return lo_Rows
  End Function

  <Fact>
  Public Sub PayDateSummaryReportGivesEachEmployeesIncomeAndNetPayOverTwoPayrolls()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    ' Total income and net pay (predefined items 1 and 4).
    Layout(cEnumR.RpIdentifier.PD_Summary, New Integer() {cEnumB.RpItemFamily.Predefined, cEnumB.RpPredefinedItem.TotalIncome},
           New Integer() {cEnumB.RpItemFamily.Predefined, cEnumB.RpPredefinedItem.NetPay})

    Dim lo_Rp As RenbeTix.clsRpController = Generate(cEnumR.RpIdentifier.PD_Summary, #1/1/2026#, #1/31/2026#)
    Assert.True(lo_Rp.PermissionOK)
    Assert.Equal("Summary", lo_Rp.ButtonText)
    Dim lo_Rows As List(Of Decimal()) = SummaryRows()
    Assert.Equal(2, lo_Rows.Count)
    Dim ln_Net As Decimal = la_Py(0).NetPay + la_Py(1).NetPay
    Assert.Equal(New Decimal() {1400D, ln_Net}, lo_Rows(0))
    Assert.Equal(New Decimal() {1400D, ln_Net}, lo_Rows(1))
    Assert.True(Inked(DrawPages(lo_Rp)(0)))
  End Sub


  ''' <summary>
  ''' The summary's Total Income Less Fringe and Less Reimbursements leave out the incomes the new
  ''' company codes Fringe Benefit and Reimbursement, in the summary and in the summary by employee,
  ''' whose Total Hours adds the hourly income's hours.
  ''' </summary>
  <Fact>
  Public Sub SummaryTotalsLessFringeAndLessReimbursementsLeaveThemOutAndTheByEmployeeSummaryAddsTheHours()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.Name.Prefix = ""
    lo_Em.Name.Suffix = ""
    AddFringeAndReimbursements(lo_Em)
    lo_Em.Save()
    Pay(lo_Em.Id, PayDate1, 40D, 20D, an_Fringe:=30D, an_Reimbursed:=50D)
    Dim lo_Items As Integer()() = {New Integer() {cEnumB.RpItemFamily.Predefined, cEnumB.RpPredefinedItem.TotalIncomeLessFringe},
                                   New Integer() {cEnumB.RpItemFamily.Predefined, cEnumB.RpPredefinedItem.TotalIncomeLessReimbursemnts},
                                   New Integer() {cEnumB.RpItemFamily.Predefined, cEnumB.RpPredefinedItem.TotalHours}}
    Layout(cEnumR.RpIdentifier.PD_Summary, lo_Items)
    Generate(cEnumR.RpIdentifier.PD_Summary, PayDate1, PayDate1)
    Assert.Equal(New Decimal() {850D, 830D, 40D}, SummaryRows().Last)
    ' The by-employee summary of the employee its employee list hands on.
    Layout(cEnumR.RpIdentifier.SumPayrollByEmployee, lo_Items)
    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.SumPayrollByEmployee, "**", 0, Nothing)
    lo_Rp.GetType.GetField("mi_IdItem", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(lo_Rp, lo_Em.Id)
    RenbeTix.modMain.go_RpController = lo_Rp
    lo_Rp.DateStart = PayDate1
    lo_Rp.DateEnd = PayDate1
    lo_Rp.Generate()
    Assert.Equal(New Decimal() {850D, 830D, 40D}, SummaryRows().Last)
  End Sub

  ''' <summary>
  ''' Reports window, Pay Date tab, the Summary's Setup: Total Income Less Fringe Benefits and Less
  ''' Reimbursements dropped on two columns and OK'd print under their heading, a pay of 1,021.00 with
  ''' 30.00 fringe benefits and 50.00 reimbursements giving 991.00 and 971.00.
  ''' </summary>
  <Fact>
  Public Sub TheSummarySetupsTotalIncomeLessFringeAndLessReimbursementsPrintUnderTheirHeadings()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    AddFringeAndReimbursements(lo_Em)
    lo_Em.Save()
    Pay(lo_Em.Id, PayDate1, 40D, 23.525D, an_Fringe:=30D, an_Reimbursed:=50D)
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabPayDate
      CheckTests.WhenShown(Of RenbeTix.frmRpSM_Summary_Setup)(Sub(f)
                                                               DropOn(f.lstOther, "Total Income Less Fringe Benefits", f.drp01)
                                                               DropOn(f.lstOther, "Total Income Less Reimbursements", f.drp02)
                                                               f.btnOK.PerformClick()
                                                             End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbPD_Summary, {Nothing, Nothing})
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Assert.Empty(lo_Failures)
    Dim lo_Items As List(Of clsRpItem) = Generate(cEnumR.RpIdentifier.PD_Summary, PayDate1, PayDate1).RpItemAL.Cast(Of clsRpItem)().ToList()
    Dim la_Totals As Decimal() = SummaryRows().Last
    For Each lo_Col As KeyValuePair(Of Integer, Decimal) In {New KeyValuePair(Of Integer, Decimal)(1, 991D), New KeyValuePair(Of Integer, Decimal)(2, 971D)}
      Dim li_Item As Integer = lo_Items.FindIndex(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = lo_Col.Key)
      Assert.Equal("Tot Inc", lo_Items(li_Item).Abbreviation)
      Assert.Equal(lo_Col.Value, la_Totals(li_Item))
    Next
  End Sub

  ''' <summary>The department report's rows (by breakout, totals last) as whether each is the totals row and the amounts of its cells.</summary>
  Private Shared Function DepartmentRows() As List(Of KeyValuePair(Of Boolean, Decimal()))
    Dim lo_List As ArrayList = CType(GetType(RenbeTix.clsRpDP_Department).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
    Dim lo_Rows As New List(Of KeyValuePair(Of Boolean, Decimal()))
    For Each lo_Row As Object In lo_List
      Dim lo_Cells As ArrayList = CType(lo_Row.GetType.GetField("SmItemAL", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(lo_Row), ArrayList)
      Dim lb_Total As Boolean = CBool(lo_Row.GetType.GetField("IsTotal", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(lo_Row))
      lo_Rows.Add(New KeyValuePair(Of Boolean, Decimal())(lb_Total, lo_Cells.Cast(Of Object).Select(Function(c) CDec(c.GetType.GetField("Amount", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(c))).ToArray))
    Next
    Return lo_Rows
  End Function

  ''' <summary>
  ''' The department overview's layout as its setup windows save it: the hourly income (an income of
  ''' the list) and net pay (one of the other items), broken out by employee.
  ''' </summary>
  Private Shared Sub DepartmentLayout(ByVal ao_Py As N06S.clsPy)
    Dim li_IdCoInc As Integer = ao_Py.IncAL.Cast(Of N06S.clsPyInc)().First(Function(i) i.Calculation = cEnum.IncCalculation.Hourly).IdCoInc
    Layout(cEnumR.RpIdentifier.DP_DepartmentOverview, New Integer() {cEnumB.RpItemFamily.CoInc, li_IdCoInc},
           New Integer() {cEnumB.RpItemFamily.OtherDP, cEnumB.IdItem.NetPay})
    Dim lo_Breakout As New RenbeTix.clsRpBreakout(cEnumB.BreakoutFamily.Independant, cEnumR.RpIdentifier.DP_DepartmentOverview, cEnumB.Breakout.Employee)
    lo_Breakout.ListPosition = 1
    lo_Breakout.Save()
  End Sub

  <Fact>
  Public Sub DepartmentOverviewReportGivesEachEmployeesHourlyIncomeAndNetPayOverTwoPayrolls()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    DepartmentLayout(la_Py(0))

    Dim lo_Rp As RenbeTix.clsRpController = Generate(cEnumR.RpIdentifier.DP_DepartmentOverview, #1/1/2026#, #1/31/2026#)
    Assert.True(lo_Rp.PermissionOK)
    Assert.Equal("Department Overview Report", lo_Rp.Title)
    Dim ln_Net As Decimal = la_Py(0).NetPay + la_Py(1).NetPay
    Dim lo_Rows As List(Of KeyValuePair(Of Boolean, Decimal())) = DepartmentRows()
    Assert.Equal(New Decimal() {1400D, ln_Net}, lo_Rows.Single(Function(r) Not r.Key).Value)
    Assert.Equal(New Decimal() {1400D, ln_Net}, lo_Rows.Last.Value)
    Assert.True(lo_Rows.Last.Key)
    Assert.True(Inked(DrawPages(lo_Rp)(0)))

    ' Only the second pay falls in the second half of the month.
    Generate(cEnumR.RpIdentifier.DP_DepartmentOverview, #1/20/2026#, #1/31/2026#)
    Assert.Equal(New Decimal() {600D, la_Py(1).NetPay}, DepartmentRows().Last.Value)
  End Sub

  <Fact>
  Public Sub TheDepartmentReportRunFromItsMenuItemAsksForDatesAndCoversOnlyThePaysInsideThem()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    DepartmentLayout(la_Py(0))
    ' Reports > Department / Job Reports > Department, over the second half of the month.
    Dim lb_Asked As Boolean = False
    Dim lo_Dates As Timer = WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                                  lb_Asked = True
                                                                  f.rdoRange.Checked = True
                                                                  f.dtpStart.Value = #1/20/2026#
                                                                  f.dtpEnd.Value = #1/31/2026#
                                                                  f.btnOK.PerformClick()
                                                                End Sub)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpDP_Department.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    lo_Dates.Dispose()
    Assert.True(lb_Asked)
    Assert.Equal(cEnumR.RpIdentifier.DP_DepartmentOverview, RenbeTix.modMain.go_RpController.Identifier)
    Assert.Equal(#1/20/2026#, RenbeTix.modMain.go_RpController.DateStart)
    ' Only the second pay.
    Assert.Equal(New Decimal() {600D, la_Py(1).NetPay}, DepartmentRows().Last.Value)
    For Each lo_F As RenbeTix.frmReport In Application.OpenForms.OfType(Of RenbeTix.frmReport)().ToList()
      lo_F.Close()
    Next
  End Sub

  <Fact>
  Public Sub ADepartmentBreakoutAddedInTheDepartmentSetupGivesTheReportARowForEachDepartment()
    NewCompany("Birch Lane Bakery")
    Dim li_IdCoInc As Integer
    For Each ls_Dp As String In {"Shipping", "Office"}
      Dim lo_Dp As New N06S.clsCoJob(cEnum.JobType.Department)
      lo_Dp.Title = ls_Dp
      lo_Dp.Abbreviation = ls_Dp
      lo_Dp.Save()
      Dim lo_Em As New N06S.clsEm(ls_Dp, 0, "OH")
      lo_Em.Name.Last = ls_Dp & "son"
      lo_Em.Name.First = "Ada"
      lo_Em.Name.Middle = ""
      lo_Em.IdDp = lo_Dp.Id
      lo_Em.Save()
      li_IdCoInc = Pay(lo_Em.Id, PayDate1, If(ls_Dp = "Shipping", 80D, 40D), 20D).IncAL.Cast(Of N06S.clsPyInc)().First(Function(i) i.Calculation = cEnum.IncCalculation.Hourly).IdCoInc
    Next
    Layout(cEnumR.RpIdentifier.DP_DepartmentOverview, New Integer() {cEnumB.RpItemFamily.CoInc, li_IdCoInc})

    ' Reports window, Department tab, the Department report's Setup: its breakout window adds Department.
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabDepartment
      CheckTests.WhenShown(Of RenbeTix.frmRpDP_Department_Setup)(
        Sub(f)
          CheckTests.WhenShown(Of RenbeTix.frmRpDP_Breakout_Setup)(Sub(b)
                                                                     Assert.Equal("Department", CType(b.lstAvailable.SelectedItem, cListItem).Display)
                                                                     b.btnAdd.PerformClick()
                                                                     b.btnOK.PerformClick()
                                                                   End Sub, lo_Failures)
          f.GetType.GetMethod("LinkLabel1_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbDP_DepartmentOverview, {Nothing, Nothing})
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Assert.Empty(lo_Failures)

    Generate(cEnumR.RpIdentifier.DP_DepartmentOverview, PayDate1, PayDate1)
    Dim lo_Rows As List(Of KeyValuePair(Of Boolean, Decimal())) = DepartmentRows()
    Assert.Equal({1600D, 800D, 2400D}, lo_Rows.Select(Function(r) r.Value(0)).ToArray)
    Assert.True(lo_Rows.Last.Key)
  End Sub

  ''' <summary>
  ''' Reports window, Pay Date tab, GL by Dept/Job's Setup: the Department breakout added there and
  ''' OK'd is the one the report breaks its lines out by, each department's wages and net pay on
  ''' their own lines with the accounts its Setup Accounts gave them, debits and credits balanced.
  ''' </summary>
  <Fact>
  Public Sub TheGeneralLedgerByDepartmentSetupsBreakoutGivesEachDepartmentItsOwnBalancedLines()
    NewCompany("Birch Lane Bakery")
    For Each ls_Dp As String In {"Shipping", "Office"}
      Dim lo_Dp As New N06S.clsCoJob(cEnum.JobType.Department)
      lo_Dp.Title = ls_Dp
      lo_Dp.Abbreviation = ls_Dp
      lo_Dp.Save()
      Dim lo_Em As New N06S.clsEm(ls_Dp, 0, "OH")
      lo_Em.Name.Last = ls_Dp & "son"
      lo_Em.Name.First = "Ada"
      lo_Em.Name.Middle = ""
      lo_Em.IdDp = lo_Dp.Id
      lo_Em.Save()
      Pay(lo_Em.Id, PayDate1, If(ls_Dp = "Shipping", 80D, 40D), 20D)
    Next

    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabPayDate
      CheckTests.WhenShown(Of RenbeTix.frmExSetup)(Sub(f)
                                                     Assert.Equal("Department", CType(f.lstAvailable.SelectedItem, cListItem).Display)
                                                     f.btnAdd.PerformClick()
                                                     ' Setup Accounts: the wages and net pay accounts of each department.
                                                     CheckTests.WhenShown(Of RenbeTix.frmRpPD_GLDept_Setup)(
                                                       Sub(s)
                                                         For Each ls_Item As String In {"Regular Hourly Wages", "Net Pay"}
                                                           s.lsv.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(3).Text = ls_Item).Selected = True
                                                           CheckTests.WhenShown(Of RenbeTix.frmRpPD_GLDept_SetupFinal)(
                                                             Sub(a)
                                                               For li_Row As Integer = 0 To a.grd.Rows - 1
                                                                 a.grd.Row(li_Row).Cell(1).Text = ls_Item.Substring(0, 3) & "-" & a.grd.Row(li_Row).Cell(0).Text
                                                               Next
                                                               a.btnOK.PerformClick()
                                                             End Sub, lo_Failures)
                                                           s.btnAccounts.PerformClick()
                                                         Next
                                                         s.btnClose.PerformClick()
                                                       End Sub, lo_Failures)
                                                     f.btnPy.PerformClick()
                                                     f.btnOK.PerformClick()
                                                   End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbPD_GeneralLedger_Dept, {Nothing, Nothing})
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Assert.Empty(lo_Failures)

    Generate(cEnumR.RpIdentifier.PeriodDepartmental, PayDate1, PayDate1)
    Dim lo_Lines As New List(Of Tuple(Of cEnum.ExFamily, String, Decimal, Decimal))
    For Each lo_Row As Object In CType(GetType(RenbeTix.clsRpPD_GLDept).GetField("mo_DataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
      Dim lo_T As Type = lo_Row.GetType
      Dim la_Break As Array = CType(lo_T.GetField("Break").GetValue(lo_Row), Array)
      Dim ls_Dp As String = CStr(la_Break.GetValue(0).GetType.GetField("Abbreviation").GetValue(la_Break.GetValue(0)))
      lo_Lines.Add(Tuple.Create(CType(lo_T.GetField("Family").GetValue(lo_Row), cEnum.ExFamily), ls_Dp & "/" & CStr(lo_T.GetField("Account").GetValue(lo_Row)),
                                CDec(lo_T.GetField("DebitAmount").GetValue(lo_Row)), CDec(lo_T.GetField("CreditAmount").GetValue(lo_Row))))
    Next
    ' The hourly wages, debited by department to the department's account.
    Dim lo_Wages = lo_Lines.Where(Function(l) l.Item1 = cEnum.ExFamily.Employee_Payroll_Additions).ToList()
    Assert.Equal({"Office/Reg-Office:800", "Shipping/Reg-Shipping:1600"}, lo_Wages.Select(Function(l) l.Item2 & ":" & l.Item3.ToString("0")).OrderBy(Function(s) s).ToArray)
    ' Each department's net pay is credited on its own line, to its own account.
    Assert.Equal({"Office/Net-Office", "Shipping/Net-Shipping"}, lo_Lines.Where(Function(l) l.Item1 = cEnum.ExFamily.Accounts_Payable).Select(Function(l) l.Item2).OrderBy(Function(s) s).ToArray)
    Dim lo_Detail = lo_Lines.Where(Function(l) l.Item1 <> cEnum.ExFamily.Totals AndAlso l.Item1 <> cEnum.ExFamily.Heading).ToList()
    Dim lo_Totals = lo_Lines.Single(Function(l) l.Item1 = cEnum.ExFamily.Totals)
    Assert.True(lo_Totals.Item3 >= 2400D)
    Assert.Equal(lo_Totals.Item3, lo_Detail.Sum(Function(l) l.Item3))
    Assert.Equal(lo_Totals.Item3, lo_Detail.Sum(Function(l) l.Item4))
  End Sub

  ''' <summary>
  ''' The General Ledger report (Reports, Pay Date tab) prints an 800.00 pay's wages, the company's
  ''' taxes, the deductions and the net pay on the accounts typed in its Setup Accounts, balanced.
  ''' </summary>
  <Fact>
  Public Sub TheGeneralLedgerReportPutsThePayOnTheAccountsItsSetupSaved()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.Save()
    Pay(lo_Em.Id, PayDate1, 40D, 20D)

    Dim lo_Accounts As New Dictionary(Of String, String)
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabPayDate
      CheckTests.WhenShown(Of RenbeTix.frmExSetup)(Sub(f)
                                                     CheckTests.WhenShown(Of RenbeTix.frmExAccounts)(
                                                       Sub(a)
                                                         For li_Row As Integer = 0 To a.grd.Rows - 1
                                                           a.grd.Row(li_Row).Cell(3).Text = "GL" & (li_Row + 1)
                                                           lo_Accounts(a.grd.Row(li_Row).Cell(2).Text & ":" & a.grd.Row(li_Row).Cell(1).Text) = "GL" & (li_Row + 1)
                                                         Next
                                                         a.btnOK.PerformClick()
                                                       End Sub, lo_Failures)
                                                     f.btnPy.PerformClick()
                                                     f.btnOK.PerformClick()
                                                   End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbPD_GeneralLedger, {Nothing, Nothing})
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Assert.Empty(lo_Failures)

    Generate(cEnumR.RpIdentifier.PD_GeneralLedger, PayDate1, PayDate1)
    Dim lo_Lines As New List(Of Tuple(Of String, String, Decimal, Decimal))
    Dim lo_Totals As Tuple(Of String, String, Decimal, Decimal) = Nothing
    For Each lo_Row As Object In CType(GetType(RenbeTix.clsRpPD_GeneralLedger).GetField("mo_DataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
      Dim lo_T As Type = lo_Row.GetType
      Dim lo_Line = Tuple.Create(CType(lo_T.GetField("DebitOrCredit").GetValue(lo_Row), cEnumB.DebitOrCredit).ToString & ":" & CStr(lo_T.GetField("Description").GetValue(lo_Row)),
                                 CStr(lo_T.GetField("Account").GetValue(lo_Row)), CDec(lo_T.GetField("DebitAmount").GetValue(lo_Row)), CDec(lo_T.GetField("CreditAmount").GetValue(lo_Row)))
      If lo_Line.Item1.StartsWith("Debit:") OrElse lo_Line.Item1.StartsWith("Credit:") Then lo_Lines.Add(lo_Line)
      If lo_Line.Item1.EndsWith(":Totals:") Then lo_Totals = lo_Line
    Next
    ' Each line is on the account typed for its item and side.
    For Each lo_Line In lo_Lines
      Assert.Equal(lo_Accounts(lo_Line.Item1), lo_Line.Item2)
    Next
    Assert.Equal(800D, lo_Lines.Single(Function(l) l.Item1 = "Debit:Regular Hourly Wages").Item3)
    Assert.Contains("Credit:Net Pay", lo_Lines.Select(Function(l) l.Item1))
    Assert.Contains("Debit:Social Security - Company", lo_Lines.Select(Function(l) l.Item1))
    Assert.True(lo_Lines.Where(Function(l) l.Item1.StartsWith("Credit:") AndAlso l.Item1 <> "Credit:Net Pay").Count > 1)
    Assert.Equal(lo_Totals.Item3, lo_Lines.Sum(Function(l) l.Item3))
    Assert.Equal(lo_Totals.Item3, lo_Lines.Sum(Function(l) l.Item4))
  End Sub

  ''' <summary>
  ''' The department report's leave earned and used columns give the vacation the pay earned and used,
  ''' and its Total Income Less Fringe leaves out the Fringe Benefits income.
  ''' </summary>
  <Fact>
  Public Sub TheDepartmentReportGivesTheLeaveEarnedAndUsedAndTheIncomeLessFringe()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    Dim li_IdCoLv As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoLv WHERE Title = 'Vacation Leave'"))
    lo_Em.LvAL.Add(New N06S.clsEmLv(0, li_IdCoLv))
    AddFringeAndReimbursements(lo_Em)
    lo_Em.Save()
    Pay(lo_Em.Id, PayDate1, 40D, 20D, 4D, 2D, an_Fringe:=30D)
    Layout(cEnumR.RpIdentifier.DP_DepartmentOverview, New Integer() {cEnumB.RpItemFamily.LvEarned, li_IdCoLv},
           New Integer() {cEnumB.RpItemFamily.LvUsed, li_IdCoLv}, New Integer() {cEnumB.RpItemFamily.OtherDP, cEnumB.IdItem.TotalIncomeLessFringe})
    Generate(cEnumR.RpIdentifier.DP_DepartmentOverview, PayDate1, PayDate1)
    Assert.Equal(New Decimal() {4D, 2D, 800D}, DepartmentRows().Last.Value)
  End Sub

  ''' <summary>
  ''' Reports window, Department tab, the Department report's Setup: a Department breakout, Total Income
  ''' Less Fringe Benefits, Less Reimbursements and Total Hours dropped on three columns and OK'd print
  ''' under their headings, a 40-hour pay of 1,021.00 with 30.00 fringe benefits and 50.00
  ''' reimbursements giving 991.00, 971.00 and 40.00.
  ''' </summary>
  <Fact>
  Public Sub TheDepartmentSetupsTotalIncomeLessFringeLessReimbursementsAndTotalHoursPrintUnderTheirHeadings()
    NewCompany("Birch Lane Bakery")
    Dim lo_Dp As New N06S.clsCoJob(cEnum.JobType.Department)
    lo_Dp.Title = "Shipping"
    lo_Dp.Abbreviation = "Shipping"
    lo_Dp.Save()
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.IdDp = lo_Dp.Id
    AddFringeAndReimbursements(lo_Em)
    lo_Em.Save()
    Pay(lo_Em.Id, PayDate1, 40D, 23.525D, an_Fringe:=30D, an_Reimbursed:=50D)
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabDepartment
      CheckTests.WhenShown(Of RenbeTix.frmRpDP_Department_Setup)(
        Sub(f)
          CheckTests.WhenShown(Of RenbeTix.frmRpDP_Breakout_Setup)(Sub(b)
                                                                     b.btnAdd.PerformClick()
                                                                     b.btnOK.PerformClick()
                                                                   End Sub, lo_Failures)
          f.GetType.GetMethod("LinkLabel1_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
          DropOn(f.lstOther, "Total Income Less Fringe Benefits", f.drp01)
          DropOn(f.lstOther, "Total Income Less Reimbursements", f.drp02)
          DropOn(f.lstOther, "Total Hours", f.drp03)
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbDP_DepartmentOverview, {Nothing, Nothing})
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Assert.Empty(lo_Failures)
    Dim lo_Items As List(Of clsRpItem) = Generate(cEnumR.RpIdentifier.DP_DepartmentOverview, PayDate1, PayDate1).RpItemAL.Cast(Of clsRpItem)().ToList()
    Dim la_Totals As Decimal() = DepartmentRows().Last.Value
    For Each la_Col As String() In {New String() {"1", "Tot Inc", "991"}, New String() {"2", "Tot Inc", "971"}, New String() {"3", "Tot Hrs", "40"}}
      Dim li_Item As Integer = lo_Items.FindIndex(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = CInt(la_Col(0)))
      Assert.Equal(la_Col(1), lo_Items(li_Item).Abbreviation)
      Assert.Equal(CDec(la_Col(2)), la_Totals(li_Item))
    Next
  End Sub

  ''' <summary>
  ''' Payroll Details, drawn for a pay of 40 h regular wages and 8 h of Vacation Pay: the vacation pay's
  ''' hours print (in its row and the hours total), so the page carries more ink than the same report
  ''' drawn with the vacation pay at 1 hour.
  ''' </summary>
  <Fact>
  Public Sub PayrollDetailsPrintsTheVacationPayHours()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.IncAL.Add(New N06S.clsEmInc(lo_Em.Id, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.VacationPay)))))
    lo_Em.Save()
    Dim lo_Py As New N06S.clsPy(PayDate1, PayDate1.AddDays(-13), PayDate1, lo_Em.Id)
    lo_Py.PayByJob = False
    For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
      If lo_Inc.Anchor = cEnum.IncAnchor.RegularWages Then lo_Inc.Hours = 40D : lo_Inc.Rate = 20D
      If lo_Inc.Anchor = cEnum.IncAnchor.VacationPay Then lo_Inc.Hours = 8D
    Next
    lo_Py.Calculate(True)
    lo_Py.Calculate(False)
    lo_Py.Save()
    ' Reports > Pay Distribution > Details with the pay picked.
    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.PayrollAnalysisDetailList, "**", 0, Nothing)
    RenbeTix.modMain.go_RpController = lo_Rp
    lo_Rp.DateStart = PayDate1
    lo_Rp.DateEnd = PayDate1
    lo_Rp.Items.Add(New cListItem("", lo_Em.Id, lo_Py.Id))
    lo_Rp.IdItem = lo_Em.Id
    lo_Rp.Generate()
    Dim lo_Page As New Rectangle(0, 0, 850, 1100)
    Dim li_Eight As Integer = TaxFormsTests.CountInk(DrawPages(lo_Rp)(0), lo_Page)
    Dim lo_Drawn As N06S.clsPy = TaxReportsTests.ReportField(Of ArrayList)(GetType(RenbeTix.clsRpPD_Details), "mo_RpDataAL").Cast(Of N06S.clsPy)().Single()
    Dim lo_Vacation As N06S.clsPyInc = lo_Drawn.IncAL.Cast(Of N06S.clsPyInc)().Single(Function(i) i.Anchor = cEnum.IncAnchor.VacationPay)
    Assert.Equal(8D, lo_Vacation.Hours)
    lo_Vacation.Hours = 1D
    Assert.True(li_Eight > TaxFormsTests.CountInk(DrawPages(lo_Rp)(0), lo_Page), "Payroll Details prints no hours for the vacation pay")
  End Sub

  ''' <summary>
  ''' The pay record the payroll window's Print button draws (its report identifier, over the pay) gives
  ''' the vacation the pay earned as earned leave (title, earn calculation and rate), so its page differs
  ''' from the same record drawn with that line taken as leave used.
  ''' </summary>
  <Fact>
  Public Sub ThePayRecordPrintsTheLeaveEarnedAsEarned()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.LvAL.Add(New N06S.clsEmLv(0, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoLv WHERE Title = 'Vacation Leave'"))))
    lo_Em.Save()
    Dim lo_Py As N06S.clsPy = Pay(lo_Em.Id, PayDate1, 40D, 20D, 4D, 0D)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(cEnumR.RpIdentifier.TimesheetPyRecord, "**", 0, Nothing)
      Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
      lo_Rp.Generate(lo_Py)
      Dim lo_Page As New Rectangle(0, 0, 850, 1100)
      Dim li_Earned As Integer = DrawPages(lo_Rp).Sum(Function(b) TaxFormsTests.CountInk(b, lo_Page))
      Assert.Empty(lo_Watch.Messages)
      Assert.True(li_Earned > 0, "the pay record prints nothing")
      Dim lo_Earned As N06S.clsPyLv = lo_Py.LvAL.Cast(Of N06S.clsPyLv)().Single(Function(l) l.UseEarn = cEnum.LvUseEarn.Earn)
      lo_Earned.UseEarn = cEnum.LvUseEarn.Use
      Assert.NotEqual(li_Earned, DrawPages(lo_Rp).Sum(Function(b) TaxFormsTests.CountInk(b, lo_Page)))
    End Using
  End Sub

  ''' <summary>
  ''' The department report's setup offers an hours item for the hourly incomes and a pieces item for the
  ''' piece work, and none for an amount such as the bonus.
  ''' </summary>
  <Fact>
  Public Sub TheDepartmentSetupOffersTheHoursOfTheHourlyIncomesAndThePiecesOfThePieceWork()
    NewCompany("Birch Lane Bakery")
    Dim lo_Titles As New List(Of String)
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabDepartment
      CheckTests.WhenShown(Of RenbeTix.frmRpDP_Department_Setup)(
        Sub(f)
          lo_Titles.AddRange(f.lstInc.Items.Cast(Of clsRpItem)().Select(Function(i) i.Title))
          f.btnCancel.PerformClick()
        End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbDP_DepartmentOverview, {Nothing, Nothing})
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Assert.Empty(lo_Failures)
    Assert.Contains("Regular Hourly Wages (Hours)", lo_Titles)
    Assert.Contains("Piece Work (Pieces)", lo_Titles)
    Assert.DoesNotContain("Bonus (Hours)", lo_Titles)
  End Sub

  <Fact>
  Public Sub TheCheckRegisterSetupOpensOnCheckNumberAndTheRegisterListsTheChecksByNumber()
    Dim lo_Pys As N06S.clsPy() = CompanyWithTwoPayrolls()
    ' The two paychecks written on the payroll account, the later one with the lower number.
    For li_Py As Integer = 0 To 1
      lo_Pys(li_Py).IdCkAct = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCkAct WHERE InRegister <> 0"))
      lo_Pys(li_Py).CheckNumber = 1002 - li_Py
      lo_Pys(li_Py).Save()
    Next
    ' Reports window, Pay Date tab, the Check Register's Setup: OK as it opens.
    Dim lo_Failures As New List(Of Exception)
    Dim lb_ByNumber As Boolean = False
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabPayDate
      CheckTests.WhenShown(Of RenbeTix.frmRpPD_Register_Setup)(Sub(f)
                                                                  lb_ByNumber = f.rdoSortCheckNumber.Checked
                                                                  f.btnOK.PerformClick()
                                                                End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbPD_CheckRegister, {Nothing, Nothing})
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Assert.Empty(lo_Failures)
    Assert.True(lb_ByNumber)

    Generate(cEnumR.RpIdentifier.PD_CheckRegister, PayDate1, PayDate2)
    Dim lo_Rows As ArrayList = CType(GetType(RenbeTix.clsRpPD_Register).GetField("mo_RpDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
    Assert.Equal({"1001", "1002"}, lo_Rows.Cast(Of Object)().Take(2).Select(Function(r) CStr(r.GetType.GetField("Number").GetValue(r))).ToArray())
  End Sub

  <Fact>
  Public Sub InPayrollModeTheDepartmentBreakoutSetupOffersNoRecipient()
    NewCompany("Birch Lane Bakery")
    ' Reports window, Department tab, the Department report's Setup, its breakout window.
    Dim lo_Failures As New List(Of Exception)
    Dim lo_Offered As New List(Of String)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabDepartment
      CheckTests.WhenShown(Of RenbeTix.frmRpDP_Department_Setup)(
        Sub(f)
          CheckTests.WhenShown(Of RenbeTix.frmRpDP_Breakout_Setup)(Sub(b)
                                                                     lo_Offered.AddRange(b.lstAvailable.Items.Cast(Of cListItem)().Select(Function(i) i.Display))
                                                                     b.btnCancel.PerformClick()
                                                                   End Sub, lo_Failures)
          f.GetType.GetMethod("LinkLabel1_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
          f.Close()
        End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbDP_DepartmentOverview, {Nothing, Nothing})
      Application.DoEvents()
      lo_Sel.Close()
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal({"Department", "Job Code", "Job Class", "Job Category"}, lo_Offered.ToArray())
  End Sub

  ''' <summary>
  ''' Form 1099 Reports window, Department tab, the Department Overview's Setup lists the report's
  ''' Recipient breakout by its name.
  ''' </summary>
  <Fact>
  Public Sub TheForm1099DepartmentSetupListsTheRecipientBreakoutByName()
    NewCompany("Juniper Row Studio")
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Dim lo_Failures As New List(Of Exception)
    Dim la_Listed As String() = Nothing
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnTool1099Reports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel1099 = Application.OpenForms.OfType(Of RenbeTix.frmRpSel1099)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabDepartment
      CheckTests.WhenShown(Of RenbeTix.frmRpDP_Department_Setup_1099)(
        Sub(f)
          la_Listed = f.lstBreakout.Items.Cast(Of cListItem)().Select(Function(i) i.Display.Trim()).ToArray()
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbDP_DepartmentOverview, {Nothing, Nothing})
      Application.DoEvents()
      lo_Sel.Close()
    End Using
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal({"Recipient"}, la_Listed)
  End Sub

  <Fact>
  Public Sub TheRetirementPlanSummarySetupOffersTheCompanysNameFormatAndSavesItOnOK()
    NewCompany("Birch Lane Bakery")
    ' Reports window, Deduction tab, the Retirement Plan Summary's Setup, OK as it opens.
    Dim lo_Failures As New List(Of Exception)
    Dim ls_Format As String = ""
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabDeduction
      CheckTests.WhenShown(Of RenbeTix.frmRpDN_Retirement_Setup)(Sub(f)
                                                                    ls_Format = CType(f.cboEmFormat.SelectedItem, cListItem).Display
                                                                    f.btnOK.PerformClick()
                                                                  End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbDN_Retirement, {Nothing, Nothing})
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Assert.Empty(lo_Failures)
    ' A new company's name format, chosen in the setup and saved for the report.
    Assert.Equal("First Middle Last", ls_Format)
    Assert.Equal(CStr(CInt(cEnum.FormatName.FirstMiddleLast)), RenbeTix.modMain.go_Company.GetSetting("Report: DN Retirement", "Name Format", ""))
  End Sub

  ''' <summary>Answers the next modal window of type T once it is shown (on the UI thread, by a timer).</summary>
  Private Shared Function WhenShown(Of T As Form)(ByVal ao_Action As Action(Of T)) As Timer
    Dim lo_Timer As New Timer With {.Interval = 100}
    AddHandler lo_Timer.Tick, Sub()
                                For Each lo_Form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                  If TypeOf lo_Form Is T AndAlso lo_Form.Visible Then
                                    lo_Timer.Stop()
                                    ao_Action(CType(lo_Form, T))
                                    Exit For
                                  End If
                                Next
                              End Sub
    lo_Timer.Start()
    Return lo_Timer
  End Function

  <Fact>
  Public Sub AStackOfTwoReportsRunsFromTheReportStacksMenu()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    Dim lo_Stack As New RenbeTix.clsRpStack
    lo_Stack.Name = "Month End"
    lo_Stack.ItemAL.Add(New RenbeTix.clsRpStackItem(0, cEnumR.RpIdentifier.PD_PayDates))
    lo_Stack.ItemAL.Add(New RenbeTix.clsRpStackItem(0, cEnumR.RpIdentifier.PD_Totals))
    lo_Stack.Save()
    RenbeTix.clsPMain.StackMenuBuilder()
    Assert.True(RenbeTix.modMain.fMain.mnuRpStack.Enabled)
    Dim lo_Item As MenuItem = RenbeTix.modMain.fMain.mnuRpStack.MenuItems(0)
    Assert.Equal("Month End", lo_Item.Text)

    ' The stack prints on the (PDF) printer with no printer dialog; its dates come from the dates window.
    RenbeTix.modMain.go_User.Setting_ShowPrinterDialog = False
    Dim lo_Dates As Timer = WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                                  f.rdoRange.Checked = True
                                                                  f.dtpStart.Value = #1/1/2026#
                                                                  f.dtpEnd.Value = #1/31/2026#
                                                                  f.btnOK.PerformClick()
                                                                End Sub)
    Using lo_Watch As New DialogWatch
      lo_Item.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    lo_Dates.Dispose()

    ' The last report of the stack, the payroll totals, was made over the dates chosen and printed.
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    Assert.Equal(cEnumR.RpIdentifier.PD_Totals, lo_Rp.Identifier)
    Assert.True(lo_Rp.IsStacked)
    Assert.Equal(#1/31/2026#, lo_Rp.DateEnd)
    Assert.True(lo_Rp.PageNumber > 0)
    Assert.Equal(1400D, Rows(GetType(RenbeTix.clsRpPD_Totals), "mo_RpDataAL")("1:Total Income:"))
  End Sub

  <Fact>
  Public Sub AReportStackSetRunsTheCompanysStackFromTheReportStackSetsMenu()
    CompanyWithTwoPayrolls()
    Dim lo_Stack As New RenbeTix.clsRpStack
    lo_Stack.Name = "Month End"
    lo_Stack.ItemAL.Add(New RenbeTix.clsRpStackItem(0, cEnumR.RpIdentifier.PD_Totals))
    lo_Stack.Save()
    Dim lo_Set As New RenbeTix.clsRpStackSet(0)
    lo_Set.Name = "All Companies"
    Dim lo_Item As New RenbeTix.clsRpStackSetItem
    lo_Item.IdCo = RenbeTix.modMain.go_Company.Id
    lo_Item.IdCoStack = lo_Stack.Id
    lo_Item.Status = cEnum.Status.Active
    lo_Set.ItemAL.Add(lo_Item)
    lo_Set.Save()

    RenbeTix.modMain.go_User.Setting_ShowPrinterDialog = False
    Dim lo_Dates As Timer = WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                                  f.rdoRange.Checked = True
                                                                  f.dtpStart.Value = #1/1/2026#
                                                                  f.dtpEnd.Value = #1/31/2026#
                                                                  f.btnOK.PerformClick()
                                                                End Sub)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpStackSets.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpStackSetSel = Application.OpenForms.OfType(Of RenbeTix.frmRpStackSetSel)().Single()
      lo_Sel.lst.SelectedIndex = lo_Sel.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display = "All Companies")
      lo_Sel.btnRun.PerformClick()
      Application.DoEvents()
      Assert.Equal(New String() {"Print Stack Set: Stack Set All Companies Completed."}, lo_Watch.Messages.ToArray)
      lo_Sel.Close()
    End Using
    lo_Dates.Dispose()

    ' The stack's report was made for the set's company over the dates chosen and printed.
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    Assert.Equal(cEnumR.RpIdentifier.PD_Totals, lo_Rp.Identifier)
    Assert.Equal(#1/31/2026#, lo_Rp.DateEnd)
    Assert.True(lo_Rp.PageNumber > 0)
    Assert.Equal(1400D, Rows(GetType(RenbeTix.clsRpPD_Totals), "mo_RpDataAL")("1:Total Income:"))
  End Sub

  <Fact>
  Public Sub AReportStackSetAddedFromItsWindowOpensWithItsPeriodChosenAndSaves()
    CompanyWithTwoPayrolls()
    ' Reports > Report Stack Sets > Add: the new set's period is the Current Pay Date; a name, then OK.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpStackSetMod)(Sub(f)
                                                        Assert.Equal("Current Pay Date", CType(f.cbo.SelectedItem, cListItem).Display)
                                                        f.txtName.Text = "Quarter End"
                                                        f.btnOK.PerformClick()
                                                      End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpStackSets.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpStackSetSel = Application.OpenForms.OfType(Of RenbeTix.frmRpStackSetSel)().Single()
      lo_Sel.btnAdd.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Empty(lo_Watch.Messages)
      Assert.Contains("Quarter End", lo_Sel.lst.Items.Cast(Of cListItem)().Select(Function(i) i.Display))
      lo_Sel.Close()
    End Using
  End Sub

  <Fact>
  Public Sub AReportStackAddedFromTheReportsWindowOpensWithItsPeriodChosenAndSaves()
    CompanyWithTwoPayrolls()
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    ' Form 1099 Reports window, Report Stacks tab, Add: the new stack's period is the Current Month; a name, then OK.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpStackMod)(Sub(f)
                                                     Assert.Equal("Current Month", CType(f.cbo.SelectedItem, cListItem).Display)
                                                     f.txtName.Text = "Month End"
                                                     f.btnOK.PerformClick()
                                                   End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnTool1099Reports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel1099 = Application.OpenForms.OfType(Of RenbeTix.frmRpSel1099)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabStack
      Application.DoEvents()
      lo_Sel.btnStackAdd.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal("Month End", CType(lo_Sel.cboStack.SelectedItem, cListItem).Display)
      lo_Sel.Close()
    End Using
    ' Back to payroll mode for the tests that follow.
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
  End Sub

  <Fact>
  Public Sub AReportStackMadeInTheForm1099ReportsWindowKeepsItsReportAndRunsIt()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789")
    ' Report Stacks tab, Add: the vacation leave summary added to the stack, a name, then OK.
    Dim lo_Failures As New List(Of Exception)
    Dim le_Report As cEnumR.RpIdentifier
    CheckTests.WhenShown(Of RenbeTix.frmRpStackMod)(Sub(f)
                                                     f.tre.SelectedNode = f.tre.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Payroll Leave Reports").Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Leave Summary Report - Vacation Leave")
                                                     le_Report = CType(f.tre.SelectedNode.Tag, RenbeTix.clsRpStackItem).Identifier
                                                     f.btnAdd.PerformClick()
                                                     f.txtName.Text = "Year End"
                                                     f.btnOK.PerformClick()
                                                   End Sub, lo_Failures)
    RenbeTix.modMain.go_User.Setting_ShowPrinterDialog = False
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnTool1099Reports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel1099 = Application.OpenForms.OfType(Of RenbeTix.frmRpSel1099)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabStack
      Application.DoEvents()
      lo_Sel.btnStackAdd.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      ' The saved stack lists its report; Run makes it over the dates chosen.
      Assert.Equal(1, lo_Sel.lstStack.Items.Count)
      CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                    f.rdoRange.Checked = True
                                                    f.dtpStart.Value = #1/1/2006#
                                                    f.dtpEnd.Value = #12/31/2006#
                                                    f.btnOK.PerformClick()
                                                  End Sub, lo_Failures)
      lo_Sel.btnStackRun.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    Assert.Equal(le_Report, lo_Rp.Identifier)
    Assert.True(lo_Rp.IsStacked)
    Assert.True(lo_Rp.PageNumber > 0)
    ' Back to payroll mode for the tests that follow.
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
  End Sub

  <Fact>
  Public Sub AStackOfASummaryAndAPayDateReportPickedByTheirTitlesRunsBoth()
    CompanyWithTwoPayrolls()
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    ' Form 1099 Reports window (its Report Stacks tab), Add: Form 941, the summary income report and the
    ' check register, picked by the titles the report tree shows, added, a name, then OK.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpStackMod)(Sub(f)
                                                     For Each la_Pick As String() In {New String() {"Payroll Tax Reports", "Form 941 Employer's Quarterly Federal Tax Return"}, New String() {"Payroll Summary Reports", "Summary Report - Income"}, New String() {"Payroll Pay Date Reports", "Check Register Report"}}
                                                       f.tre.SelectedNode = f.tre.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = la_Pick(0)).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = la_Pick(1))
                                                       f.btnAdd.PerformClick()
                                                     Next
                                                     f.txtName.Text = "Month End"
                                                     f.btnOK.PerformClick()
                                                   End Sub, lo_Failures)
    RenbeTix.modMain.go_User.Setting_ShowPrinterDialog = False
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnTool1099Reports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel1099 = Application.OpenForms.OfType(Of RenbeTix.frmRpSel1099)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabStack
      Application.DoEvents()
      lo_Sel.btnStackAdd.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Equal("Form 941 Employer's Quarterly Federal Tax Return", CType(lo_Sel.lstStack.Items(0), RenbeTix.clsRpStackItem).Title)
      Assert.Equal(3, lo_Sel.lstStack.Items.Count)
      CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                    f.rdoRange.Checked = True
                                                    f.dtpStart.Value = #1/1/2026#
                                                    f.dtpEnd.Value = #1/31/2026#
                                                    f.btnOK.PerformClick()
                                                  End Sub, lo_Failures)
      lo_Sel.btnStackRun.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    ' The stack ran Form 941 and the summary, then the check register, which printed last.
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    Assert.Equal(cEnumR.RpIdentifier.PD_CheckRegister, lo_Rp.Identifier)
    Assert.True(lo_Rp.IsStacked)
    Assert.True(lo_Rp.PageNumber > 0)
    ' Back to payroll mode for the tests that follow.
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
  End Sub

  <Fact>
  Public Sub AStackOfTheCurrentQuarterRunsOverTheQuarterItsDatesWindowChooses()
    CompanyWithTwoPayrolls()
    Dim lo_Stack As New RenbeTix.clsRpStack
    lo_Stack.Name = "Quarter End"
    lo_Stack.Period = cEnumB.RpDefaultDates.Quarter
    lo_Stack.ItemAL.Add(New RenbeTix.clsRpStackItem(0, cEnumR.RpIdentifier.PD_Totals))
    lo_Stack.Save()
    RenbeTix.clsPMain.StackMenuBuilder()

    ' The dates window opens with the stack's period, the quarter of today, chosen; OK takes it.
    RenbeTix.modMain.go_User.Setting_ShowPrinterDialog = False
    Dim lo_Dates As Timer = WhenShown(Of RenbeTix.frmRpDates)(Sub(f) f.btnOK.PerformClick())
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpStack.MenuItems(0).PerformClick()
      Application.DoEvents()
    End Using
    lo_Dates.Dispose()

    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    Assert.Equal(cEnumR.RpIdentifier.PD_Totals, lo_Rp.Identifier)
    Assert.Equal(DateSerial(CInt(RenbeTix.modMain.go_Program.Year), ((DateAndTime.Month(DateAndTime.Today) - 1) \ 3) * 3 + 4, 0), lo_Rp.DateEnd)
  End Sub

  ''' <summary>
  ''' An employee worksheet with the hire date column, sent to a comma delimited file by the report's
  ''' File button: the employee's line gives the hire date, as the printed worksheet does. Without the
  ''' fix in clsRpMC_EmWorksheet.vb, SendToFile_Text has no hire date case and the column is empty.
  ''' </summary>
  <Fact>
  Public Sub EmployeeWorksheetSentToAFileGivesTheHireDate()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.DateHired = #3/2/2020#
    lo_Em.Save()
    Layout(cEnumR.RpIdentifier.MC_EmWorksheet, New Integer() {cEnumB.RpItemFamily.Employee, cEnumB.RpManagementItem.DateHired})
    RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(cEnumR.RpIdentifier.MC_EmWorksheet, "**", 0, Nothing)
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    lo_Rp.Items.Add(New cListItem("Okafor", lo_Em.Id))
    lo_Rp.Generate()
    Dim ls_File As String = IO.Path.Combine(CommonTests.NewCommonFolder(), "worksheet.csv")
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      CheckTests.WhenShown(Of RenbeTix.frmRpToFile)(
        Sub(f)
          f.txtFile.Text = ls_File
          f.cboDelimiter.SelectedIndex = cEnumB.RpDelimiter.Comma
          f.chkHeading.Checked = False
          f.chkQuotes.Checked = False
          f.btnFile.PerformClick()
          f.Close()
        End Sub, lo_Failures)
      lo_Rp.SendToFile()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
    End Using
    Assert.EndsWith("," & Format(#3/2/2020#, RenbeTix.modMain.go_Company.DateFormat), IO.File.ReadAllLines(ls_File).Single())
  End Sub


  ''' <summary>
  ''' The report codes of the Reports menu's items that run through the controller: the Pay Date,
  ''' Summary, Combined, Management, Department/Job, Deduction, Leave, Timesheet and Other reports,
  ''' in both modes where the menu has a Form 1099 one.
  ''' </summary>
  Private Shared ReadOnly MenuReports As Integer() = {100, 101, 102, 103, 104, 106, 107, 108,
      110, 111, 112, 114, 300, 301, 302, 310, 311, 312, 313, 314, 315, 350, 360, 361, 362, 363,
      400, 401, 402, 410, 411, 412, 413, 414, 415, 450, 460, 461, 462, 463,
      500, 501, 502, 503, 504, 505, 510, 511, 512, 513, 514, 515, 550, 551, 552, 560, 561, 562, 563,
      600, 601, 610, 611, 612, 613, 614, 615, 650, 651, 660, 661, 662, 663, 664,
      1800, 1802, 1804, 1806, 1901, 1902, 1903, 1904, 2301, 2302, 2400, 2401, 2403}

  ''' <summary>
  ''' The reports whose menu item lists the employees first (frmRpEmSel): they run over the
  ''' employee picked, or for the details report over each pay picked.
  ''' </summary>
  Private Shared ReadOnly EmployeeReports As Integer() = {105, 320, 321, 1910, 1911, 2303, 2402}

  <Fact>
  Public Sub EachMenuReportGeneratesAndDrawsItsPagesOnTheTwoPayrollCompany()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    Dim lo_Failures As New List(Of String)
    Dim lo_Modal As New Timer With {.Interval = 200}
    AddHandler lo_Modal.Tick, Sub()
                                For Each lo_Form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                  If lo_Form.Modal Then
                                    lo_Failures.Add("window " & lo_Form.GetType.Name & " " & lo_Form.Text)
                                    lo_Form.Close()
                                  End If
                                Next
                              End Sub
    lo_Modal.Start()
    For Each li_Id As Integer In MenuReports.Concat(EmployeeReports)
      Try
        CType(GetType(RenbeTix.clsRpSM_Summary).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList).Clear()
        Dim lo_Rp As RenbeTix.clsRpController
        If EmployeeReports.Contains(li_Id) Then
          ' As frmRpEmSel's Display button leaves it: the rows picked, the first one's employee.
          lo_Rp = New RenbeTix.clsRpController(CType(li_Id, cEnumR.RpIdentifier), "**", 0, Nothing)
          RenbeTix.modMain.go_RpController = lo_Rp
          lo_Rp.DateStart = #1/1/2026#
          lo_Rp.DateEnd = #1/31/2026#
          For Each lo_Py As N06S.clsPy In If(li_Id = 105, la_Py, {la_Py(0)})
            lo_Rp.Items.Add(New cListItem("", lo_Py.IdEm, lo_Py.Id))
          Next
          lo_Rp.IdItem = la_Py(0).IdEm
          lo_Rp.Generate()
        Else
          lo_Rp = Generate(CType(li_Id, cEnumR.RpIdentifier), #1/1/2026#, #1/31/2026#)
        End If
        Dim lo_Pages As List(Of Bitmap) = DrawPages(lo_Rp)
        If Not Inked(lo_Pages(0)) Then lo_Failures.Add(li_Id & ": blank page")
      Catch ex As Exception
        Dim lo_Ex As Exception = If(ex.InnerException, ex)
        lo_Failures.Add(li_Id & ": " & lo_Ex.GetType.Name & " " & lo_Ex.Message & " " & lo_Ex.StackTrace.Split(CChar(vbLf)).FirstOrDefault(Function(l) l.Contains("RenbeTix.")))
        For Each lo_F As RenbeTix.frmReport In Application.OpenForms.OfType(Of RenbeTix.frmReport)().ToList()
          lo_F.Close()
        Next
      End Try
    Next
    lo_Modal.Dispose()
    Assert.Empty(lo_Failures)
  End Sub


  ''' <summary>
  ''' A second company, listed in the common database, opened while ao_Fill gives it its own
  ''' employees and pays; then the first company is opened again.
  ''' </summary>
  Private Shared Sub SecondCompany(ByVal ao_Fill As Action)
    Dim ls_First As String = RenbeTix.modMain.go_Company.Database
    Dim ls_Second As String = IO.Path.Combine(RenbeTix.modMain.go_Program.Persisted.JETCommonFolder, "Pay2.D06")
    Assert.Equal(cEnumB.NewCoStatus.OK, New RenbeTix.Database.cDbCompany().CreateJet("Ridgeway Joinery", RenbeTix.modMain.go_Program.Version, ls_Second))
    RenbeTix.Company.cCo.AddToCmn("Ridgeway Joinery", ls_Second, 0, RenbeTix.modMain.go_Program.Connection)
    Assert.Equal(cEnumB.OpenCoResults.Success, RenbeTix.clsCMain.OpenCompany(cEnumB.OpenCoCaller.FileOpen, 0, ls_Second))
    RenbeTix.clsPMain.Init()
    ao_Fill()
    Assert.Equal(cEnumB.OpenCoResults.Success, RenbeTix.clsCMain.OpenCompany(cEnumB.OpenCoCaller.FileOpen, 0, ls_First))
    RenbeTix.clsPMain.Init()
    Application.DoEvents()
  End Sub

  <Fact>
  Public Sub ConsolidatedForm941AddsUpTheQuarterOfBothCompanies()
    Dim la_Dates As Date() = {#1/13/2006#, #2/10/2006#, #3/10/2006#}
    Dim lc_Wages As Decimal = 3 * 40 * 20D + 3 * 40 * 15D
    Dim lc_FIT As Decimal = 0
    TaxReportsTests.StartWithCompany("Quarry Hill Stoneworks")
    Dim ls_First As String = RenbeTix.modMain.go_Company.Database
    Dim lo_Pys As List(Of N06S.clsPy) = TaxReportsTests.PayEmployee("101", "Okafor", "123-45-6789", 20D, la_Dates)
    SecondCompany(Sub() lo_Pys.AddRange(TaxReportsTests.PayEmployee("201", "Lindqvist", "234-56-7890", 15D, la_Dates)))
    For Each lo_Py As N06S.clsPy In lo_Pys
      For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
        If lo_Ded.Abbreviation = "Fed Tax" Then lc_FIT += lo_Ded.Amount
      Next
    Next

    ' Reports > Consolidated Reports > Form 941: the first quarter, and the other company checked.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    CheckTests.WhenShown(Of RenbeTix.frmRpCON_CoSel)(Sub(f)
                                                       Assert.Equal(1, f.lst.Items.Count)
                                                       f.lst.SetItemChecked(0, True)
                                                       f.btnOK.PerformClick()
                                                     End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpConsolidated.PerformClick()
      Application.DoEvents()
      ClickRun(Application.OpenForms.OfType(Of RenbeTix.frmRpCON_Sel)().Single().rpbCON_Form941)
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal(2, RenbeTix.modMain.go_RpController.IdCo.Length)
    Assert.Equal(ls_First, RenbeTix.modMain.go_Company.Database)
    Assert.Equal(lc_Wages, RenbeTix.clsRpTX_Form941.mu_Data.HolderForTotalWages)
    Assert.Equal(lc_FIT, RenbeTix.clsRpTX_Form941.mu_Data.TotalIncomeTaxWithheld)
    Assert.True(lc_FIT > 0)
  End Sub

  <Fact>
  Public Sub ConsolidatedStateUIReportAddsUpTheQuarterOfBothCompanies()
    Dim la_Dates As Date() = {#1/13/2006#, #2/10/2006#, #3/10/2006#}
    TaxReportsTests.StartWithCompany("Quarry Hill Stoneworks")
    Dim ls_First As String = RenbeTix.modMain.go_Company.Database
    TaxReportsTests.AddStateUI("OH", "Ohio")
    TaxReportsTests.PayEmployee("101", "Okafor", "123-45-6789", 20D, la_Dates, "OH UI")
    SecondCompany(Sub()
                    TaxReportsTests.AddStateUI("OH", "Ohio")
                    TaxReportsTests.PayEmployee("201", "Lindqvist", "234-56-7890", 15D, la_Dates, "OH UI")
                  End Sub)

    ' Reports > Consolidated Reports > State Tax Reports: Ohio's unemployment report over the first
    ' quarter, the other company checked.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    CheckTests.WhenShown(Of RenbeTix.frmRpCON_CoSel)(Sub(f)
                                                       f.lst.SetItemChecked(0, True)
                                                       f.btnOK.PerformClick()
                                                     End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpConsolidated.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpCON_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpCON_Sel)().Single()
      lo_Sel.TabControl1.SelectedTab = lo_Sel.tabState
      lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Id = cEnumR.RpIdentifier.RpCON_StateUI)
      Assert.Equal("OH Unemployment Insurance Report (Generic)", CType(lo_Sel.lst.SelectedItem, cListItem).Display)
      lo_Sel.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal(2, RenbeTix.modMain.go_RpController.IdCo.Length)
    Assert.Equal(ls_First, RenbeTix.modMain.go_Company.Database)
    Dim lu_Wages As RenbeTix.clsRpTX_StateUI.RpDataType = CType(RenbeTix.clsRpTX_StateUI.mo_RpDataAL(0), RenbeTix.clsRpTX_StateUI.RpDataType)
    Assert.Equal("Total wages paid", lu_Wages.Verbiage)
    Assert.Equal(3 * 40 * 20D + 3 * 40 * 15D, lu_Wages.Amount)
  End Sub

  <Fact>
  Public Sub AColumnChosenInAUserDefinedManagementReportsSetupShowsInTheReport()
    CompanyWithTwoPayrolls()
    Dim lo_Failures As New List(Of Exception)
    ' Reports > Management Reports, the first user-defined report's Setup: active employees, and
    ' the last name dropped on the first column.
    CheckTests.WhenShown(Of RenbeTix.frmRpMN_Management_Setup)(Sub(f)
                                                                  f.chkActive.Checked = True
                                                                  Dim lo_Last As clsRpItem = f.lstMan.Items.Cast(Of clsRpItem)().First(Function(i) i.IdItem = cEnumB.RpManagementItem.NameLast)
                                                                  Dim lo_Args As New DragEventArgs(New DataObject("RpItemFormat", lo_Last), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                                                                  GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.drp00, {lo_Args})
                                                                  f.btnOK.PerformClick()
                                                                End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabManagement
      Application.DoEvents()
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbMN_User0, {Nothing, Nothing})
      Application.DoEvents()
      lo_Sel.Close()
      ' The report from its menu item: the last name's column holds the employee's.
      RenbeTix.modMain.fMain.mnuRpMN_User0.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal(cEnumR.RpIdentifier.MN_User0, RenbeTix.modMain.go_RpController.Identifier)
    Dim lo_Headings As ArrayList = TaxReportsTests.ReportField(Of ArrayList)(GetType(RenbeTix.clsRpMN_Management), "mo_HeadingAL")
    Dim li_Col As Integer = lo_Headings.Cast(Of Object)().ToList().FindIndex(Function(h) CStr(h.GetType.GetField("Text").GetValue(h)) = "Last Name")
    Assert.True(li_Col >= 0)
    Dim lo_Row As Object = TaxReportsTests.ReportField(Of ArrayList)(GetType(RenbeTix.clsRpMN_Management), "mo_RowAL").Cast(Of Object)().Single()
    Assert.Equal("Okafor", CType(lo_Row.GetType.GetField("Text").GetValue(lo_Row), String())(li_Col))
  End Sub

  ''' <summary>
  ''' Reports > Management Reports, the first user-defined report's Setup: every employee item and
  ''' sort entry has a title, and Pay Frequency, dropped on the first column and chosen as the sort,
  ''' prints the employee's.
  ''' </summary>
  <Fact>
  Public Sub TheUserDefinedManagementReportsSetupTitlesEveryItemAndAPickedOnePrints()
    CompanyWithTwoPayrolls()
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpMN_Management_Setup)(Sub(f)
                                                                  Assert.DoesNotContain("<>", f.lstMan.Items.Cast(Of clsRpItem)().Select(Function(i) i.Title))
                                                                  Assert.DoesNotContain("<>", f.cboSort.Items.Cast(Of cListItem)().Select(Function(i) i.Display))
                                                                  Dim lo_Item As clsRpItem = f.lstMan.Items.Cast(Of clsRpItem)().Single(Function(i) i.Title = "Pay Frequency")
                                                                  Dim lo_Args As New DragEventArgs(New DataObject("RpItemFormat", lo_Item), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                                                                  GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.drp00, {lo_Args})
                                                                  f.cboSort.SelectedItem = f.cboSort.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Pay Frequency")
                                                                  f.btnOK.PerformClick()
                                                                End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabManagement
      Application.DoEvents()
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbMN_User0, {Nothing, Nothing})
      Application.DoEvents()
      lo_Sel.Close()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Dim la_User As String()() = ManagementReport(RenbeTix.modMain.fMain.mnuRpMN_User0)
    Assert.Equal("Weekly", la_User(1)(Array.IndexOf(la_User(0), "Frequency")))
  End Sub

  ''' <summary>
  ''' Form 1099 Reports window, Management tab, the first user-defined report's Setup: the
  ''' recipient's compensation dropped on the second column, over the item a new company puts there,
  ''' and the federal income tax on a third column; the report from its menu item prints one column each.
  ''' </summary>
  <Fact>
  Public Sub CompensationAndTaxChosenInTheForm1099ManagementSetupPrintOneColumnEach()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789", ac_FedRate:=10D)
    Dim li_Fed As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoTax WHERE Anchor = ?", CInt(cEnum.TaxAnchor.Fed)))
    Dim la_Abbr As String() = Nothing
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpMN_Management_Setup_1099)(Sub(f)
                                                                       f.chkActive.Checked = True
                                                                       f.nudColumns.Value = 3
                                                                       Dim lo_Cmp As clsRpItem = f.lstCmp.Items.Cast(Of clsRpItem)().Single(Function(i) i.Title = "Nonemployee Compensation")
                                                                       Dim lo_Tax As clsRpItem = f.lstTax.Items.Cast(Of clsRpItem)().Single(Function(i) i.IdItem = li_Fed)
                                                                       la_Abbr = {lo_Cmp.Abbreviation, lo_Tax.Abbreviation}
                                                                       ' Each drag carries a copy of the list's item with the next index, as the list's MouseDown makes it.
                                                                       Dim li_Index As Integer = 100
                                                                       For Each lo_Drop As Object() In {New Object() {lo_Cmp, f.drp01}, New Object() {lo_Tax, f.drp02}}
                                                                         Dim lo_Item As clsRpItem = CType(lo_Drop(0), clsRpItem)
                                                                         li_Index += 1
                                                                         Dim lo_Copy As New clsRpItem With {.Abbreviation = lo_Item.Abbreviation, .Family = lo_Item.Family, .IdItem = lo_Item.IdItem, .Index = li_Index}
                                                                         Dim lo_Args As New DragEventArgs(New DataObject("RpItemFormat", lo_Copy), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                                                                         GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Drop(1), {lo_Args})
                                                                       Next
                                                                       f.btnOK.PerformClick()
                                                                     End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnTool1099Reports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel1099 = Application.OpenForms.OfType(Of RenbeTix.frmRpSel1099)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabManagement
      Application.DoEvents()
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbMN_User0, {Nothing, Nothing})
      Application.DoEvents()
      lo_Sel.Close()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Dim la_Report As String()() = ManagementReport(RenbeTix.modMain.fMain.mnuRp1099MN_User0)
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Assert.Equal(cEnumR.RpIdentifier.MN_User01099, RenbeTix.modMain.go_RpController.Identifier)
    Assert.Equal(New String() {"Name", la_Abbr(0), la_Abbr(1)}, la_Report(0))
    Assert.Equal(New String() {"Rosa Castillo", "0.00", "10.00"}, la_Report(1).Take(3).ToArray())
  End Sub

  ''' <summary>A management report run from its menu item (over the dates given, where it asks for them): its headings and its one row's cells.</summary>
  Private Shared Function ManagementReport(ByVal ao_Menu As MenuItem, Optional ByVal ad_Start As Date = Nothing, Optional ByVal ad_End As Date = Nothing) As String()()
    Dim lo_Failures As New List(Of Exception)
    If ad_Start <> Nothing Then CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                                              f.rdoRange.Checked = True
                                                                              f.dtpStart.Value = ad_Start
                                                                              f.dtpEnd.Value = ad_End
                                                                              f.btnOK.PerformClick()
                                                                            End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      ao_Menu.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    If ad_Start <> Nothing Then Assert.Equal(ad_Start, RenbeTix.modMain.go_RpController.DateStart)
    For Each lo_F As RenbeTix.frmReport In Application.OpenForms.OfType(Of RenbeTix.frmReport)().ToList()
      lo_F.Close()
    Next
    Dim lo_Headings As String() = TaxReportsTests.ReportField(Of ArrayList)(GetType(RenbeTix.clsRpMN_Management), "mo_HeadingAL").Cast(Of Object)().Select(Function(h) CStr(h.GetType.GetField("Text").GetValue(h))).ToArray
    Dim lo_Row As Object = TaxReportsTests.ReportField(Of ArrayList)(GetType(RenbeTix.clsRpMN_Management), "mo_RowAL").Cast(Of Object)().Single()
    Return {lo_Headings, CType(lo_Row.GetType.GetField("Text").GetValue(lo_Row), String())}
  End Function

  <Fact>
  Public Sub ANewCompanysAddressBirthdayAndNewHireListsShowTheEmployeesAddressAndDates()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    Dim lo_Em As New N06S.clsEm(la_Py(0).IdEm)
    lo_Em.Address.Street1 = "14 Mill Road"
    lo_Em.Address.City = "Dayton"
    lo_Em.Address.State = "OH"
    lo_Em.Address.PostalCode = "45402"
    lo_Em.DateOfBirth = #3/5/1980#
    lo_Em.DateHired = #1/5/2026#
    lo_Em.Save()
    Dim ls_Format As String = RenbeTix.modMain.go_Company.DateFormat

    ' Reports > Management Reports > Address List, Birthday List and New Hire, as a new company lays them out.
    Dim la_Address As String()() = ManagementReport(RenbeTix.modMain.fMain.mnuRpMN_AddressList)
    Assert.Equal(New String() {"Address", "City", "State", "Postal Code"}, la_Address(0).Skip(1).ToArray)
    Assert.Equal(New String() {"14 Mill Road", "Dayton", "OH", "45402"}, la_Address(1).Skip(1).ToArray)
    Dim la_Birthday As String()() = ManagementReport(RenbeTix.modMain.fMain.mnuRpMN_BirthdayList)
    Assert.Equal(Format(#3/5/1980#, ls_Format), la_Birthday(1)(Array.IndexOf(la_Birthday(0), "Date of Birth")))
    Assert.Equal(Format(#3/5/1980#, "MMM dd"), la_Birthday(1)(Array.IndexOf(la_Birthday(0), "Birthday")))
    ' New Hire lists those hired in the period it asks for, not an employee hired before it.
    Dim lo_Earlier As New N06S.clsEm("102", 0, "OH")
    lo_Earlier.Name.Last = "Lindqvist"
    lo_Earlier.Name.First = "Bo"
    lo_Earlier.Name.Middle = ""
    lo_Earlier.DateHired = #12/1/2025#
    lo_Earlier.Save()
    Dim la_NewHire As String()() = ManagementReport(RenbeTix.modMain.fMain.mnuRpMN_NewHire, #1/1/2026#, #1/31/2026#)
    Assert.Equal(Format(#1/5/2026#, ls_Format), la_NewHire(1)(Array.IndexOf(la_NewHire(0), "Date Hired")))
  End Sub

  <Fact>
  Public Sub ANewCompanysDefaultSummaryLayoutsNameEachEmployeeAndGiveTheRegularWages()
    CompanyWithTwoPayrolls()
    ' The layout the new company was made with: the employee's name heads each row.
    Dim lo_Rp As RenbeTix.clsRpController = Generate(cEnumR.RpIdentifier.SM_Overview, #1/1/2026#, #1/31/2026#)
    Dim lo_Name As clsRpItem = lo_Rp.RpItemAL.Cast(Of clsRpItem)().Single(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = 0)
    Dim lo_List As ArrayList = CType(GetType(RenbeTix.clsRpSM_Summary).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
    Dim lo_Cells As ArrayList = CType(lo_List(0).GetType.GetField("SmItemAL").GetValue(lo_List(0)), ArrayList)
    Dim lo_Cell As Object = lo_Cells(lo_Rp.RpItemAL.IndexOf(lo_Name))
    Assert.Contains("Okafor", CStr(lo_Cell.GetType.GetField("Text").GetValue(lo_Cell)))
    ' Its social security column (line 0, column 4) is the employee's social security tax of the two pays.
    Dim lo_Soc As clsRpItem = lo_Rp.RpItemAL.Cast(Of clsRpItem)().Single(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = 3)
    lo_Cell = lo_Cells(lo_Rp.RpItemAL.IndexOf(lo_Soc))
    Assert.Equal(86.8D, CDec(lo_Cell.GetType.GetField("Amount").GetValue(lo_Cell)))
    Assert.True(Inked(DrawPages(lo_Rp)(0)))

    ' The income summary's first income column is the regular wages of the two pays.
    Generate(cEnumR.RpIdentifier.SM_Income, #1/1/2026#, #1/31/2026#)
    Assert.Contains(1400D, SummaryRows()(0))
  End Sub

  ''' <summary>Runs a Form 1099 report from its menu item, over 2006 where it asks for dates, showing the first recipient (or payment) its recipient list offers.</summary>
  Private Shared Sub Run1099Report(ByVal ao_Menu As MenuItem, ByVal ab_Dates As Boolean)
    Dim lo_Failures As New List(Of Exception)
    If ab_Dates Then CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdoRange.Checked = True
                                                   f.dtpStart.Value = #1/1/2006#
                                                   f.dtpEnd.Value = #12/31/2006#
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      ao_Menu.PerformClick()
      Application.DoEvents()
      For Each lo_Sel As RenbeTix.frmRpRcSel In Application.OpenForms.OfType(Of RenbeTix.frmRpRcSel)().ToList()
        lo_Sel.btnDisplay.PerformClick()
        Application.DoEvents()
        lo_Sel.Close()
      Next
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal(1, TaxReportsTests.DrawPages())
    For Each lo_F As RenbeTix.frmReport In Application.OpenForms.OfType(Of RenbeTix.frmReport)().ToList()
      lo_F.Close()
    Next
  End Sub

  <Fact>
  Public Sub Form1099DetailsByRecipientAndUserDepartmentReportsRunFromTheirMenuItems()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789")
    Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Id FROM aCoCmp WHERE Title = 'Nonemployee Compensation'", RenbeTix.modMain.go_Company.Connection)
    Dim li_IdCoCmp As Integer = CInt(lo_Cmd.ExecuteScalar())
    ' The by-recipient summary and the sixth user-defined department report, each with the
    ' nonemployee compensation as their setup windows save it; the department one by recipient.
    Layout(cEnumR.RpIdentifier.SM_ByRecipient0, New Integer() {cEnumB.RpItemFamily.Compensation, li_IdCoCmp})
    Layout(cEnumR.RpIdentifier.DP_User5_1099, New Integer() {cEnumB.RpItemFamily.PayrollSummaryCmp, li_IdCoCmp})
    Dim lo_Breakout As New RenbeTix.clsRpBreakout(cEnumB.BreakoutFamily.Independant, cEnumR.RpIdentifier.DP_User5_1099, cEnumB.Breakout.Recipient)
    lo_Breakout.ListPosition = 1
    lo_Breakout.Save()

    ' Reports > Form 1099 Pay Date Reports > Details: the payments picked (the first, or the
    ' recipient's last chosen), each of 1,500.00.
    Run1099Report(RenbeTix.modMain.fMain.mnuRp1099PD_Details, True)
    Dim lo_Pas As List(Of Object) = TaxReportsTests.ReportField(Of ArrayList)(GetType(RenbeTix.clsRpPD_Details_1099), "mo_RpDataAL").Cast(Of Object)().ToList()
    Assert.NotEmpty(lo_Pas)
    Assert.All(lo_Pas, Sub(p) Assert.Equal(1500D, CDec(p.GetType.GetField("mc_GrossPay", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p))))

    ' Summary by recipient: the two quarters' compensation, and their total.
    Run1099Report(RenbeTix.modMain.fMain.mnuRp1099SM_ByRecipient0, True)
    Dim lo_Rows As List(Of Decimal()) = SummaryRows()
    Assert.Equal(1500D, lo_Rows.Where(Function(r) r(0) <> 0).First()(0))
    Assert.Equal(3000D, lo_Rows.Last()(0))

    ' Department report 665 over the 2006 it asks for: its totals row, of its one column, the two payments.
    Run1099Report(RenbeTix.modMain.fMain.mnuRp1099DP_User5, True)
    Assert.Equal(cEnumR.RpIdentifier.DP_User5_1099, RenbeTix.modMain.go_RpController.Identifier)
    Assert.Equal(3000D, DepartmentRows().Single(Function(r) r.Key).Value.Single())
  End Sub

  ''' <summary>
  ''' The Form 1099 summary by recipient's Total Hours adds the hours of the recipient's hourly
  ''' regular compensation (10 h in each of two payments).
  ''' </summary>
  <Fact>
  Public Sub Form1099SummaryByRecipientTotalHoursAddsTheHourlyCompensationsHours()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    Dim lo_Rc As New N06S.clsRc(cEnum.Form1099Type.MISC, 0, "OH")
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.SSAN = "212-45-6789"
    lo_Rc.Save()
    For Each ld_Date As Date In New Date() {#3/31/2006#, #6/30/2006#}
      Dim lo_Pa As New N06S.clsPa(ld_Date, ld_Date.AddDays(-29), ld_Date, lo_Rc.Id)
      lo_Pa.CmpAL.Cast(Of N06S.clsPaCmp)().Single(Function(c) c.Title = "Regular Compensation").Hours = 10D
      lo_Pa.Calculate(True)
      lo_Pa.Save()
    Next
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Layout(cEnumR.RpIdentifier.SM_ByRecipient0, New Integer() {cEnumB.RpItemFamily.Predefined, cEnumB.RpPredefinedItem.TotalHours})
    Run1099Report(RenbeTix.modMain.fMain.mnuRp1099SM_ByRecipient0, True)
    Assert.Equal(20D, SummaryRows().Last()(0))
  End Sub

  ''' <summary>A list entry of a report setup window dropped on one of its grid's boxes, as a drag from the list leaves it:
  ''' a copy under the window's next index (so a later drop elsewhere does not flag it).</summary>
  Friend Shared Sub DropOn(ByVal ao_List As ListBox, ByVal as_Title As String, ByVal ao_Box As Control)
    Dim lo_Entry As clsRpItem = ao_List.Items.Cast(Of clsRpItem)().First(Function(i) i.Title = as_Title)
    Dim lo_Form As Form = ao_List.FindForm()
    Dim lo_MaxIndex As FieldInfo = lo_Form.GetType.GetField("mi_MaxIndex", BindingFlags.NonPublic Or BindingFlags.Instance)
    lo_MaxIndex.SetValue(lo_Form, CInt(lo_MaxIndex.GetValue(lo_Form)) + 1)
    Dim lo_Item As New clsRpItem With {.Family = lo_Entry.Family, .IdItem = lo_Entry.IdItem, .Title = lo_Entry.Title,
                                       .Abbreviation = lo_Entry.Abbreviation, .Index = CInt(lo_MaxIndex.GetValue(lo_Form))}
    Dim lo_Args As New DragEventArgs(New DataObject("RpItemFormat", lo_Item), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
    GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ao_Box, {lo_Args})
  End Sub

  <Fact>
  Public Sub PayrollSummaryUser1SetUpWithTotalTaxesGivesTheTaxesWithheldFromTheEmployee()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    ' The Reports window's Summary User 1 setup: the total taxes dropped on the second column, and OK.
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      CheckTests.WhenShown(Of RenbeTix.frmRpSM_Summary_Setup)(Sub(f)
                                                               DropOn(f.lstOther, "Total Taxes", f.drp01)
                                                               f.btnOK.PerformClick()
                                                             End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Sel.rpbSM_User0, {Nothing, Nothing})
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Assert.Empty(lo_Failures)
    ' The two pays' gross less their net pay: the employee's taxes, the pays having no deductions.
    Dim lo_Rp As RenbeTix.clsRpController = Generate(cEnumR.RpIdentifier.SemiMonthlyUser0, #1/1/2026#, #1/31/2026#)
    Dim li_Col As Integer = lo_Rp.RpItemAL.Cast(Of clsRpItem)().ToList().FindIndex(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = 1)
    Dim ln_Taxes As Decimal = 1400D - la_Py(0).NetPay - la_Py(1).NetPay
    Assert.True(ln_Taxes > 0D)
    Assert.Equal(ln_Taxes, SummaryRows()(0)(li_Col))
  End Sub

  <Fact>
  Public Sub CombinedReportGivesThePayDateMonthQuarterAndYearToDate()
    CompanyWithTwoPayrolls()
    ' A Combined user report of the total earnings on the second pay date: D that pay (600.00); M, Q and Y
    ' both January pays (1,400.00).
    Layout(cEnumR.RpIdentifier.CM_User0, New Integer() {cEnumB.RpItemFamily.Summary, 1})
    Generate(cEnumR.RpIdentifier.CM_User0, PayDate2, PayDate2)
    Dim lo_Rows As ArrayList = CType(GetType(RenbeTix.clsRpCM_Combined).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
    Dim lo_Cell As Object = CType(lo_Rows(0).GetType.GetField("CMItemAL").GetValue(lo_Rows(0)), ArrayList)(0)
    Assert.Equal({600D, 1400D, 1400D, 1400D}, {"DAmount", "MAmount", "QAmount", "YAmount"}.Select(Function(n) CDec(lo_Cell.GetType.GetField(n).GetValue(lo_Cell))).ToArray())
  End Sub

  ''' <summary>The Combined report's Total Hours adds the hourly wages' hours (30 h on the second pay date, 70 h in the year); its Total Pieces has none.</summary>
  <Fact>
  Public Sub CombinedReportsTotalHoursAddsTheHourlyWagesHours()
    CompanyWithTwoPayrolls()
    Layout(cEnumR.RpIdentifier.CM_User0, New Integer() {cEnumB.RpItemFamily.Summary, cEnumB.RpPredefinedItem.TotalHours},
           New Integer() {cEnumB.RpItemFamily.Summary, cEnumB.RpPredefinedItem.TotalPieces})
    Generate(cEnumR.RpIdentifier.CM_User0, PayDate2, PayDate2)
    Dim lo_Rows As ArrayList = CType(GetType(RenbeTix.clsRpCM_Combined).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
    Dim lo_Cells As ArrayList = CType(lo_Rows(0).GetType.GetField("CMItemAL").GetValue(lo_Rows(0)), ArrayList)
    Assert.Equal({30D, 70D, 0D, 0D}, {lo_Cells(0), lo_Cells(0), lo_Cells(1), lo_Cells(1)}.Zip({"DAmount", "YAmount", "DAmount", "YAmount"}, Function(c, n) CDec(c.GetType.GetField(n).GetValue(c))).ToArray())
  End Sub

  <Fact>
  Public Sub Form1099SummaryAndCombinedUser4ReportsSetUpWithACompensationAskTheirDatesAndGiveTheRecipientsPayments()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    ' 10% of each 1,500.00 payment withheld as federal income tax.
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789", ac_FedRate:=10D)
    Dim ls_Tax As String = CStr(ActivitiesMenuTests.Scalar("SELECT Title FROM aCoTax WHERE Anchor = ?", CInt(cEnum.TaxAnchor.Fed)))
    ' The Reports window's Summary and Combined User 4 setups: their recipient lists titled (no "<>"), the
    ' nonemployee compensation dropped on the second column, the federal tax on the third, the total taxes on
    ' the fourth, the social security number on a fifth (Summary: the date of termination on a sixth), and OK.
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnTool1099Reports.PerformClick()
      Application.DoEvents()
      Dim lo_RpSel As RenbeTix.frmRpSel1099 = Application.OpenForms.OfType(Of RenbeTix.frmRpSel1099)().Single()
      CheckTests.WhenShown(Of RenbeTix.frmRpSM_Summary_Setup_1099)(Sub(f)
                                                                    Assert.DoesNotContain("<>", f.lstMan.Items.Cast(Of clsRpItem)().Select(Function(i) i.Title))
                                                                    DropOn(f.lstCmp, "Nonemployee Compensation", f.drp01)
                                                                    f.nudColumns.Value = 6
                                                                    DropOn(f.lstTax, ls_Tax, f.drp02)
                                                                    DropOn(f.lstOther, "Total Taxes", f.drp03)
                                                                    DropOn(f.lstMan, "Social Security Number", f.drp04)
                                                                    DropOn(f.lstMan, "Date of Termination", f.drp05)
                                                                    f.btnOK.PerformClick()
                                                                  End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_RpSel.rpbSM_User3, {Nothing, Nothing})
      Application.DoEvents()
      CheckTests.WhenShown(Of RenbeTix.frmRpCM_Combined_Setup_1099)(Sub(f)
                                                                     Assert.DoesNotContain("<>", f.lstMan.Items.Cast(Of clsRpItem)().Select(Function(i) i.Title))
                                                                     DropOn(f.lstCmp, "Nonemployee Compensation", f.drp01)
                                                                     f.nudColumns.Value = 5
                                                                     DropOn(f.lstTax, ls_Tax, f.drp02)
                                                                     DropOn(f.lstOther, "Total Taxes", f.drp03)
                                                                     DropOn(f.lstMan, "Social Security Number", f.drp04)
                                                                     f.btnOK.PerformClick()
                                                                   End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_RpSel.rpbCM_User3, {Nothing, Nothing})
      Application.DoEvents()
      lo_RpSel.Close()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)

    ' Reports > Form 1099 > Summary > User 4, over the 2006 it asks for: the recipient's two payments and
    ' the tax withheld from them, in the tax's column and the total taxes.
    Run1099Report(RenbeTix.modMain.fMain.mnuRp1099SM_User3, True)
    Assert.Equal(cEnumR.RpIdentifier.SM_User3_1099, RenbeTix.modMain.go_RpController.Identifier)
    Assert.Equal(#1/1/2006#, RenbeTix.modMain.go_RpController.DateStart)
    Dim li_Col As Integer = RenbeTix.modMain.go_RpController.RpItemAL.Cast(Of clsRpItem)().ToList().FindIndex(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = 1)
    Assert.Equal(cEnumB.RpItemFamily.Compensation, CType(RenbeTix.modMain.go_RpController.RpItemAL(li_Col), clsRpItem).Family)
    Assert.Equal({3000D, 3000D}, SummaryRows().Select(Function(r) r(li_Col)).ToArray())
    For li_TaxCol As Integer = 2 To 3
      Dim li_Tax As Integer = RenbeTix.modMain.go_RpController.RpItemAL.Cast(Of clsRpItem)().ToList().FindIndex(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = li_TaxCol)
      Assert.Equal({300D, 300D}, SummaryRows().Select(Function(r) r(li_Tax)).ToArray())
    Next
    Dim lo_SmRow As Object = CType(GetType(RenbeTix.clsRpSM_Summary).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)(0)
    Dim lo_SmCell As Object = CType(lo_SmRow.GetType.GetField("SmItemAL").GetValue(lo_SmRow), ArrayList)(RenbeTix.modMain.go_RpController.RpItemAL.Cast(Of clsRpItem)().ToList().FindIndex(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = 4))
    Assert.Equal("212-45-6789", CStr(lo_SmCell.GetType.GetField("Text").GetValue(lo_SmCell)))

    ' Combined > User 4, from 1/1/2006: the recipient's two payments, tax and total taxes in their year
    ' columns.
    Run1099Report(RenbeTix.modMain.fMain.mnuRp1099CM_User3, True)
    Assert.Equal(cEnumR.RpIdentifier.CM_User3_1099, RenbeTix.modMain.go_RpController.Identifier)
    Assert.Equal(#1/1/2006#, RenbeTix.modMain.go_RpController.DateStart)
    li_Col = RenbeTix.modMain.go_RpController.RpItemAL.Cast(Of clsRpItem)().ToList().FindIndex(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = 1)
    Dim lo_Rows As ArrayList = CType(GetType(RenbeTix.clsRpCM_Combined).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
    Dim lo_Cell As Object = CType(lo_Rows(0).GetType.GetField("CMItemAL").GetValue(lo_Rows(0)), ArrayList)(li_Col)
    Assert.Equal(3000D, CDec(lo_Cell.GetType.GetField("YAmount").GetValue(lo_Cell)))
    For li_TaxCol As Integer = 2 To 3
      Dim li_Tax As Integer = RenbeTix.modMain.go_RpController.RpItemAL.Cast(Of clsRpItem)().ToList().FindIndex(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = li_TaxCol)
      lo_Cell = CType(lo_Rows(0).GetType.GetField("CMItemAL").GetValue(lo_Rows(0)), ArrayList)(li_Tax)
      Assert.Equal(300D, CDec(lo_Cell.GetType.GetField("YAmount").GetValue(lo_Cell)))
    Next
    lo_Cell = CType(lo_Rows(0).GetType.GetField("CMItemAL").GetValue(lo_Rows(0)), ArrayList)(RenbeTix.modMain.go_RpController.RpItemAL.Cast(Of clsRpItem)().ToList().FindIndex(Function(i) i.LinNumber = 0 AndAlso i.ColNumber = 4))
    Assert.Equal("212-45-6789", CStr(lo_Cell.GetType.GetField("Text").GetValue(lo_Cell)))
  End Sub

  <Fact>
  Public Sub GeneralLedgerDebitsTheWagesAndTheCompanysTaxesAndBalances()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    ' A third pay with 50.00 of Fringe Benefits, non-monetary: left out of net pay, credited to its own account.
    Dim lo_Em As New N06S.clsEm(la_Py(0).IdEm)
    lo_Em.IncAL.Add(New N06S.clsEmInc(lo_Em.Id, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.FringeBenefits)))))
    lo_Em.Save()
    Dim lo_Fringe As New N06S.clsPy(#1/23/2026#, #1/10/2026#, #1/23/2026#, lo_Em.Id)
    lo_Fringe.IncAL.Cast(Of N06S.clsPyInc)().Single(Function(i) i.Anchor = cEnum.IncAnchor.FringeBenefits).Amount = 50D
    lo_Fringe.Calculate(False)
    lo_Fringe.Save()
    la_Py = {la_Py(0), la_Py(1), lo_Fringe}
    ' The company's own social security, Medicare and FUTA of the three pays.
    Dim lc_CoTaxes As Decimal = la_Py.SelectMany(Function(p) p.DedAL.Cast(Of N06S.clsPyDed)()) _
      .Where(Function(d) {cEnum.DedAnchor.FICA_C, cEnum.DedAnchor.Medicare_C, cEnum.DedAnchor.FUTA}.Contains(d.Anchor)).Sum(Function(d) d.Amount)
    Assert.True(lc_CoTaxes > 0)
    ' Reports > Pay Date Reports > General Ledger, over January.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdoRange.Checked = True
                                                   f.dtpStart.Value = #1/1/2026#
                                                   f.dtpEnd.Value = #1/31/2026#
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpPD_GeneralLedger.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    ' The payroll section's totals: the wages and the company's taxes debited, as much as is credited.
    Dim lo_Total As Object = CType(GetType(RenbeTix.clsRpPD_GeneralLedger).GetField("mo_DataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList) _
      .Cast(Of Object)().First(Function(r) CInt(r.GetType.GetField("Family").GetValue(r)) = CInt(cEnum.ExFamily.Total))
    Assert.Equal(1450D + lc_CoTaxes, CDec(lo_Total.GetType.GetField("DebitAmount").GetValue(lo_Total)))
    Assert.Equal(1450D + lc_CoTaxes, CDec(lo_Total.GetType.GetField("CreditAmount").GetValue(lo_Total)))
    For Each lo_F As RenbeTix.frmReport In Application.OpenForms.OfType(Of RenbeTix.frmReport)().ToList()
      lo_F.Close()
    Next
  End Sub

  <Fact>
  Public Sub CertifiedPayrollRunsThroughItsProjectLeadInAndEmployeeWindowsToTheLastPay()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      ' Reports > Timesheet Reports > Certified Payroll: a new project, then OK.
      RenbeTix.modMain.fMain.mnuRpTM_Certified.PerformClick()
      Application.DoEvents()
      Dim lo_Projects As RenbeTix.frmRpTM_Certified_ProjSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTM_Certified_ProjSel)().Single()
      CheckTests.WhenShown(Of RenbeTix.frmRpTM_Certified_ProjSetup)(Sub(f)
                                                                       f.txtTitle.Text = "Harbor Bridge"
                                                                       f.btnOK.PerformClick()
                                                                     End Sub, lo_Failures)
      lo_Projects.btnAdd.PerformClick()
      Application.DoEvents()
      Assert.Single(lo_Projects.lst.Items)
      lo_Projects.btnOK.PerformClick()
      Application.DoEvents()
      ' The lead-in offers the two pay dates, the last one chosen; then the employees paid on it.
      Dim lo_Lead As RenbeTix.frmRpTM_Certified_Leadin = Application.OpenForms.OfType(Of RenbeTix.frmRpTM_Certified_Leadin)().Single()
      Assert.Equal(2, lo_Lead.cboPayDate.Items.Count)
      lo_Lead.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Employees As RenbeTix.frmRpTM_Certified_RecSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTM_Certified_RecSel)().Single()
      Assert.Single(lo_Employees.lst.Items)
      lo_Employees.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal(1, TaxReportsTests.DrawPages())
    ' The employee's row: the last pay's gross, deductions and net (no timesheets, so no project hours).
    Dim lo_Row As Object = TaxReportsTests.ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTM_Certified), "mo_RpDataAL").Cast(Of Object)().Single()
    Dim lo_T As Type = lo_Row.GetType
    Assert.Equal(600D, CDec(lo_T.GetField("GrossPayroll").GetValue(lo_Row)))
    Assert.Equal(la_Py(1).NetPay, CDec(lo_T.GetField("NetPay").GetValue(lo_Row)))
    Assert.Equal(la_Py(1).GrossPay - la_Py(1).NetPay, CDec(lo_T.GetField("TotalDed").GetValue(lo_Row)))
    ' Its federal withholding and FICA columns: the pay's federal income tax, and its social security and Medicare.
    Dim lo_Deds As List(Of N06S.clsPyDed) = la_Py(1).DedAL.Cast(Of N06S.clsPyDed)().ToList()
    Assert.Equal(lo_Deds.Where(Function(d) d.Anchor = cEnum.DedAnchor.Fed).Sum(Function(d) d.Amount), CDec(lo_T.GetField("FedWH").GetValue(lo_Row)))
    Assert.Equal(lo_Deds.Where(Function(d) d.Anchor = cEnum.DedAnchor.FICA_E OrElse d.Anchor = cEnum.DedAnchor.Medicare_E).Sum(Function(d) d.Amount), CDec(lo_T.GetField("FICA").GetValue(lo_Row)))
    Assert.True(CDec(lo_T.GetField("FedWH").GetValue(lo_Row)) > 0)
  End Sub

  ''' <summary>
  ''' Timesheet Summary with "Employees with Unprocessed Data" chosen in its setup lists the employee
  ''' whose time card is entered, and with "Employees with Processed Data" the one whose card Process
  ''' Timesheets marked processed.
  ''' </summary>
  <Fact>
  Public Sub TimesheetSummaryListsTheEmployeesWithUnprocessedOrWithProcessedTimeCards()
    NewCompany("Aspen Row Nursery")
    For Each ls_Last As String In {"Okafor", "Lindqvist"}
      Dim lo_Em As New N06S.clsEm(ls_Last.Substring(0, 3), 0, "OH")
      lo_Em.Name.Last = ls_Last
      lo_Em.Name.First = "Ada"
      lo_Em.Name.Middle = ""
      lo_Em.Save()
      Dim lo_Tm As New RenbeTix.clsTm(lo_Em.Id, N06S.TGeneral.ppTmMode.A_Mode)
      lo_Tm.PunchIn = PayDate1
      lo_Tm.Hours = 8D
      If ls_Last = "Lindqvist" Then lo_Tm.Status = cEnum.Status.Processed
      lo_Tm.Save()
    Next
    For Each ls_Last As String In {"Okafor", "Lindqvist"}
      Dim lo_Setup As New RenbeTix.frmRpTM_Summary_Setup
      lo_Setup.Show()
      Application.DoEvents()
      lo_Setup.cboInclude.SelectedIndex = If(ls_Last = "Okafor", 2, 3)
      lo_Setup.btnOK.PerformClick()
      Generate(cEnumR.RpIdentifier.TM_Summary, PayDate1, PayDate1)
      Dim lo_List As ArrayList = CType(GetType(RenbeTix.clsRpTM_Summary).GetField("mo_RpDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
      Dim ls_Names As String = String.Join("|", lo_List.Cast(Of Object)().Select(Function(r) CStr(r.GetType().GetField("Name").GetValue(r))))
      Assert.Contains(ls_Last, ls_Names)
      Assert.DoesNotContain(If(ls_Last = "Okafor", "Lindqvist", "Okafor"), ls_Names)
    Next
  End Sub

  ''' <summary>Clicks a report button's Run button (a ReportButton of frmRpSel / frmRpSel1099).</summary>
  Private Shared Sub ClickRun(ByVal ao_Button As RenbeTix.Controls.ReportButton)
    CType(GetType(RenbeTix.Controls.ReportButton).GetProperty("btnRun", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ao_Button), Button).PerformClick()
  End Sub

  <Fact>
  Public Sub ToolbarReportsButtonRunsTheSummaryOverviewFromItsTab()
    CompanyWithTwoPayrolls()
    Dim lo_Dates As Timer = WhenShown(Of RenbeTix.frmRpDates)(Sub(f) f.btnOK.PerformClick())
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
      lo_Sel.tbs.SelectedTab = lo_Sel.tabSummary
      Application.DoEvents()
      ClickRun(lo_Sel.rpbSM_Overview)
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    lo_Dates.Dispose()
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    Assert.Equal(cEnumR.RpIdentifier.SM_Overview, lo_Rp.Identifier)
    Assert.Equal("Summary Report - Overview", lo_Rp.Title)
    Dim lo_Window As RenbeTix.frmReport = Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last()
    Assert.Same(lo_Rp.mo_PDoc, lo_Window.ppv.Document)
    lo_Window.Close()
  End Sub

  <Fact>
  Public Sub Form1099TotalsReportAddsUpTheRecipientsPayments()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789")
    ' Reports > Form 1099 Pay Date Reports > Form 1099 Totals Report over 2006: the two 1,500.00 payments.
    Run1099Report(RenbeTix.modMain.fMain.mnuRp1099PD_Totals, True)
    Dim lo_Rows As Dictionary(Of String, Decimal) = Rows(GetType(RenbeTix.clsRpPD_Totals_1099), "mo_RpDataAL")
    Assert.Equal(3000D, lo_Rows("1:Total Compensation:"))
    Assert.Equal(2D, lo_Rows("5:Total Form 1099 Payroll Records:"))
  End Sub

  <Fact>
  Public Sub Form1099SummaryOverviewMenuItemRunsTheForm1099Report()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789")
    Run1099Report(RenbeTix.modMain.fMain.mnuRp1099SM_Overview, True)
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    ' The new company's layout: the recipient's total compensation (line 0, column 1), the two payments.
    Assert.Equal(3000D, SummaryRows()(0)(1))
    Assert.Equal(cEnumR.RpIdentifier.SM_Overview_1099, lo_Rp.Identifier)
    Assert.Equal("Form 1099 Summary Report - Overview", lo_Rp.Title)
  End Sub

  <Fact>
  Public Sub ReportWindowsFileButtonSendsTheDepartmentOverviewToACommaDelimitedFile()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    DepartmentLayout(la_Py(0))
    Dim lo_Rp As RenbeTix.clsRpController = Generate(cEnumR.RpIdentifier.DP_DepartmentOverview, #1/1/2026#, #1/31/2026#)
    lo_Rp.Display()
    Application.DoEvents()
    Dim lo_Window As RenbeTix.frmReport = Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last()
    Assert.True(lo_Window.btnFile.Visible)
    Dim ls_File As String = IO.Path.Combine(CommonTests.NewCommonFolder(), "department.csv")
    Dim lo_ToFile As Timer = WhenShown(Of RenbeTix.frmRpToFile)(Sub(f)
                                                                  f.txtFile.Text = ls_File
                                                                  f.cboDelimiter.SelectedIndex = cEnumB.RpDelimiter.Comma
                                                                  f.chkHeading.Checked = True
                                                                  f.chkQuotes.Checked = False
                                                                  f.btnFile.PerformClick()
                                                                  f.Close()
                                                                End Sub)
    Using lo_Watch As New DialogWatch
      lo_Window.btnFile.PerformClick()
      Application.DoEvents()
      Assert.Single(lo_Watch.Messages, Function(m) m.StartsWith("Report to File: The report file has been created"))
    End Using
    lo_ToFile.Dispose()
    lo_Window.Close()
    Dim la_Lines As String() = IO.File.ReadAllLines(ls_File)
    Dim ls_Net As String = (la_Py(0).NetPay + la_Py(1).NetPay).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
    Assert.Contains(la_Lines, Function(l) l.Contains("Okafor") AndAlso l.Contains("1400.00") AndAlso l.Contains(ls_Net))
  End Sub

  <Fact>
  Public Sub GlobalReportLayoutAppliesTheCopiesAndDateStampToEveryReport()
    CompanyWithTwoPayrolls()
    Dim lo_Cn As OleDb.OleDbConnection = RenbeTix.modMain.go_Company.Connection
    Dim li_Reports As Integer = CInt(DatabaseTests.Scalar(lo_Cn, "SELECT COUNT(*) FROM aRpController"))
    Assert.True(li_Reports > 50)
    Dim lo_Layout As Timer = WhenShown(Of RenbeTix.frmRpLayout)(Sub(f)
                                                                    Assert.Equal("All Reports", f.txtRpTitle.Text)
                                                                    f.nudCopies.Value = 2
                                                                    f.chkDateStamp.Checked = True
                                                                    f.btnOK.PerformClick()
                                                                  End Sub)
    Using lo_Watch As New DialogWatch
      lo_Watch.Answer = DialogResult.Yes
      RenbeTix.modMain.fMain.mnuUtReportLayout.PerformClick()
      Application.DoEvents()
      Assert.Equal(New String() {"Global Report Layout: Are you sure you want to apply these settings to all reports?"}, lo_Watch.Messages.ToArray)
    End Using
    lo_Layout.Dispose()
    Assert.Equal(0, CInt(DatabaseTests.Scalar(lo_Cn, "SELECT COUNT(*) FROM aRpController WHERE Copies <> 2")))
    Assert.True(CInt(DatabaseTests.Scalar(lo_Cn, "SELECT COUNT(*) FROM aRpController WHERE Copies = 2")) >= li_Reports)
    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.PD_Totals, "**", 0, Nothing)
    Assert.Equal(2, lo_Rp.Copies)
    Assert.True(lo_Rp.DateStamp)
  End Sub

  ''' <summary>
  ''' With the program-wide printer chosen for reports (and none of the user's own), the report layout's
  ''' Page Setup offers the paper of that printer, the one the layout window shows.
  ''' </summary>
  <Fact>
  Public Sub ReportLayoutPageSetupOffersThePaperOfTheProgramWidePrinter()
    NewCompany("Birch Lane Bakery")
    Dim lo_Pg As RenbeTix.Common.cProgram = RenbeTix.modMain.go_Program
    Dim ls_UserPrinter As String = RenbeTix.modMain.go_User.PrinterName
    Dim ls_ProgramPrinter As String = lo_Pg.Persisted.PrinterName
    Dim lo_Failures As New List(Of Exception)
    Dim ls_Offered As String = Nothing
    Dim ls_Default As String = New PrinterSettings().PrinterName
    Try
      RenbeTix.modMain.go_User.PrinterName = ""
      lo_Pg.Persisted.PrinterName = ls_Default
      lo_Pg.SaveSetting("Program", "Printer Option", "Program")
      CheckTests.WhenShown(Of RenbeTix.frmRpLayout)(
        Sub(f)
          Assert.Equal(ls_Default, f.txtPrinter.Text)
          ' the Page Setup dialog (Mono's common dialog form): the printer whose paper it offers, then Cancel
          Dim lo_Timer As New Timer With {.Interval = 50}
          AddHandler lo_Timer.Tick,
            Sub()
              Dim lo_Dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(d) d.Visible AndAlso d.GetType().Name = "DialogForm")
              If lo_Dialog Is Nothing Then Return
              lo_Timer.Dispose()
              Dim lo_Psd As PageSetupDialog = CType(lo_Dialog.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lo_Dialog), PageSetupDialog)
              ls_Offered = lo_Psd.PageSettings.PrinterSettings.PrinterName
              lo_Dialog.DialogResult = DialogResult.Cancel
            End Sub
          lo_Timer.Start()
          f.btnPageSetup.PerformClick()
          f.btnCancel.PerformClick()
        End Sub, lo_Failures)
      RenbeTix.modMain.fMain.mnuUtReportLayout.PerformClick()
      Application.DoEvents()
    Finally
      lo_Pg.SaveSetting("Program", "Printer Option", "User")
      RenbeTix.modMain.go_User.PrinterName = ls_UserPrinter
      lo_Pg.Persisted.PrinterName = ls_ProgramPrinter
    End Try
    Assert.Empty(lo_Failures)
    Assert.Equal(ls_Default, ls_Offered)
  End Sub

  <Fact>
  Public Sub LeaveSummaryAndCertifiedPayrollMenuItemsOpenTheirSelectionWindows()
    CompanyWithTwoPayrolls()
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpLV_Summary.PerformClick()
      Application.DoEvents()
      Dim lo_Leave As RenbeTix.frmRpLV_SummarySel = Application.OpenForms.OfType(Of RenbeTix.frmRpLV_SummarySel)().Single()
      Assert.Equal(cEnumR.RpIdentifier.LV_SummaryReports, RenbeTix.modMain.go_RpController.Identifier)
      lo_Leave.Close()
      RenbeTix.modMain.fMain.mnuRpTM_Certified.PerformClick()
      Application.DoEvents()
      Dim lo_Projects As RenbeTix.frmRpTM_Certified_ProjSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTM_Certified_ProjSel)().Single()
      Assert.Equal(cEnumR.RpIdentifier.TM_CertifiedPayroll, RenbeTix.modMain.go_RpController.Identifier)
      lo_Projects.Close()
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  <Fact>
  Public Sub LeaveSummaryFromItsMenuItemGivesTheLeaveEarnedAndUsedInThePaysAndTheBalance()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    Dim li_IdCoLv As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoLv WHERE Title = 'Vacation Leave'"))
    Dim lo_Lv As New N06S.clsEmLv(0, li_IdCoLv)
    lo_Lv.BeginningBalance = 10D
    lo_Em.LvAL.Add(lo_Lv)
    lo_Em.Save()
    ' 4 h earned each pay, 6 h used in the second.
    Pay(lo_Em.Id, PayDate1, 40D, 20D, 4D, 0D)
    Pay(lo_Em.Id, PayDate2, 30D, 20D, 4D, 6D)

    ' Reports > Leave Reports > Leave Summary, its Vacation Leave report.
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpLV_Summary.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpLV_SummarySel = Application.OpenForms.OfType(Of RenbeTix.frmRpLV_SummarySel)().Single()
      lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display.EndsWith("Vacation Leave"))
      lo_Sel.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      lo_Sel.Close()
    End Using
    Assert.Equal(PayDate2, RenbeTix.modMain.go_RpController.DateEnd)
    Dim lo_List As ArrayList = CType(GetType(RenbeTix.clsRpLV_Summary).GetField("mo_RpDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
    Dim lo_Row As Object = lo_List(0)
    Assert.Equal(New Decimal() {10D, 8D, 6D, 12D}, {"Beginning", "Earned", "Used", "Balance"}.Select(Function(f) CDec(lo_Row.GetType.GetField(f).GetValue(lo_Row))).ToArray)
    For Each lo_F As RenbeTix.frmReport In Application.OpenForms.OfType(Of RenbeTix.frmReport)().ToList()
      lo_F.Close()
    Next
  End Sub

  <Fact>
  Public Sub PayrollTotalsMenuItemAsksForDatesAndTotalsThePaysInsideThem()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    ' Reports > Pay Date Reports > Payroll Totals Report..., over the first half of the month.
    Dim lo_Dates As Timer = WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                                  f.rdoRange.Checked = True
                                                                  f.dtpStart.Value = #1/1/2026#
                                                                  f.dtpEnd.Value = #1/20/2026#
                                                                  f.btnOK.PerformClick()
                                                                End Sub)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpPD_Totals.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    lo_Dates.Dispose()
    Assert.Equal(cEnumR.RpIdentifier.PD_Totals, RenbeTix.modMain.go_RpController.Identifier)
    ' Only the first pay.
    Dim lo_Rows As Dictionary(Of String, Decimal) = Rows(GetType(RenbeTix.clsRpPD_Totals), "mo_RpDataAL")
    Assert.Equal(800D, lo_Rows("1:Total Income:"))
    Assert.Equal(la_Py(0).NetPay, lo_Rows("5:Total Net Pay:"))
    Dim lo_Window As RenbeTix.frmReport = Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last()
    Assert.Same(RenbeTix.modMain.go_RpController.mo_PDoc, lo_Window.ppv.Document)
    Assert.Same(RenbeTix.modMain.fMain, lo_Window.MdiParent)
    lo_Window.Close()
  End Sub

  ''' <summary>
  ''' A new company's default layouts, untouched by their setups: Management Reports > User One
  ''' gives each employee's name and social security number, and Leave Balances its leave types'
  ''' balances (the vacation's beginning 10 h and 8 h earned in the pays).
  ''' </summary>
  <Fact>
  Public Sub ANewCompanysUserManagementReportAndLeaveBalancesPrintTheirDefaultColumns()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.SSAN = "212-45-6789"
    Dim lo_Lv As New N06S.clsEmLv(0, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoLv WHERE Title = 'Vacation Leave'")))
    lo_Lv.BeginningBalance = 10D
    lo_Em.LvAL.Add(lo_Lv)
    lo_Em.Save()
    ' Leave Balances gives the balance at the end of the program's year, 2006.
    Pay(lo_Em.Id, #1/13/2006#, 40D, 20D, 4D, 0D)
    Pay(lo_Em.Id, #1/27/2006#, 30D, 20D, 4D, 0D)

    Dim la_User As String()() = ManagementReport(RenbeTix.modMain.fMain.mnuRpMN_User0)
    Assert.Equal({"Ada Okafor", "212-45-6789"}, la_User(1))
    Assert.DoesNotContain("", la_User(0))

    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpLV_Balances.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Dim lo_Rows As ArrayList = TaxReportsTests.ReportField(Of ArrayList)(GetType(RenbeTix.clsRpLV_Balances), "mo_RowDataAL")
    Dim lo_Cells As ArrayList = CType(lo_Rows(0).GetType.GetField("LvItemAL").GetValue(lo_Rows(0)), ArrayList)
    Assert.Equal(3, lo_Cells.Count)
    Assert.Equal(18D, CDec(lo_Cells(0).GetType.GetField("Amount").GetValue(lo_Cells(0))))
    For Each lo_F As RenbeTix.frmReport In Application.OpenForms.OfType(Of RenbeTix.frmReport)().ToList()
      lo_F.Close()
    Next
  End Sub

  ''' <summary>
  ''' Reports > Deductions > Deduction Status and Liability by Deposit Type: the 401(k) and the
  ''' cafeteria plan, given a deduction payment type (Setup > Company > Deposit Type List) in their
  ''' deduction windows (Setup > Company > Deduction List), show what two pays took under it.
  ''' </summary>
  <Fact>
  Public Sub DeductionStatusAndLiabilityByDepositTypeShowTheDeductionsPaid()
    TaxReportsTests.StartWithCompany("Harbor Lane Bakery")
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      CheckTests.WhenShown(Of RenbeTix.frmCoDpoSel)(Sub(f)
                                                      f.tbs.SelectedIndex = 1
                                                      CheckTests.WhenShown(Of RenbeTix.frmCoDpoMod)(Sub(m)
                                                                                                      m.txtTitle.Text = "Benefits Trust"
                                                                                                      m.btnOK.PerformClick()
                                                                                                    End Sub, lo_Failures)
                                                      f.btnAdd.PerformClick()
                                                      f.btnOK.PerformClick()
                                                    End Sub, lo_Failures)
      RenbeTix.modMain.fMain.mnuSetupCoDpoList.PerformClick()
      Application.DoEvents()
      RenbeTix.modMain.fMain.mnuSetupDed.PerformClick()
      Application.DoEvents()
      Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(cEnumB.PayrollFactor.Deduction)
      For Each ls_Ded As String In {"401k Plan - Employee", "Cafeteria Plan"}
        lo_List.lst.SelectedItem = lo_List.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = ls_Ded)
        Using lo_Mod As New SetupMenuTests.OnForm(Of RenbeTix.frmCoDedMod)(Sub(f)
                                                                              f.cboDeposit.SelectedItem = f.cboDeposit.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Benefits Trust")
                                                                              f.btnOK.PerformClick()
                                                                            End Sub)
          lo_List.btnModify.PerformClick()
          Assert.True(lo_Mod.Done AndAlso Not lo_Mod.Failed AndAlso lo_Mod.Error Is Nothing, ls_Ded)
        End Using
      Next
      lo_List.Close()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)

    ' An employee with the 401(k) at 5% and 25.00 of cafeteria plan, paid 800.00 twice in the first quarter.
    Dim lo_Em As N06S.clsEm = ActivitiesMenuTests.NewHourlyEmployee("101", "Okafor", 20D, 0, 1, {New KeyValuePair(Of Integer, Decimal)(ActivitiesMenuTests.CoDed("Cafeteria Plan"), 25D)})
    Dim lo_401k As New N06S.clsEmDed(lo_Em.Id, ActivitiesMenuTests.CoDed(cEnum.DedAnchor.K401_EmplyDfrd))
    lo_401k.Rate = 5D
    lo_Em.DedAL.Add(lo_401k)
    lo_Em.Save()
    PayrollTests.RunPay(lo_Em.Id, #1/13/2006#, 40D)
    PayrollTests.RunPay(lo_Em.Id, #2/10/2006#, 40D)
    Dim lc_Taken As Decimal = 2 * (40D + 25D)

    ' Deduction Status (the year) and Liability by Deposit Type (the first quarter, asked for).
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpDN_Status.PerformClick()
      Application.DoEvents()
      Dim lo_Status As Object = TaxReportsTests.ReportField(Of Array)(GetType(RenbeTix.clsRpTX_Status), "mu_Status").Cast(Of Object)().Single()
      Assert.Equal("Benefits Trust", CStr(lo_Status.GetType.GetField("Title").GetValue(lo_Status)))
      Assert.Equal(lc_Taken, CDec(lo_Status.GetType.GetField("LiabilityTotal").GetValue(lo_Status)))
      RenbeTix.modMain.fMain.mnuRpDN_LiabilityByDeposit.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Dim la_Rows As Object() = TaxReportsTests.ReportField(Of Array)(GetType(RenbeTix.clsRpTX_Liability), "mu_RpData").Cast(Of Object)().ToArray
    Assert.Equal({"Benefits Trust", "Total:"}, la_Rows.Select(Function(r) CStr(r.GetType.GetField("Title").GetValue(r))).ToArray)
    Assert.Equal({lc_Taken, lc_Taken}, la_Rows.Select(Function(r) CDec(r.GetType.GetField("Amount").GetValue(r))).ToArray)
    For Each lo_F As RenbeTix.frmReport In Application.OpenForms.OfType(Of RenbeTix.frmReport)().ToList()
      lo_F.Close()
    Next
  End Sub

  ''' <summary>
  ''' Form 1099 Totals over 2006: the recipient's two 1,500.00 payments each withheld 150.00 of
  ''' federal income tax, so the taxes withheld total 300.00.
  ''' Without the fix: the tax query's SELECT DISTINCT folds the two identical aPaTax rows (same tax,
  ''' title, position, calculation and amount) into one, giving 150.00.
  ''' </summary>
  <Fact>
  Public Sub Form1099TotalsReportCountsEqualTaxesOfTwoPaymentsTwice()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789", ac_FedRate:=10D)
    Run1099Report(RenbeTix.modMain.fMain.mnuRp1099PD_Totals, True)
    Dim lo_Rows As Dictionary(Of String, Decimal) = Rows(GetType(RenbeTix.clsRpPD_Totals_1099), "mo_RpDataAL")
    Assert.Equal(3000D, lo_Rows("1:Total Compensation:"))
    Assert.Equal(300D, lo_Rows("2:Total Taxes Withheld:"))
  End Sub

  ''' <summary>
  ''' Form 1099 Deposit Report over 2006: net pay 2,700.00 and the one tax, 300.00 of federal income
  ''' tax, make a deposit requirement of 3,000.00.
  ''' Without the fix: a tax group with a single item is turned into a SingleItem line but its amount
  ''' is never added to the grand total, which then shows 2,700.00.
  ''' </summary>
  <Fact>
  Public Sub Form1099DepositReportsTotalRequirementHoldsTheSingleTax()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789", ac_FedRate:=10D)
    Run1099Report(RenbeTix.modMain.fMain.mnuRp1099PD_Deposit, True)
    Dim lo_Lines As List(Of Object) = TaxReportsTests.ReportField(Of ArrayList)(GetType(RenbeTix.clsRpPD_Deposit_1099), "mo_RpDataAL").Cast(Of Object)().ToList()
    Dim lf_Amount As Func(Of String, Decimal) = Function(s)
                                                   Dim lo_Line As Object = lo_Lines.Single(Function(r) CStr(r.GetType.GetField("Name").GetValue(r)) = s)
                                                   Return CDec(lo_Line.GetType.GetField("Amount").GetValue(lo_Line))
                                                 End Function
    Assert.Equal(2700D, lf_Amount("Net Pay"))
    Assert.Equal(3000D, lf_Amount("Total Deposit Requirement"))
  End Sub

  <Fact>
  Public Sub TheDepartmentReportWithNoBreakoutGoesToAFileWithItsTotals()
    Dim la_Py As N06S.clsPy() = CompanyWithTwoPayrolls()
    Dim li_IdCoInc As Integer = la_Py(0).IncAL.Cast(Of N06S.clsPyInc)().First(Function(i) i.Calculation = cEnum.IncCalculation.Hourly).IdCoInc
    Layout(cEnumR.RpIdentifier.DP_DepartmentOverview, New Integer() {cEnumB.RpItemFamily.CoInc, li_IdCoInc})
    ' The report's setup with its breakout removed.
    ActivitiesMenuTests.Scalar("DELETE FROM aRpBreakout WHERE Identifier = ?", CInt(cEnumR.RpIdentifier.DP_DepartmentOverview))
    Dim lo_Rp As RenbeTix.clsRpController = Generate(cEnumR.RpIdentifier.DP_DepartmentOverview, #1/1/2026#, #1/31/2026#)
    Assert.Empty(lo_Rp.BreakoutAL)
    ' The report window's File button, totals included.
    Dim ls_File As String = IO.Path.Combine(CommonTests.NewCommonFolder(), "department.csv")
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      CheckTests.WhenShown(Of RenbeTix.frmRpToFile)(
        Sub(f)
          f.txtFile.Text = ls_File
          f.chkTotals.Checked = True
          f.btnFile.PerformClick()
          f.Close()
        End Sub, lo_Failures)
      lo_Rp.SendToFile()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("created successfully"))
    End Using
  End Sub

  ''' <summary>
  ''' A report's Report to File settings saved twice from one window (Create File, then Close, as frmRpToFile
  ''' saves them) keep one row for the report, holding the last values.
  ''' Without the fix: clsRpFile.Save never learnt the Id of the row it inserted, so the second Save inserted a
  ''' second row (COUNT = 2).
  ''' </summary>
  <Fact>
  Public Sub ReportFileSettingsSavedTwiceKeepOneRow()
    TaxReportsTests.StartWithCompany("Birch Lane Pottery")
    Dim lo_File As New RenbeTix.clsRpFile(cEnumR.RpIdentifier.PD_CheckRegister)
    lo_File.FileSpec = "first.txt"
    lo_File.Save()
    lo_File.FileSpec = "second.txt"
    lo_File.Save()
    Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aRpFile WHERE RpIdentifier = ?", CInt(cEnumR.RpIdentifier.PD_CheckRegister))))
    Assert.Equal("second.txt", New RenbeTix.clsRpFile(cEnumR.RpIdentifier.PD_CheckRegister).FileSpec)
  End Sub

  ''' <summary>
  ''' Form 1099 Reports window, Summary User 4's Setup, with a compensation paid by the hour whose
  ''' abbreviation is only two letters: the setup opens and lists the hours row with the whole
  ''' abbreviation ("Hrs: NE"). Without the fix in frmRpSM_Summary_Setup_1099.FormLoad.vb, Substring(0, 3)
  ''' throws ArgumentOutOfRangeException in Load: the setup never lists the hours row (a failure in
  ''' lo_Failures, or the exception comes out of the Setup link), and the test fails.
  ''' </summary>
  <Fact>
  Public Sub Form1099SummarySetupListsAnHourlyCompensationWithATwoLetterAbbreviation()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789")
    ActivitiesMenuTests.Scalar("UPDATE aCoCmp SET Calculation = ?, Abbreviation = ? WHERE Title = ?",
                               CInt(cEnumB.enumCmpCalculation.Hours), "NE", "Nonemployee Compensation")
    Dim ls_Hours As String = Nothing
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnTool1099Reports.PerformClick()
      Application.DoEvents()
      Dim lo_RpSel As RenbeTix.frmRpSel1099 = Application.OpenForms.OfType(Of RenbeTix.frmRpSel1099)().Single()
      CheckTests.WhenShown(Of RenbeTix.frmRpSM_Summary_Setup_1099)(Sub(f)
                                                                    ls_Hours = String.Join("|", f.lstCmp.Items.Cast(Of clsRpItem)().Where(Function(i) i.Family = cEnumB.RpItemFamily.Company_Hours).Select(Function(i) i.Abbreviation))
                                                                    f.btnCancel.PerformClick()
                                                                  End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_RpSel.rpbSM_User3, {Nothing, Nothing})
      Application.DoEvents()
      lo_RpSel.Close()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Contains("Hrs: NE", ls_Hours.Split("|"c))
  End Sub

  ''' <summary>
  ''' Reports > Leave Reports > Leave Summary when the company has no active leave type to list: the
  ''' window opens with an empty list and OK, Layout and Setup disabled. Without the fix in
  ''' frmRpLV_SummarySel.vb, SelectedIndex = 0 on the empty list throws ArgumentOutOfRangeException
  ''' in Load (the menu click fails, or the window is left with OK enabled), and the test fails.
  ''' </summary>
  <Fact>
  Public Sub LeaveSummaryWithNoActiveLeaveTypeOpensWithItsButtonsDisabled()
    NewCompany("Birch Lane Bakery")
    ActivitiesMenuTests.Scalar("UPDATE aCoLv SET Status = ?", CInt(cEnum.Status.Inactive))
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuRpLV_Summary.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpLV_SummarySel = Application.OpenForms.OfType(Of RenbeTix.frmRpLV_SummarySel)().Single()
      Assert.Equal(0, lo_Sel.lst.Items.Count)
      Assert.False(lo_Sel.btnOK.Enabled)
      Assert.False(lo_Sel.btnLayout.Enabled)
      Assert.False(lo_Sel.btnSetup.Enabled)
      lo_Sel.Close()
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' The company tax list prints each tax's stored rate on its Rate line (its basis has a line of
  ''' its own): a new rate for the first tax listed changes the first page.
  ''' </summary>
  <Fact>
  Public Sub CompanyTaxListPrintsTheTaxsRate()
    NewCompany("Birch Lane Bakery")
    Dim li_Id As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT TOP 1 Id FROM aCoTax ORDER BY ListPosition"))
    RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(cEnumR.RpIdentifier.TS_CoTaxList, "**", 0, Nothing)
    RenbeTix.clsRpTS_CoTaxList.Generate()
    ActivitiesMenuTests.Scalar("UPDATE aCoTax SET Rate = ? WHERE Id = ?", 0.25, li_Id)
    Dim lo_Before As Bitmap = DrawPages(RenbeTix.modMain.go_RpController)(0)
    ActivitiesMenuTests.Scalar("UPDATE aCoTax SET Rate = ? WHERE Id = ?", 0.75, li_Id)
    Dim lo_After As Bitmap = DrawPages(RenbeTix.modMain.go_RpController)(0)
    Dim li_Changed As Integer = 0
    For li_Y As Integer = 0 To lo_Before.Height - 1 Step 2
      For li_X As Integer = 0 To lo_Before.Width - 1 Step 2
        If lo_Before.GetPixel(li_X, li_Y) <> lo_After.GetPixel(li_X, li_Y) Then li_Changed += 1
      Next
    Next
    Assert.True(li_Changed > 0)
  End Sub

  ''' <summary>
  ''' A report stack set made with the parameterless constructor, named and saved: the save ends
  ''' and the set opens again by its new Id, with no items. Without the fix in clsRpStackSet.vb, its
  ''' ItemAL is Nothing and Save throws NullReferenceException after the set row is written.
  ''' </summary>
  <Fact>
  Public Sub AReportStackSetMadeWithoutAnIdSavesWithNoItems()
    NewCompany("Birch Lane Bakery")
    Dim lo_Set As New RenbeTix.clsRpStackSet
    lo_Set.Name = "Year End"
    lo_Set.Save()
    Dim lo_Saved As New RenbeTix.clsRpStackSet(lo_Set.Id)
    Assert.Equal("Year End", lo_Saved.Name)
    Assert.Empty(lo_Saved.ItemAL)
  End Sub

  ''' <summary>
  ''' A Combined report of All Active and Inactive Employees (MiscIntA 2) when the employee paid in
  ''' January is terminated (archived) and another, never paid, is active: the active one's row and
  ''' the totals hold no earnings. Without the fix in clsRpCM_Combined.vb, the terminated employee's
  ''' pay has no row of its own and is added to the first row, the unpaid employee's (1,400.00).
  ''' </summary>
  <Fact>
  Public Sub CombinedReportOfActiveAndInactiveEmployeesLeavesOutATerminatedEmployeesPay()
    CompanyWithTwoPayrolls()
    Dim lo_Em As New N06S.clsEm("102", 0, "OH")
    lo_Em.Name.Last = "Brandt"
    lo_Em.Name.First = "Lena"
    lo_Em.Name.Middle = ""
    lo_Em.Save()
    ActivitiesMenuTests.Scalar("UPDATE aEm SET Status = ? WHERE Id <> ?", CInt(cEnum.Status.Archived), lo_Em.Id)
    Layout(cEnumR.RpIdentifier.CM_User0, New Integer() {cEnumB.RpItemFamily.Summary, 1})
    RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(cEnumR.RpIdentifier.CM_User0, "**", 0, Nothing)
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    lo_Rp.MiscIntA = 2
    lo_Rp.DateStart = PayDate2
    lo_Rp.DateEnd = PayDate2
    lo_Rp.Generate()
    Dim lo_Rows As ArrayList = CType(GetType(RenbeTix.clsRpCM_Combined).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
    Assert.Equal({lo_Em.Id, 0}, lo_Rows.Cast(Of Object)().Select(Function(r) CInt(r.GetType.GetField("IdRec").GetValue(r))).ToArray())
    Dim la_Year As Decimal() = lo_Rows.Cast(Of Object)().Select(Function(r) CType(r.GetType.GetField("CMItemAL").GetValue(r), ArrayList)(0)).Select(Function(c) CDec(c.GetType.GetField("YAmount").GetValue(c))).ToArray()
    Assert.Equal({0D, 0D}, la_Year)
  End Sub

  ''' <summary>
  ''' A Summary report of All Active and Inactive Employees (MiscIntA 2) when the one employee, paid
  ''' twice in January, is inactive: the employee is listed with the 1,400.00 earned, as are the totals.
  ''' Without the fix in clsRpSM_Summary.vb, the list takes Active and Future (8) records, not Inactive
  ''' (2): the employee has no row, and the pay lookup throws IndexOutOfRangeException.
  ''' </summary>
  <Fact>
  Public Sub SummaryReportOfActiveAndInactiveEmployeesListsAnInactiveEmployee()
    CompanyWithTwoPayrolls()
    ActivitiesMenuTests.Scalar("UPDATE aEm SET Status = ?", CInt(cEnum.Status.Inactive))
    Layout(cEnumR.RpIdentifier.SemiMonthlyUser0, New Integer() {cEnumB.RpItemFamily.Predefined, cEnumB.RpPredefinedItem.TotalIncome})
    RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(cEnumR.RpIdentifier.SemiMonthlyUser0, "**", 0, Nothing)
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    lo_Rp.MiscIntA = 2
    lo_Rp.DateStart = #1/1/2026#
    lo_Rp.DateEnd = #1/31/2026#
    lo_Rp.Generate()
    Assert.Equal({1400D, 1400D}, SummaryRows().Select(Function(r) r(0)).ToArray())
  End Sub

  ''' <summary>
  ''' The company deposit list printed to its first page only (the print dialog's pages 1 to 1) when
  ''' the first deposit runs on past that page: one page prints. Without the fix in
  ''' clsRpTS_CoDpoList.vb, that deposit's index is the one stored for the last page asked for, so
  ''' the print runs on until the deposit ends.
  ''' </summary>
  <Fact>
  Public Sub CompanyDepositListPrintsOnlyThePagesAskedForWhenADepositRunsOnPastThem()
    NewCompany("Birch Lane Bakery")
    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.TS_CoDpoList, "**", 0, Nothing)
    RenbeTix.modMain.go_RpController = lo_Rp
    RenbeTix.clsRpTS_CoDpoList.Generate()
    Dim lo_Dpo As N06S.clsCoDpo = CType(CType(GetType(RenbeTix.clsRpTS_CoDpoList).GetField("mo_DataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)(0), N06S.clsCoDpo)
    For li_I As Integer = 1 To 40
      lo_Dpo.LineAL.Add(lo_Dpo.LineAL(0))
    Next
    Assert.True(DrawPages(lo_Rp).Count > 2)
    ' The print: pages 1 to 1 as PrintOnPaper sets them from the dialog.
    GetType(RenbeTix.clsRpController).GetField("mi_ToPage", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(lo_Rp, 1)
    lo_Rp.MeasurePages = False
    lo_Rp.PrintIndex = 0
    lo_Rp.PrintSubIndex = 0
    lo_Rp.PageNumber = 0
    Dim lo_MakePage As MethodInfo = GetType(RenbeTix.clsRpController).GetMethod("MakePage", BindingFlags.NonPublic Or BindingFlags.Instance)
    Dim li_Pages As Integer = 0
    Dim lb_More As Boolean = True
    Do While lb_More AndAlso li_Pages < 10
      Using lo_Bmp As New Bitmap(850, 1100), lo_G As Graphics = Graphics.FromImage(lo_Bmp)
        Dim lo_Args As New PrintPageEventArgs(lo_G, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), New PageSettings)
        lo_MakePage.Invoke(lo_Rp, New Object() {lo_Rp.mo_PDoc, lo_Args})
        lb_More = lo_Args.HasMorePages
      End Using
      li_Pages += 1
    Loop
    Assert.Equal(1, li_Pages)
  End Sub

  ''' <summary>
  ''' A report added twice to a new report stack, once by Add and once by a double-click, and one of
  ''' the two removed: the stack saved keeps the other. Without the fix in frmRpStackMod.vb, both
  ''' entries are the tree node's one item, so removing one marks both deleted and none is saved.
  ''' </summary>
  <Fact>
  Public Sub AReportAddedTwiceToAStackKeepsOneWhenTheOtherIsRemoved()
    NewCompany("Birch Lane Bakery")
    Dim lo_Stack As New RenbeTix.clsRpStack
    Dim lo_Form As New RenbeTix.frmRpStackMod(lo_Stack)
    RenbeTix.modMain.go_FormStack.Push(RenbeTix.modMain.fMain)
    lo_Form.Show()
    Application.DoEvents()
    lo_Form.tre.SelectedNode = lo_Form.tre.Nodes(0).Nodes(0)
    lo_Form.btnAdd.PerformClick()
    GetType(RenbeTix.frmRpStackMod).GetMethod("tre_DoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Form, New Object() {lo_Form.tre, EventArgs.Empty})
    Assert.Equal(2, lo_Form.lst.Items.Count)
    lo_Form.lst.SelectedIndex = 1
    lo_Form.btnRemove.PerformClick()
    lo_Form.txtName.Text = "Month End"
    lo_Form.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Equal(1, New RenbeTix.clsRpStack(lo_Stack.Id).ItemAL.Count)
  End Sub

  ''' <summary>
  ''' A Combined report run by a user without the Combined report permission opens with its File button
  ''' disabled, as the Form 1099 Combined report's does. Without the fix in clsRpCM_Combined.vb, the
  ''' button stays enabled and sends the rows of an earlier report to the file.
  ''' </summary>
  <Fact>
  Public Sub ACombinedReportTheUserMayNotSeeOpensWithItsFileButtonDisabled()
    CompanyWithTwoPayrolls()
    Layout(cEnumR.RpIdentifier.CM_User0, New Integer() {cEnumB.RpItemFamily.Summary, 1})
    RenbeTix.modMain.go_Permissions(cEnumB.UserPermission.CoaReports) = False
    Try
      Dim lo_Rp As RenbeTix.clsRpController = Generate(cEnumR.RpIdentifier.CM_User0, PayDate2, PayDate2)
      Assert.False(lo_Rp.PermissionOK)
      lo_Rp.Display()
      Application.DoEvents()
      Dim lo_Window As RenbeTix.frmReport = Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last()
      Dim lb_Enabled As Boolean = lo_Window.btnFile.Enabled
      lo_Window.Close()
      Assert.False(lb_Enabled)
    Finally
      RenbeTix.modMain.go_Permissions(cEnumB.UserPermission.CoaReports) = True
    End Try
  End Sub

  ''' <summary>
  ''' The program's first Combined report, run by a user without its permission, sent to a file with
  ''' its totals before any row was built: the file is made, with no rows. Without the fix in
  ''' clsRpCM_Combined.vb, the export reads row 0 of the empty list and throws.
  ''' </summary>
  <Fact>
  Public Sub ACombinedReportWithNoRowsGoesToAFileWithItsTotals()
    CompanyWithTwoPayrolls()
    RenbeTix.modMain.go_Permissions(cEnumB.UserPermission.CoaReports) = False
    Try
      Dim lo_Rp As RenbeTix.clsRpController = Generate(cEnumR.RpIdentifier.CM_User0, PayDate2, PayDate2)
      ' No Combined report built before this one in the program's run.
      CType(GetType(RenbeTix.clsRpCM_Combined).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList).Clear()
      Dim ls_File As String = IO.Path.Combine(CommonTests.NewCommonFolder(), "combined.csv")
      Dim lo_Failures As New List(Of Exception)
      Using lo_Watch As New DialogWatch
        CheckTests.WhenShown(Of RenbeTix.frmRpToFile)(
          Sub(f)
            f.txtFile.Text = ls_File
            f.chkHeading.Checked = False
            f.chkTotals.Checked = True
            f.btnFile.PerformClick()
            f.Close()
          End Sub, lo_Failures)
        lo_Rp.SendToFile()
        Application.DoEvents()
        Assert.Empty(lo_Failures)
        Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("created successfully"))
      End Using
      Assert.Empty(IO.File.ReadAllText(ls_File))
    Finally
      RenbeTix.modMain.go_Permissions(cEnumB.UserPermission.CoaReports) = True
    End Try
  End Sub

  ''' <summary>
  ''' The summary by employee over December 2025 and January 2026, with a pay in each: each pay is
  ''' followed by its own quarter's subtotal. Without the fix in clsRpSM_Summary.vb, the first
  ''' quarter's number is below the fourth's, no new quarter row starts, and the January pay is
  ''' added into the fourth quarter's subtotal, which is left out.
  ''' </summary>
  <Fact>
  Public Sub TheSummaryByEmployeeOverAYearEndGivesEachQuarterItsSubtotal()
    NewCompany("Birch Lane Bakery")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.Save()
    Pay(lo_Em.Id, #12/19/2025#, 40D, 20D)
    Pay(lo_Em.Id, PayDate1, 30D, 20D)
    Layout(cEnumR.RpIdentifier.SumPayrollByEmployee, New Integer() {cEnumB.RpItemFamily.Predefined, cEnumB.RpPredefinedItem.TotalIncome})
    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.SumPayrollByEmployee, "**", 0, Nothing)
    lo_Rp.GetType.GetField("mi_IdItem", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(lo_Rp, lo_Em.Id)
    RenbeTix.modMain.go_RpController = lo_Rp
    lo_Rp.DateStart = #12/1/2025#
    lo_Rp.DateEnd = #1/31/2026#
    lo_Rp.Generate()
    Assert.Equal({800D, 800D, 600D, 600D, 1400D}, SummaryRows().Select(Function(r) r(0)).ToArray())
  End Sub

  ''' <summary>
  ''' The Form 1099 summary by recipient over December 2005 and January 2006, with a payment of 10 h
  ''' and one of 20 h: each is followed by its own quarter's subtotal. Without the fix in
  ''' clsRpSM_Summary.vb, January's payment is added into the fourth quarter's subtotal, which is left out.
  ''' </summary>
  <Fact>
  Public Sub TheSummaryByRecipientOverAYearEndGivesEachQuarterItsSubtotal()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    Dim lo_Rc As New N06S.clsRc(cEnum.Form1099Type.MISC, 0, "OH")
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.Save()
    For Each ld_Date As Date In New Date() {#12/15/2005#, #1/13/2006#}
      Dim lo_Pa As New N06S.clsPa(ld_Date, ld_Date.AddDays(-29), ld_Date, lo_Rc.Id)
      lo_Pa.CmpAL.Cast(Of N06S.clsPaCmp)().Single(Function(c) c.Title = "Regular Compensation").Hours = If(ld_Date.Year = 2005, 10D, 20D)
      lo_Pa.Calculate(True)
      lo_Pa.Save()
    Next
    Layout(cEnumR.RpIdentifier.SM_ByRecipient0, New Integer() {cEnumB.RpItemFamily.Predefined, cEnumB.RpPredefinedItem.TotalHours})
    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.SM_ByRecipient0, "**", 0, Nothing)
    lo_Rp.GetType.GetField("mi_IdItem", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(lo_Rp, lo_Rc.Id)
    RenbeTix.modMain.go_RpController = lo_Rp
    lo_Rp.DateStart = #12/1/2005#
    lo_Rp.DateEnd = #1/31/2006#
    lo_Rp.Generate()
    Assert.Equal({10D, 10D, 20D, 20D, 30D}, SummaryRows().Select(Function(r) r(0)).ToArray())
  End Sub

  ''' <summary>
  ''' A Form 1099 summary with the recipients' first custom field in its column gives the recipient's
  ''' field. Without the fix in clsRpSM_Summary.vb, the custom fields are looked up by an IdEm column
  ''' aRcCustom does not have, and the report throws.
  ''' </summary>
  <Fact>
  Public Sub AForm1099SummaryWithARecipientCustomFieldGivesTheRecipientsField()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789")
    ActivitiesMenuTests.Scalar("INSERT INTO aRcCustom (IdRc, Custom0) SELECT Id, 'Orchard crew' FROM aRc")
    Layout(cEnumR.RpIdentifier.SM_User0_1099, New Integer() {cEnumB.RpItemFamily.CustomRc, 0})
    Generate(cEnumR.RpIdentifier.SM_User0_1099, #1/1/2006#, #12/31/2006#)
    Dim lo_Row As Object = CType(GetType(RenbeTix.clsRpSM_Summary).GetField("mo_RowDataAL", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)(0)
    Dim lo_Cell As Object = CType(lo_Row.GetType.GetField("SmItemAL").GetValue(lo_Row), ArrayList)(0)
    Assert.Equal("Orchard crew", CStr(lo_Cell.GetType.GetField("Text").GetValue(lo_Cell)))
  End Sub

End Class
