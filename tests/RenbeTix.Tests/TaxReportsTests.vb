Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Common

''' <summary>
''' 014 N06P, Reports > Tax Reports and the magnetic media files: a company made through the
''' main window's new-company form, a quarter of payrolls made through 015's clsEm and clsPy,
''' then the report classes the menu items run.
''' </summary>
Public Class TaxReportsTests

  ''' <summary>
  ''' The main program started behind the activation check, with a new Jet company (made by 008 as
  ''' the new-company form makes it, listed in the common database) opened as File > Open opens it.
  ''' </summary>
  Friend Shared Sub StartWithCompany(ByVal as_Name As String)
    MainProgramTests.StartMain()
    Dim ls_FileSpec As String = Path.Combine(RenbeTix.modMain.go_Program.Persisted.JETCommonFolder, "Pay1.D06")
    Assert.Equal(cEnumB.NewCoStatus.OK, New RenbeTix.Database.cDbCompany().CreateJet(as_Name, RenbeTix.modMain.go_Program.Version, ls_FileSpec))
    RenbeTix.Company.cCo.AddToCmn(as_Name, ls_FileSpec, 0, RenbeTix.modMain.go_Program.Connection)
    Assert.Equal(cEnumB.OpenCoResults.Success, RenbeTix.clsCMain.OpenCompany(cEnumB.OpenCoCaller.FileOpen, 0, ls_FileSpec))
    RenbeTix.clsPMain.Init()
    Application.DoEvents()
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
  End Sub

  ''' <summary>An employee paid 40 hours at the given rate on each pay date.</summary>
  Friend Shared Function PayEmployee(ByVal as_Number As String, ByVal as_Last As String, ByVal as_SSAN As String, _
                                     ByVal ac_Rate As Decimal, ByVal ad_Dates() As Date, ByVal ParamArray as_More() As String) As List(Of N06S.clsPy)
    Dim lo_Em As New N06S.clsEm(as_Number, 0, "OH")
    lo_Em.Name.Last = as_Last
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.SSAN = as_SSAN
    ' Federal income tax, social security and Medicare, the employee's and the company's shares, and
    ' FUTA are the company's taxes a new employee starts with (priority Always); the others are added.
    For Each ls_Abbreviation As String In as_More
      Dim lo_Cmd As New System.Data.OleDb.OleDbCommand("SELECT Id FROM aCoDed WHERE Abbreviation = ?", RenbeTix.modMain.go_Company.Connection)
      lo_Cmd.Parameters.AddWithValue("@Abbreviation", ls_Abbreviation)
      lo_Em.DedAL.Add(New N06S.clsEmDed(0, CInt(lo_Cmd.ExecuteScalar())))
    Next
    lo_Em.Save()
    Dim lo_List As New List(Of N06S.clsPy)
    For Each ld_Date As Date In ad_Dates
      Dim lo_Py As New N06S.clsPy(ld_Date, ld_Date.AddDays(-6), ld_Date, lo_Em.Id)
      For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
        If lo_Inc.Abbreviation.ToUpper = "RG WAGES" Then
          lo_Inc.Hours = 40
          lo_Inc.Rate = ac_Rate
        End If
      Next
      lo_Py.Calculate(True)
      lo_Py.Calculate(False)
      lo_Py.Save()
      lo_List.Add(lo_Py)
    Next
    Return lo_List
  End Function

  ''' <summary>A private shared field of a report class (the data it builds for its pages).</summary>
  Friend Shared Function ReportField(Of T)(ByVal ao_Type As Type, ByVal as_Name As String) As T
    Return CType(ao_Type.GetField(as_Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), T)
  End Function

  ''' <summary>Each page of the open report drawn onto a bitmap through the controller's page handler, as the preview draws it (Mono's preview needs a printer).</summary>
  Friend Shared Function DrawPages() As Integer
    Dim lo_Make As Reflection.MethodInfo = GetType(RenbeTix.clsRpController).GetMethod("MakePage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    Dim li_Pages As Integer = 0
    Dim lb_More As Boolean = True
    RenbeTix.modMain.go_RpController.PageNumber = 0
    Do While lb_More AndAlso li_Pages < 20
      Using lo_Bmp As New Drawing.Bitmap(850, 1100)
        Using lo_G As Drawing.Graphics = Drawing.Graphics.FromImage(lo_Bmp)
          Dim lo_Args As New System.Drawing.Printing.PrintPageEventArgs(lo_G, New Drawing.Rectangle(50, 50, 750, 1000), New Drawing.Rectangle(0, 0, 850, 1100), New System.Drawing.Printing.PageSettings())
          lo_Make.Invoke(RenbeTix.modMain.go_RpController, {Nothing, lo_Args})
          lb_More = lo_Args.HasMorePages
        End Using
      End Using
      li_Pages += 1
    Loop
    Return li_Pages
  End Function

  Private Shared ReadOnly Quarter1 As Date() = New Date() {#1/13/2006#, #2/10/2006#, #3/10/2006#}

  <Fact>
  Public Sub Form941ShowsTheQuartersWagesAndTaxes()
    StartWithCompany("Quarry Hill Stoneworks")
    Dim lo_Pys As New List(Of N06S.clsPy)
    lo_Pys.AddRange(PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1))
    lo_Pys.AddRange(PayEmployee("102", "Lindqvist", "234-56-7890", 15D, Quarter1))
    ' A pay in the second quarter stays out.
    PayEmployee("103", "Park", "345-67-8901", 30D, New Date() {#4/7/2006#})
    Dim lc_FIT As Decimal = 0
    For Each lo_Py As N06S.clsPy In lo_Pys
      For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
        If lo_Ded.Abbreviation = "Fed Tax" Then lc_FIT += lo_Ded.Amount
      Next
    Next
    Dim lc_Wages As Decimal = 3 * 40 * 20D + 3 * 40 * 15D
    Assert.True(lc_FIT > 0)

    ' Reports > Tax Reports > Form 941, the first quarter chosen in the date prompt.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_Form941.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Contains(Application.OpenForms.OfType(Of RenbeTix.frmReport)(), Function(f) f.Visible)

    Dim lo_Xml As Xml.XmlDocument = ReportField(Of Xml.XmlDocument)(GetType(RenbeTix.clsRpTX_Form941), "doc")
    Dim lo_941 As Xml.XmlNode = lo_Xml.SelectSingleNode("//*[local-name()='IRS941']")
    Assert.Equal(2, CInt(lo_941.SelectSingleNode("*[local-name()='NumberOfEmployees']").InnerText))
    Assert.Equal(lc_Wages, CDec(lo_941.SelectSingleNode("*[local-name()='TotalWages']").InnerText))
    Assert.Equal(lc_FIT, CDec(lo_941.SelectSingleNode("*[local-name()='TotalIncomeTaxWithheld']").InnerText))
    Assert.True(DrawPages() >= 2)
  End Sub

  ''' <summary>The company's "Fed Add" (additional federal withholding) given 10.00 a pay, and an employee paid with it.</summary>
  Private Shared Function PayWithFedAdd(ByVal ad_Dates() As Date) As List(Of N06S.clsPy)
    Dim lo_Cmd As New System.Data.OleDb.OleDbCommand("UPDATE aCoDed SET Basis = ? WHERE Abbreviation = ?", RenbeTix.modMain.go_Company.Connection)
    lo_Cmd.Parameters.AddWithValue("@Basis", 10D)
    lo_Cmd.Parameters.AddWithValue("@Abbreviation", "Fed Add")
    lo_Cmd.ExecuteNonQuery()
    Return PayEmployee("101", "Okafor", "123-45-6789", 20D, ad_Dates, "Fed Add")
  End Function

  <Fact>
  Public Sub Form941CountsTheAdditionalFederalWithholdingAndTheAdvanceEIC()
    StartWithCompany("Quarry Hill Stoneworks")
    Dim lo_Pys As List(Of N06S.clsPy) = PayWithFedAdd(Quarter1)
    Assert.Equal(30D, SumOfPays(lo_Pys, False, cEnum.DedAnchor.FedAdd))
    lo_Pys.AddRange(PayEmployee("102", "Lindqvist", "234-56-7890", 8D, Quarter1, "EIC-Sng"))
    Dim lc_EIC As Decimal = SumOfPays(lo_Pys, False, cEnum.DedAnchor.EIC_Single)
    Assert.NotEqual(0D, lc_EIC)

    ' Reports > Tax Reports > Form 941, the first quarter: line 3 adds the additional withholding, line 2 its wages once, line 9 the advance EIC.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_Form941.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal(SumOfPays(lo_Pys, False, cEnum.DedAnchor.Fed) + 30D, RenbeTix.clsRpTX_Form941.mu_Data.TotalIncomeTaxWithheld)
    Assert.Equal(3 * 800D + 3 * 320D, RenbeTix.clsRpTX_Form941.mu_Data.HolderForTotalWages)
    Assert.Equal(lc_EIC, RenbeTix.clsRpTX_Form941.mu_Data.AdvanceEarnedIncomeCreditPymts)
  End Sub

  <Fact>
  Public Sub Form941IsTitledByItsForm()
    StartWithCompany("Hollis Quarry")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1)

    ' Reports > Tax Reports > Form 941: the report's title (its heading and print job name) is the form's.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_Form941.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Dim lo_Report As RenbeTix.frmReport = Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last(Function(f) f.Visible)
    Assert.Equal("Form 941 Employer's Quarterly Federal Tax Return", RenbeTix.modMain.go_RpController.Title)
    Assert.Equal("Form 941 Employer's Quarterly Federal Tax Return", lo_Report.ppv.Document.DocumentName)
  End Sub

  <Fact>
  Public Sub FormW2ListsEachEmployeeWithTheYearsWagesAndWithholding()
    StartWithCompany("Ridgeway Joinery")
    Dim lc_FIT As Decimal = 0
    For Each lo_Py As N06S.clsPy In PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {#1/13/2006#, #6/9/2006#})
      For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
        If lo_Ded.Abbreviation = "Fed Tax" Then lc_FIT += lo_Ded.Amount
      Next
    Next
    Assert.True(lc_FIT > 0)

    ' Reports > Tax Reports > Form W-2 opens the W-2 list of the year's employees.
    RenbeTix.modMain.fMain.mnuRpTX_FormW2.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_FormW2_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Sel)().Last()
    Assert.Equal(1, lo_Sel.lst.Items.Count)
    Dim lu_W2 As RenbeTix.clsRpTX_FormW2.W2Type = RenbeTix.clsRpTX_FormW2.GetData(CType(lo_Sel.lst.Items(0), RenbeTix.clsRpTX_FormW2.W2ListType))
    Assert.Equal("123-45-6789", lu_W2.SSAN)
    Assert.Equal(1600D, lu_W2.FedWages)
    Assert.Equal(lc_FIT, lu_W2.FedTax)
    Assert.Equal(1600D, lu_W2.SSWages)
  End Sub

  <Fact>
  Public Sub FormW2LeavesBox13RetirementPlanEmptyForA457bPlan()
    StartWithCompany("Ridgeway Joinery")
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {#1/13/2006#}, "457b")
    Assert.Contains(lo_Pys(0).DedAL.Cast(Of N06S.clsPyDed)(), Function(d) d.Abbreviation = "457b")

    ' Reports > Tax Reports > Form W-2: a section 457(b) plan does not check box 13.
    RenbeTix.modMain.fMain.mnuRpTX_FormW2.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_FormW2_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Sel)().Last()
    Assert.False(RenbeTix.clsRpTX_FormW2.GetData(CType(lo_Sel.lst.Items(0), RenbeTix.clsRpTX_FormW2.W2ListType)).Retirement)
  End Sub

  <Fact>
  Public Sub Form940AgreesWithThePayrolls()
    StartWithCompany("Millbrook Cooperage")
    ' 4,800.00 and 3,600.00 in the first quarter; the first employee's pays go on past FUTA's 7,000.00 base in the second.
    Dim ld_Dates As Date() = New Date() {#1/13/2006#, #2/10/2006#, #3/10/2006#, #3/24/2006#, #4/7/2006#, #5/5/2006#, #6/2/2006#}
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "123-45-6789", 30D, ld_Dates)
    lo_Pys.AddRange(PayEmployee("102", "Lindqvist", "234-56-7890", 30D, ld_Dates.Take(3).ToArray()))
    ' The FUTA taxable wages each pay recorded, by quarter.
    Dim lc_Pot(3) As Decimal
    For li_Pay As Integer = 0 To lo_Pys.Count - 1
      For Each lo_Ded As N06S.clsPyDed In lo_Pys(li_Pay).DedAL
        If lo_Ded.Abbreviation = "FUTA" Then lc_Pot((ld_Dates(li_Pay Mod 7).Month - 1) \ 3) += lo_Ded.Pot
      Next
    Next

    ' Reports > Tax Reports > FUTA Reports > Form 940, through the date prompt.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f) f.btnOK.PerformClick(), lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_FUTA_940.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Contains(Application.OpenForms.OfType(Of RenbeTix.frmReport)(), Function(f) f.Visible)

    ' Line 3, total payments, holds every wage paid; the taxable wages and the quarters' liability
    ' follow the pays' FUTA lines, and the tax is 6.2% of the taxable wages less the state credit (none here).
    Assert.Equal(10 * 1200D, RenbeTix.clsRpTX_Form940.mc_TotalPayments)
    Assert.Equal(lc_Pot.Sum(), RenbeTix.clsRpTX_Form940.mc_TaxableWages)
    ' FUTA's 7,000.00 wage base: all of the second employee's 3,600.00, the first employee's first 7,000.00.
    Assert.Equal(7000D + 3600D, RenbeTix.clsRpTX_Form940.mc_TaxableWages)
    Assert.Equal(lc_Pot, RenbeTix.clsRpTX_Form940.mc_QuarterPot)
    Assert.Equal(Math.Round(lc_Pot.Sum() * 0.062D, 0, MidpointRounding.AwayFromZero), RenbeTix.clsRpTX_Form940.mc_FUTATax)
    Assert.Equal(RenbeTix.clsRpTX_Form940.mc_FUTATax, RenbeTix.clsRpTX_Form940.mc_QuarterAmount.Sum())
    Assert.Equal(RenbeTix.clsRpTX_Form940.mc_TotalPayments, RenbeTix.clsRpTX_Form940.mc_TaxableWages + RenbeTix.clsRpTX_Form940.mc_Sum2and3)
    Assert.True(DrawPages() >= 2)
  End Sub

  <Fact>
  Public Sub Form940ColumnICountsTheCreditOfTheStateUnemploymentDeposit()
    StartWithCompany("Millbrook Cooperage")
    AddStateUI("OH", "Ohio")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "OH")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "OH UI")
    EnterDeposit("OH Unemployment Tax", "OH Credit", "40.00")

    ' Reports > Tax Reports > FUTA Reports > Form 940: the credit applied to Ohio's unemployment counts as paid to the state (column i).
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f) f.btnOK.PerformClick(), lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_FUTA_940.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    ' Each row of Ohio's rates that covers the first quarter.
    Dim lo_Rows As List(Of RenbeTix.clsRpTX_Form940.StateDataType) = RenbeTix.clsRpTX_Form940.mo_StateDataAL.Cast(Of RenbeTix.clsRpTX_Form940.StateDataType)().Where(Function(r) r.dFrom = #1/1/2006#).ToList()
    Assert.NotEmpty(lo_Rows)
    Assert.All(lo_Rows, Sub(r) Assert.Equal(40D, r.iPaid))
  End Sub

  <Fact>
  Public Sub FormW2sPreviewAndPrintWithTheEmployeesWages()
    StartWithCompany("Hollins Wheelwrights")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {#1/13/2006#})
    PayEmployee("102", "Lindqvist", "234-56-7890", 15D, New Date() {#1/13/2006#, #2/10/2006#})
    RenbeTix.modMain.fMain.mnuRpTX_FormW2.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_FormW2_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Sel)().Last()
    For li_Item As Integer = 0 To lo_Sel.lst.Items.Count - 1
      lo_Sel.lst.SetSelected(li_Item, True)
    Next

    ' Preview: each employee's W-2 on screen, Next steps to the second.
    lo_Sel.btnPreview.PerformClick()
    Application.DoEvents()
    Dim lo_Preview As RenbeTix.frmRpTX_FormW2_Preview = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Preview)().Single()
    Dim lo_Shown As New Dictionary(Of String, String)
    For li_Em As Integer = 1 To 2
      lo_Shown(lo_Preview.lbl_EmSSAN.Text) = lo_Preview.lbl_FedWages.Text & " " & lo_Preview.lbl_SSWages.Text & " " & (lo_Preview.lbl_FedTax.Text <> "")
      lo_Preview.btnNext.PerformClick()
    Next
    Assert.Equal("800.00 800.00 True", lo_Shown("123-45-6789"))
    Assert.Equal("1200.00 1200.00 True", lo_Shown("234-56-7890"))
    lo_Preview.Close()

    ' Print: both W-2s go to the printer, two to a page.
    RenbeTix.modMain.go_User.Setting_ShowPrinterDialog = False
    lo_Sel.btnPrint.PerformClick()
    Application.DoEvents()
    Dim lo_Print As RenbeTix.frmRpTX_FormW2_Print = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Print)().Single()
    Dim li_Pages As Integer = 0
    AddHandler RenbeTix.modMain.go_RpController.mo_PDoc.PrintPage, Sub(sender, e) li_Pages += 1
    Using lo_Watch As New DialogWatch
      lo_Print.btnPrint.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal(1, li_Pages)
    Assert.Equal(2, RenbeTix.modMain.go_RpController.PrintIndex)
  End Sub

  ''' <summary>
  ''' A state (e.g. "OH", "Ohio") added to the open company, with its unemployment tax on the company at 2.7%,
  ''' abbreviated "OH UI".
  ''' </summary>
  Friend Shared Sub AddStateUI(ByVal as_State As String, ByVal as_Name As String)
    RenbeTix.modMain.go_Company.AddState(as_State)
    Dim lo_UI As New N06S.clsCoDed(cEnum.TaxDed.Tax)
    lo_UI.Title = as_Name & " Unemployment"
    lo_UI.Abbreviation = as_State & " UI"
    lo_UI.Anchor = cEnum.DedAnchor.StateUI
    lo_UI.TaxState = as_State
    lo_UI.Payer = cEnum.DedPayer.eCompanyOnly
    lo_UI.Rate0 = 2.7D
    lo_UI.Save()
  End Sub

  <Fact>
  Public Sub TheStateUIReportIsSetUpAndDrawnFromTheStateTaxReports()
    StartWithCompany("Canal Street Bindery")
    AddStateUI("OH", "Ohio")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "OH UI")
    PayEmployee("102", "Lindqvist", "234-56-7890", 15D, Quarter1, "OH UI")

    ' Reports > Tax Reports > State Tax Reports lists Ohio's reports.
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Id = cEnumR.RpIdentifier.TX_StateUI)

    ' Setup: the first quarter, then the setup window keeps the month's employee count on OK.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   CheckTests.WhenShown(Of RenbeTix.frmRpTX_StateUI_Setup)(Sub(u)
                                                                                                             u.txtMonth1.Text = "2"
                                                                                                             u.btnOK.PerformClick()
                                                                                                           End Sub, lo_Failures)
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnSetup.PerformClick()
    Assert.Empty(lo_Failures)
    Assert.Equal("2", RenbeTix.modMain.go_Company.GetSettingYear("Report:TX_OH_StateUI", "Qtr 0 Month 1 Employee Count", ""))

    ' OK runs the report over the first quarter: the quarter's wages, and its page drawn.
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Dim lo_Rows As ArrayList = RenbeTix.clsRpTX_StateUI.mo_RpDataAL
    Dim lu_Wages As RenbeTix.clsRpTX_StateUI.RpDataType = CType(lo_Rows(0), RenbeTix.clsRpTX_StateUI.RpDataType)
    Assert.Equal("Total wages paid", lu_Wages.Verbiage)
    Assert.Equal(3 * 40 * 20D + 3 * 40 * 15D, lu_Wages.Amount)
    Assert.Equal(1, DrawPages())
  End Sub

  <Fact>
  Public Sub TheStateWageListSortsByTheFirstNameItsSetupSaves()
    StartWithCompany("Lockkeeper Mills")
    AddStateUI("OH", "Ohio")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "OH UI")
    Dim lo_Em As New N06S.clsEm(PayEmployee("102", "Lindqvist", "234-56-7890", 15D, Quarter1, "OH UI")(0).IdEm)
    lo_Em.Name.First = "Zoe"
    lo_Em.Save()

    ' Reports > Tax Reports > State Tax Reports: the wage list's Setup sorts by first name, then the list is run over the first quarter.
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedIndex = lo_Sel.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Id = cEnumR.RpIdentifier.TX_StateWageList)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpTX_StateWageList_Setup)(Sub(f)
                                                                   f.cboSortOrder.SelectedIndex = f.cboSortOrder.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display = "By First Name")
                                                                   f.btnOK.PerformClick()
                                                                 End Sub, lo_Failures)
    lo_Sel.btnSetup.PerformClick()
    Application.DoEvents()
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    ' Ada Okafor before Zoe Lindqvist.
    Dim lo_Rows As List(Of RenbeTix.clsRpTX_StateWageList.RpDataType) = RenbeTix.clsRpTX_StateWageList.mo_RpDataAL.Cast(Of RenbeTix.clsRpTX_StateWageList.RpDataType)().ToList()
    Assert.Equal({"123-45-6789", "234-56-7890", "Totals:"}, lo_Rows.Select(Function(r) r.SSAN).ToArray())
  End Sub

  ''' <summary>
  ''' The state unemployment wage list's hours (the hours Washington's wage file takes): an employee
  ''' paid 40 hours of regular wages and 100 pieces of piece work worked 40 hours; the pieces are not hours.
  ''' </summary>
  <Fact>
  Public Sub TheStateWageListsHoursLeaveOutThePieces()
    StartWithCompany("Lockkeeper Mills")
    AddStateUI("OH", "Ohio")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.SSAN = "123-45-6789"
    lo_Em.DedAL.Add(New N06S.clsEmDed(0, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoDed WHERE Abbreviation = 'OH UI'"))))
    Dim lo_Piece As New N06S.clsEmInc(lo_Em.Id, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.PieceWork))))
    lo_Piece.Rate = 0.5D
    lo_Em.IncAL.Add(lo_Piece)
    lo_Em.Save()
    Dim lo_Py As New N06S.clsPy(Quarter1(0), Quarter1(0).AddDays(-6), Quarter1(0), lo_Em.Id)
    For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
      If lo_Inc.Anchor = cEnum.IncAnchor.RegularWages Then lo_Inc.Hours = 40D : lo_Inc.Rate = 20D
      If lo_Inc.Anchor = cEnum.IncAnchor.PieceWork Then lo_Inc.Hours = 100D
    Next
    lo_Py.Calculate(True)
    lo_Py.Calculate(False)
    lo_Py.Save()
    Assert.Equal(850D, lo_Py.GrossPay)

    ' Reports > Tax Reports > State Tax Reports > OH Unemployment Insurance Wage List over the first quarter.
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedIndex = lo_Sel.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Id = cEnumR.RpIdentifier.TX_StateWageList)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      lo_Sel.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Dim lo_Row As RenbeTix.clsRpTX_StateWageList.RpDataType = RenbeTix.clsRpTX_StateWageList.mo_RpDataAL.Cast(Of RenbeTix.clsRpTX_StateWageList.RpDataType)().First()
    Assert.Equal({850D, 40D}, {lo_Row.TotalWages, lo_Row.Hours})
    Application.OpenForms.OfType(Of RenbeTix.frmReport)().Single().Close()
    lo_Sel.Close()
  End Sub

  <Fact>
  Public Sub TheStateWageListAndWithholdingReportsAskTheirDatesAndGiveTheQuartersWagesAndTax()
    StartWithCompany("Lockkeeper Mills")
    AddStateUI("OH", "Ohio")
    Dim lo_OH As New N06S.clsCoDed(cEnum.TaxDed.Tax)
    lo_OH.Title = "Ohio Income Tax"
    lo_OH.Abbreviation = "OH Tax"
    lo_OH.Anchor = cEnum.DedAnchor.State
    lo_OH.TaxState = "OH"
    lo_OH.Rate0 = 2D
    lo_OH.Save()
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "OH UI", "OH Tax")
    lo_Pys.AddRange(PayEmployee("102", "Lindqvist", "234-56-7890", 15D, Quarter1, "OH UI", "OH Tax"))

    ' Reports > Tax Reports > State Tax Reports: Ohio's generic reports, titled by the state, then its two forms.
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    Assert.Equal({"OH Income Tax Withholding Report (Generic)", "OH Unemployment Insurance Wage List (Generic)", "OH Unemployment Insurance Report (Generic)",
                  "OH JFS-66113 Employer's Report of Wages", "OH JFS-66111 Employer's Contribution Report"},
                 lo_Sel.lst.Items.Cast(Of cListItem)().Select(Function(i) i.Display).ToArray())

    ' Each report run over the first quarter it asks for.
    Dim lo_Failures As New List(Of Exception)
    For Each le_Id As cEnumR.RpIdentifier In {cEnumR.RpIdentifier.TX_StateWageList, cEnumR.RpIdentifier.TX_StateWH, cEnumR.RpIdentifier.TX_OH_JFS66113, cEnumR.RpIdentifier.TX_OH_JFS66111}
      lo_Sel.lst.SelectedIndex = lo_Sel.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Id = le_Id)
      CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                     f.rdo1Q.Checked = True
                                                     f.btnOK.PerformClick()
                                                   End Sub, lo_Failures)
      Using lo_Watch As New DialogWatch
        lo_Sel.btnOK.PerformClick()
        Application.DoEvents()
        Assert.Empty(lo_Watch.Messages)
      End Using
      Assert.Empty(lo_Failures)
      Assert.Equal(le_Id, RenbeTix.modMain.go_RpController.Identifier)
      Assert.Equal(#3/31/2006#, RenbeTix.modMain.go_RpController.DateEnd)
      Assert.Equal(1, DrawPages())
      ' Closing the report window brings the list back.
      Application.OpenForms.OfType(Of RenbeTix.frmReport)().Single().Close()
      Application.DoEvents()
    Next

    ' The wage list, by last name: each employee's quarter wages, the two of them in the totals row.
    Dim lo_Rows As List(Of RenbeTix.clsRpTX_StateWageList.RpDataType) = RenbeTix.clsRpTX_StateWageList.mo_RpDataAL.Cast(Of RenbeTix.clsRpTX_StateWageList.RpDataType)().ToList()
    Assert.Equal({"234-56-7890", "123-45-6789", "Totals:"}, lo_Rows.Select(Function(r) r.SSAN).ToArray())
    Assert.Equal({1800D, 2400D, 4200D}, lo_Rows.Select(Function(r) r.TotalWages).ToArray())
    Assert.Equal("2", lo_Rows(2).FormattedName)
    ' The withholding report: the first quarter's (slot 0) and the year's (slot 4) wages and tax are the pays'.
    Dim lc_Pot As Decimal = SumOfPays(lo_Pys, True, cEnum.DedAnchor.State)
    Dim lc_Tax As Decimal = SumOfPays(lo_Pys, False, cEnum.DedAnchor.State)
    Assert.True(lc_Tax > 0)
    Assert.Equal({lc_Pot, lc_Tax, lc_Pot, lc_Tax}, {RenbeTix.clsRpTX_StateWH.mu_RpQuarter(0).Pot, RenbeTix.clsRpTX_StateWH.mu_RpQuarter(0).Amount,
                                                    RenbeTix.clsRpTX_StateWH.mu_RpQuarter(4).Pot, RenbeTix.clsRpTX_StateWH.mu_RpQuarter(4).Amount})
    Assert.Equal("1st Quarter", RenbeTix.clsRpTX_StateWH.mu_RpQuarter(0).Name)
    ' JFS-66113 lists each employee's quarter wages and the total; JFS-66111 gives the quarter's wages and unemployment tax.
    Dim lo_Wages As ArrayList = ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_State_XX), "mo_RpWageAL")
    Assert.Equal({"123-45-6789", "234-56-7890", ""}, lo_Wages.Cast(Of Object)().Select(Function(r) FieldOf(Of String)(r, "SSAN")).ToArray())
    Assert.Equal({2400D, 1800D, 4200D}, lo_Wages.Cast(Of Object)().Select(Function(r) FieldOf(Of Decimal)(r, "SubjectWages")).ToArray())
    Dim lo_UI As Xml.XmlNode = ReportField(Of Xml.XmlDocument)(GetType(RenbeTix.clsRpTX_State_OH_JFS66111), "doc").SelectSingleNode("//UIData")
    Assert.Equal(4200D, CDec(lo_UI.SelectSingleNode("SubjectWages").InnerText))
    Assert.Equal(SumOfPays(lo_Pys, False, cEnum.DedAnchor.StateUI), CDec(lo_UI.SelectSingleNode("TaxDue").InnerText))
    lo_Sel.Close()
  End Sub

  ''' <summary>
  ''' Ohio's taxes as the state's Add writes them, and an employee who has 10.00 of Ohio's additional withholding
  ''' taken (its row holds the pay's wages again): the State Withholding report and the W-2 give the 740.00 pay's
  ''' wages once and the state tax with the additional 10.00; the federal additional 5.00 is likewise tax, not wages.
  ''' </summary>
  <Fact>
  Public Sub TheAdditionalStateWithholdingAddsToTheStateTaxNotToItsWages()
    StartWithCompany("Keelson Chandlery")
    RenbeTix.modMain.go_Company.AddState("OH")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "OH")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.SSAN = "123-45-6789"
    Dim lo_Add As New N06S.clsEmDed(0, N06S.clsCoDed.GetId(cEnum.DedAnchor.Anchor91_WithholdingTaxAdd, "OH"))
    lo_Add.Basis = 10D
    lo_Em.DedAL.Add(lo_Add)
    Dim lo_FedAdd As New N06S.clsEmDed(0, N06S.clsCoDed.GetId(cEnum.DedAnchor.FedAdd, "**"))
    lo_FedAdd.Basis = 5D
    lo_Em.DedAL.Add(lo_FedAdd)
    lo_Em.Save()
    Dim lo_Py As New N06S.clsPy(#1/13/2006#, #1/7/2006#, #1/13/2006#, lo_Em.Id)
    For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
      If lo_Inc.Abbreviation.ToUpper = "RG WAGES" Then lo_Inc.Hours = 40 : lo_Inc.Rate = 18.5D
    Next
    lo_Py.Calculate(True)
    lo_Py.Save()
    Dim lc_Tax As Decimal = SumOfPays({lo_Py}, False, cEnum.DedAnchor.State, cEnum.DedAnchor.StateAdd)
    Assert.Equal(10D, SumOfPays({lo_Py}, False, cEnum.DedAnchor.StateAdd))

    ' Reports > Tax Reports > State Tax Reports > OH Income Tax Withholding Report over the first quarter.
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedIndex = lo_Sel.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Id = cEnumR.RpIdentifier.TX_StateWH)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal({740D, lc_Tax}, {RenbeTix.clsRpTX_StateWH.mu_RpQuarter(0).Pot, RenbeTix.clsRpTX_StateWH.mu_RpQuarter(0).Amount})
    Application.OpenForms.OfType(Of RenbeTix.frmReport)().Single().Close()
    lo_Sel.Close()

    ' Reports > Tax Reports > Form W-2: the employee's Ohio wages and tax.
    RenbeTix.modMain.fMain.mnuRpTX_FormW2.PerformClick()
    Application.DoEvents()
    Dim lo_W2Sel As RenbeTix.frmRpTX_FormW2_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Sel)().Last()
    Dim lu_W2 As RenbeTix.clsRpTX_FormW2.W2Type = RenbeTix.clsRpTX_FormW2.GetData(CType(lo_W2Sel.lst.Items(0), RenbeTix.clsRpTX_FormW2.W2ListType))
    Assert.Equal("OH", lu_W2.State0)
    Assert.Equal({740D, lc_Tax}, {lu_W2.State0Wages, lu_W2.State0Tax})
    ' The federal additional withholding likewise adds to the federal tax, not to its wages.
    Assert.Equal({SumOfPays({lo_Py}, True, cEnum.DedAnchor.Fed), SumOfPays({lo_Py}, False, cEnum.DedAnchor.Fed, cEnum.DedAnchor.FedAdd)}, {lu_W2.FedWages, lu_W2.FedTax})
  End Sub

  ''' <summary>
  ''' New Jersey's taxes as the state's Add writes them, the company's unemployment and the employee's own
  ''' contributions given rates: the W-2's box 14 lines are the employee's contributions, UI/HC/WD (unemployment,
  ''' health care subsidy and workforce development together) and DI (disability), never the company's tax.
  ''' </summary>
  <Fact>
  Public Sub TheW2sBox14LinesAreTheEmployeesNewJerseyContributions()
    StartWithCompany("Passaic Cordage")
    RenbeTix.modMain.go_Company.AddState("NJ")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "NJ")
    For Each lo_Rate As KeyValuePair(Of cEnum.DedAnchor, Decimal) In New Dictionary(Of cEnum.DedAnchor, Decimal) From {
        {cEnum.DedAnchor.StateUI, 2.6D}, {cEnum.DedAnchor.State_NewJerseyUIEmployee, 0.425D}, {cEnum.DedAnchor.State_NewJerseyHealthcareSubsidyEmployee, 0.1D},
        {cEnum.DedAnchor.State_NewJerseyWorkforceDevelopEmployee, 0.025D}, {cEnum.DedAnchor.State_NewJerseySDIEmployee, 0.5D}}
      Dim lo_CoDed As New N06S.clsCoDed(N06S.clsCoDed.GetId(lo_Rate.Key, "NJ"))
      lo_CoDed.Rate0 = lo_Rate.Value
      lo_CoDed.Rate1 = lo_Rate.Value
      lo_CoDed.Rate2 = lo_Rate.Value
      lo_CoDed.Rate3 = lo_Rate.Value
      lo_CoDed.Save()
    Next
    Dim lo_Em As New N06S.clsEm("101", 0, "NJ")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.SSAN = "123-45-6789"
    lo_Em.Save()
    Dim lo_Py As New N06S.clsPy(#1/13/2006#, #1/7/2006#, #1/13/2006#, lo_Em.Id)
    For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
      If lo_Inc.Abbreviation.ToUpper = "RG WAGES" Then lo_Inc.Hours = 40 : lo_Inc.Rate = 18.5D
    Next
    lo_Py.Calculate(True)
    lo_Py.Save()
    Assert.True(SumOfPays({lo_Py}, False, cEnum.DedAnchor.StateUI) > 0)
    Dim lc_UIHCWD As Decimal = SumOfPays({lo_Py}, False, cEnum.DedAnchor.State_NewJerseyUIEmployee, cEnum.DedAnchor.State_NewJerseyHealthcareSubsidyEmployee, cEnum.DedAnchor.State_NewJerseyWorkforceDevelopEmployee)
    Dim lc_DI As Decimal = SumOfPays({lo_Py}, False, cEnum.DedAnchor.State_NewJerseySDIEmployee)

    RenbeTix.modMain.fMain.mnuRpTX_FormW2.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_FormW2_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Sel)().Last()
    Dim lu_W2 As RenbeTix.clsRpTX_FormW2.W2Type = RenbeTix.clsRpTX_FormW2.GetData(CType(lo_Sel.lst.Items(0), RenbeTix.clsRpTX_FormW2.W2ListType))
    Assert.Equal({"UI/HC/WD   " & Format(lc_UIHCWD, "0.00"), "DI   " & Format(lc_DI, "0.00"), Nothing}, {lu_W2.Other0, lu_W2.Other1, lu_W2.Other2})
  End Sub

  ''' <summary>
  ''' Another state's forms in Reports > Tax Reports > State: titled, each asks its quarter and draws its page, and the
  ''' wage list form lists each employee's quarter wages (Pennsylvania's UC-2A, Colorado's UITR-1a and Wisconsin's UC-7823
  ''' through the shared state class, Michigan's UIA 1017, California's DE-6 and Massachusetts' WR-1 through their own;
  ''' California's DE-7 asks its year); Colorado's UITR-1 and Wisconsin's UC-101 give the pays' unemployment wages and tax.
  ''' </summary>
  <Theory>
  <InlineData("PA", "Pennsylvania", "PA Form UC-2 Employer's Report of Unemployment Compensation|PA Form UC-2A Employer's Quarterly Report of Wages Paid to Each Employee")>
  <InlineData("MI", "Michigan", "MI UIA 1017 Wage Detail Report")>
  <InlineData("CA", "California", "CA DE-6 Quarterly Wage and Withholding Report|CA DE-7 Annual Reconciliation Statement|CA DE-88ALL Payroll Tax Deposit")>
  <InlineData("WI", "Wisconsin", "WI UC-101 Quarterly Contribution Report|WI UC-101A Quarterly Contribution Report|WI UC-7823 Quarterly Wage Report")>
  <InlineData("CO", "Colorado", "CO UITR-1 Unemployment Insurance Report|CO UITR-1a Unemployment Insurance Report of Workers Wages")>
  <InlineData("MA", "Massachusetts", "MA Form 1 Unemployment Insurance Contribution Report|MA Form 1700-HI Health Insurance Quarterly Contributon Report|MA Form WR-1 Employer's Quarterly Report of Wages Paid")>
  Public Sub AStatesFormsInTheStateListAreTitledAskTheirDatesAndListThePaysWages(ByVal as_State As String, ByVal as_Name As String, ByVal as_Titles As String)
    StartWithCompany("Tollgate Cooperage")
    AddStateUI(as_State, as_Name)
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, as_State & " UI")
    lo_Pys.AddRange(PayEmployee("102", "Lindqvist", "234-56-7890", 15D, Quarter1, as_State & " UI"))

    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    Dim lo_Forms As List(Of cListItem) = lo_Sel.lst.Items.Cast(Of cListItem)().Skip(3).ToList()
    Assert.Equal(as_Titles.Split("|"c), lo_Forms.Select(Function(i) i.Display).ToArray())

    Dim lo_Failures As New List(Of Exception)
    For Each lo_Item As cListItem In lo_Forms
      lo_Sel.lst.SelectedItem = lo_Item
      CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                     f.rdo1Q.Checked = True
                                                     f.btnOK.PerformClick()
                                                   End Sub, lo_Failures)
      Using lo_Watch As New DialogWatch
        lo_Sel.btnOK.PerformClick()
        Application.DoEvents()
        Assert.Empty(lo_Watch.Messages)
      End Using
      Assert.Empty(lo_Failures)
      Assert.Equal(If(lo_Item.Id = cEnumR.RpIdentifier.TX_CA_DE7, #12/31/2006#, #3/31/2006#), RenbeTix.modMain.go_RpController.DateEnd)
      Assert.Equal(1, DrawPages())
      ' The summary form: its subject wages (first line) and tax due are the pays' unemployment wages and tax.
      If lo_Item.Id = cEnumR.RpIdentifier.TX_CO_UITR1 OrElse lo_Item.Id = cEnumR.RpIdentifier.TX_WI_UC101 Then
        Dim lc_Lines As Decimal() = ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_State_XX), "mo_RpTaxAL").Cast(Of Object)().Select(Function(r) FieldOf(Of Decimal)(r, "Amount")).ToArray()
        Assert.Equal({SumOfPays(lo_Pys, True, cEnum.DedAnchor.StateUI), SumOfPays(lo_Pys, False, cEnum.DedAnchor.StateUI)}, {lc_Lines(0), lc_Lines(If(as_State = "CO", 3, 4))})
      End If
      Application.OpenForms.OfType(Of RenbeTix.frmReport)().Single().Close()
      Application.DoEvents()
    Next

    ' The wage list form's list of employees (the last form; California's DE-6): each one's quarter wages.
    Dim lo_Wages As New List(Of Decimal)
    If as_State = "PA" OrElse as_State = "WI" OrElse as_State = "CO" Then
      lo_Wages.AddRange(ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_State_XX), "mo_RpWageAL").Cast(Of Object)().Take(2).Select(Function(r) FieldOf(Of Decimal)(r, "SubjectWages")))
    Else
      For Each lo_Em As Xml.XmlNode In ReportField(Of Xml.XmlDocument)(If(as_State = "MI", GetType(RenbeTix.clsRpTX_State_MI_UA1017), If(as_State = "MA", GetType(RenbeTix.clsRpTX_State_MA_WR1), GetType(RenbeTix.clsRpTX_State_CA_DE6))), "doc").SelectNodes("//Employee/UIWages")
        lo_Wages.Add(CDec(lo_Em.InnerText))
      Next
    End If
    Assert.Equal({2400D, 1800D}, lo_Wages.ToArray())
    lo_Sel.Close()
  End Sub

  ''' <summary>Activities > Enter Deposit and Payment Data: a deposit of the type titled as_Type, the amount typed into its line titled as_Line, saved with OK; its date's quarter is the quarter it applies to.</summary>
  Friend Shared Sub EnterDeposit(ByVal as_Type As String, ByVal as_Line As String, ByVal as_Amount As String, Optional ByVal ad_Date As Date = #3/31/2006#)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataDpo)
      Dim lo_Type As New RenbeTix.frmPmtTypeSel(Application.OpenForms.OfType(Of RenbeTix.frmPmtSel)().Single())
      lo_Type.Show()
      Application.DoEvents()
      lo_Type.lst.SelectedItem = lo_Type.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = as_Type)
      lo_Type.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPmtMod = Application.OpenForms.OfType(Of RenbeTix.frmPmtMod)().Single()
      lo_Mod.dtp.Value = ad_Date
      lo_Mod.cboQuarter.SelectedIndex = (ad_Date.Month - 1) \ 3
      Dim li_Row As Integer = Enumerable.Range(0, lo_Mod.grd.Rows).Single(Function(r) lo_Mod.grd.Row(r).Cell(0).Text = as_Line)
      lo_Mod.grd.Row(li_Row).Cell(1).Text = as_Amount
      lo_Mod.GetType().GetMethod("grd_EditComplete", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_Mod, New Object() {li_Row, 1})
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    SetupMenuTests.CloseWindows()
  End Sub

  <Fact>
  Public Sub CaliforniaDE7TakesOffTheCaliforniaDeposits()
    StartWithCompany("Tollgate Cooperage")
    AddStateUI("CA", "California")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "CA")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "CA UI")
    EnterDeposit("CA State Taxes", "CA Income Tax Deposits", "250.75")

    ' Reports > Tax Reports > State Tax Reports > CA DE-7: its deposits line.
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Id = cEnumR.RpIdentifier.TX_CA_DE7)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f) f.btnOK.PerformClick(), lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal("250.75", ReportField(Of Xml.XmlDocument)(GetType(RenbeTix.clsRpTX_State_CA_DE7), "doc").SelectSingleNode("//Deposits").InnerText)
  End Sub

  <Fact>
  Public Sub ConnecticutCT941TakesTheCreditAndPaymentsOfTheConnecticutIncomeTaxDeposits()
    StartWithCompany("Tollgate Cooperage")
    AddStateUI("CT", "Connecticut")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "CT")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "CT UI")
    EnterDeposit("CT Income Tax", "CT Income Tax Deposits", "250.75")
    EnterDeposit("CT Income Tax", "CT Credit", "20.00")

    ' Reports > Tax Reports > State Tax Reports > CT-941, the first quarter: lines 4 and 5.
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Id = cEnumR.RpIdentifier.TX_CT_941)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Dim lo_Data As Object = ReportField(Of Object)(GetType(RenbeTix.clsRpTX_State_CT_941), "mu_RpData")
    Assert.Equal({20D, 250.75D}, {FieldOf(Of Decimal)(lo_Data, "Credit"), FieldOf(Of Decimal)(lo_Data, "Payments")})
  End Sub

  <Fact>
  Public Sub HawaiiUCB6TakesOffTheQuartersHawaiiUnemploymentDeposits()
    StartWithCompany("Tollgate Cooperage")
    AddStateUI("HI", "Hawaii")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "HI")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "HI UI")
    EnterDeposit("HI Unemployment Tax", "HI Unemployment Ins Deposits", "50.25")

    ' Reports > Tax Reports > State Tax Reports > HI UC-B6, the first quarter: line 12.
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Id = cEnumR.RpIdentifier.TX_HI_UCB6)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Dim lo_Line As Object = ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_State_XX), "mo_RpTaxAL").Cast(Of Object)().Single(Function(r) FieldOf(Of String)(r, "Verbiage") = "12. Overpayment")
    Assert.Equal(50.25D, FieldOf(Of Decimal)(lo_Line, "Amount"))
  End Sub

  <Fact>
  Public Sub TheW2ElectronicFileHoldsEachEmployeesWagesAndWithholding()
    StartWithCompany("Tollgate Ropeworks")
    ' Ohio, with its income tax on the employees.
    RenbeTix.modMain.go_Company.AddState("OH")
    Dim lo_OH As New N06S.clsCoDed(cEnum.TaxDed.Tax)
    lo_OH.Title = "Ohio Income Tax"
    lo_OH.Abbreviation = "OH Tax"
    lo_OH.Anchor = cEnum.DedAnchor.State
    lo_OH.TaxState = "OH"
    lo_OH.Rate0 = 2D
    lo_OH.Save()
    Dim lc_FIT As New Dictionary(Of String, Decimal)
    For Each lo_Em As Object() In New Object() {New Object() {"101", "Okafor", "212-45-6789", 20D, 2}, New Object() {"102", "Lindqvist", "234-56-7890", 15D, 1}}
      Dim ld_Dates As Date() = New Date() {#1/13/2006#, #2/10/2006#}.Take(CInt(lo_Em(4))).ToArray()
      lc_FIT(CStr(lo_Em(2)).Replace("-", "")) = 0
      For Each lo_Py As N06S.clsPy In PayEmployee(CStr(lo_Em(0)), CStr(lo_Em(1)), CStr(lo_Em(2)), CDec(lo_Em(3)), ld_Dates, "OH Tax")
        For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
          If lo_Ded.Abbreviation = "Fed Tax" Then lc_FIT(CStr(lo_Em(2)).Replace("-", "")) += lo_Ded.Amount
        Next
      Next
    Next

    ' Setup > Magnetic Media Submitter.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmMMSubmitter)(Sub(f)
                                                       f.txtName.Text = "Tollgate Ropeworks"
                                                       f.txtPIN.Text = "12345678"
                                                       f.txtFEIN.Text = "31-1234567"
                                                       f.txtDelivery.Text = "12 Canal Street"
                                                       f.txtCity.Text = "Dayton"
                                                       f.txtPostalCode.Text = "45402"
                                                       f.btnOK.PerformClick()
                                                     End Sub, lo_Failures)
    RenbeTix.modMain.fMain.mnuSetupMMSubmitter.PerformClick()
    Assert.Empty(lo_Failures)

    ' Form W-2 > Mag Media (the W-2 list shows that button only with the electronic payroll feature,
    ' which this edition does not have: the window is opened as the button opens it), this company,
    ' the file made in the folder chosen.
    RenbeTix.modMain.fMain.mnuRpTX_FormW2.PerformClick()
    Application.DoEvents()
    Dim lo_W2Sel As RenbeTix.frmRpTX_FormW2_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Sel)().Last()
    Assert.False(lo_W2Sel.btnMagMedia.Visible)
    RenbeTix.modMain.go_FormStack.Push(lo_W2Sel)
    Dim lo_MMSel As New RenbeTix.frmMMSel With {.MdiParent = RenbeTix.modMain.fMain}
    lo_MMSel.Show()
    Application.DoEvents()
    lo_MMSel.rdoOne.Checked = True
    lo_MMSel.btnOK.PerformClick()
    Application.DoEvents()
    Dim lo_Process As RenbeTix.frmMMProcess = Application.OpenForms.OfType(Of RenbeTix.frmMMProcess)().Single()
    ' Every drive is offered, the last (here the only one) too.
    Assert.Equal(Directory.GetLogicalDrives(), lo_Process.cboDisk.Items.Cast(Of String)().ToArray())
    Dim ls_Folder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N")) & "/"
    Directory.CreateDirectory(ls_Folder)
    lo_Process.cboDisk.SelectedIndex = lo_Process.cboDisk.Items.Add(ls_Folder)
    lo_Process.txtFile.Text = "W2REPORT"
    lo_Process.chkState.Checked = True
    lo_Process.rdoStateAll.Checked = True
    Using lo_Watch As New DialogWatch
      lo_Process.btnCreate.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using

    ' The submitter (RA) from Setup, the employer (RE), then for each employee the federal record (RW)
    ' and the Ohio record (RS), the total (RT) and the final record (RF), each 512 characters; amounts in cents.
    Dim ls_Lines As String() = File.ReadAllLines(ls_Folder & "W2REPORT")
    Assert.All(ls_Lines, Sub(l) Assert.Equal(512, l.Length))
    Assert.Equal({"RA", "RE", "RW", "RS", "RW", "RS", "RT", "RF"}, ls_Lines.Select(Function(l) l.Substring(0, 2)).ToArray())
    Assert.StartsWith("RA311234567" & "12345678", ls_Lines(0))
    Dim lc_Wages As New Dictionary(Of String, Decimal) From {{"212456789", 1600D}, {"234567890", 600D}}
    For Each ls_RW As String In ls_Lines.Where(Function(l) l.StartsWith("RW"))
      Dim ls_SSAN As String = ls_RW.Substring(2, 9)
      Assert.Equal(Cents(lc_Wages(ls_SSAN)), ls_RW.Substring(187, 11))
      Assert.Equal(Cents(lc_FIT(ls_SSAN)), ls_RW.Substring(198, 11))
      Assert.Equal(Cents(lc_Wages(ls_SSAN)), ls_RW.Substring(209, 11))
      Assert.Equal(Cents(lc_Wages(ls_SSAN)), ls_RW.Substring(231, 11))
      Dim ls_RS As String = ls_Lines(Array.IndexOf(ls_Lines, ls_RW) + 1)
      Assert.Equal("39", ls_RS.Substring(2, 2))
      Assert.Equal(ls_SSAN, ls_RS.Substring(9, 9))
      Assert.Equal(Cents(lc_Wages(ls_SSAN)), ls_RS.Substring(275, 11))
    Next
    Assert.Equal("0000002" & Cents(2200D).PadLeft(15, "0"c), ls_Lines(6).Substring(2, 22))
  End Sub

  <Fact>
  Public Sub InForm1099ModeA1099MISCAndThe1096PreviewAndPrint()
    StartWithCompany("Juniper Orchards")
    PayRecipientIn1099Mode("Castillo", "212-45-6789")

    ' The Reports window's Form 1099-MISC Setup opens on its default name format, and OK saves it.
    Dim lo_Failures As New List(Of Exception)
    Dim ls_Format As String = ""
    CheckTests.WhenShown(Of RenbeTix.frmRpTX_Form1099_Setup)(Sub(f)
                                                              ls_Format = CType(f.cboNameFormat.SelectedItem, cListItem).Display
                                                              f.btnOK.PerformClick()
                                                            End Sub, lo_Failures)
    RenbeTix.modMain.fMain.btnTool1099Reports.PerformClick()
    Application.DoEvents()
    Dim lo_RpSel As RenbeTix.frmRpSel1099 = Application.OpenForms.OfType(Of RenbeTix.frmRpSel1099)().Single()
    GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_RpSel.rpbTX_Form1099MISC, {Nothing, Nothing})
    Application.DoEvents()
    lo_RpSel.Close()
    Assert.Empty(lo_Failures)
    Assert.Equal("First M. Last", ls_Format)
    Assert.Equal("4", RenbeTix.modMain.go_Company.GetSetting("Report:TX_Form1099_MISC", "Name Format", ""))

    ' Reports > Tax Reports > Form 1099 > Form 1099-MISC: the recipient's form on screen, then printed.
    RenbeTix.modMain.fMain.mnuRp1099TX_Form1099MISC.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_Form1099_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Sel)().Single()
    Assert.Equal(1, lo_Sel.lst.Items.Count)
    lo_Sel.btnPreview.PerformClick()
    Application.DoEvents()
    Dim lo_Preview As RenbeTix.frmRpTX_Form1099_Preview = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Preview)().Single()
    Assert.Equal("Rosa Castillo", lo_Preview.lblMISC_RcName.Text)
    Assert.Equal("3000.00", lo_Preview.lblMISC_NonEmployee.Text)
    lo_Preview.Close()
    RenbeTix.modMain.go_User.Setting_ShowPrinterDialog = False
    lo_Sel.btnPrint.PerformClick()
    Application.DoEvents()
    Dim lo_Print As RenbeTix.frmRpTX_Form1099_Print = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Print)().Single()
    Dim li_Pages As Integer = 0
    AddHandler RenbeTix.modMain.go_RpController.mo_PDoc.PrintPage, Sub(sender, e) li_Pages += 1
    Using lo_Watch As New DialogWatch
      lo_Print.btnPrint.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal(1, li_Pages)

    ' Reports > Tax Reports > Form 1096, for the 1099-MISC forms: one form, its compensation, its page.
    RenbeTix.modMain.fMain.mnuRp1099TX_Form1096.PerformClick()
    Application.DoEvents()
    Dim lo_1096 As RenbeTix.frmRpTX_Form1096_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1096_Sel)().Single()
    lo_1096.rdoMISC.Checked = True
    lo_1096.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Contains(Application.OpenForms.OfType(Of RenbeTix.frmReport)(), Function(f) f.Visible)
    Dim lo_Data As Object = ReportField(Of Object)(GetType(RenbeTix.clsRpTX_Form1096), "mu_RpData")
    Assert.Equal(1, CInt(lo_Data.GetType.GetField("NumberOfForms").GetValue(lo_Data)))
    Assert.Equal(3000D, CDec(lo_Data.GetType.GetField("Amount").GetValue(lo_Data)))
    Assert.Equal(1, DrawPages())
  End Sub

  <Fact>
  Public Sub InForm1099ModeA1099DIVPaymentIsPrintedInBox1aAndAddedUpOnThe1096()
    StartWithCompany("Juniper Orchards")
    ' The compensation's Qualified dividend check (report code 4096) is on.
    PayRecipientIn1099Mode("Castillo", "212-45-6789", cEnum.Form1099Type.DIV, 4096)

    ' Form 1099-DIV: the dividends paid in the compensation's default box are box 1a, total ordinary
    ' dividends, and, qualified, box 1b.
    RenbeTix.modMain.fMain.mnuRp1099TX_Form1099DIV.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_Form1099_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Sel)().Single()
    Assert.Equal(1, lo_Sel.lst.Items.Count)
    lo_Sel.btnPreview.PerformClick()
    Application.DoEvents()
    Dim lo_Preview As RenbeTix.frmRpTX_Form1099_Preview = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Preview)().Single()
    Assert.Contains("Castillo", lo_Preview.lblDIV_RcName.Text)
    Assert.Equal("3000.00", lo_Preview.lblDIV_Ordinary.Text)
    Assert.Equal("3000.00", lo_Preview.lblDIV_Qualified.Text)
    Assert.Equal("", lo_Preview.lblDIV_GainTotal.Text)
    lo_Preview.Close()

    ' Form 1096 for the 1099-DIV forms: one form and its dividends.
    RenbeTix.modMain.fMain.mnuRp1099TX_Form1096.PerformClick()
    Application.DoEvents()
    Dim lo_1096 As RenbeTix.frmRpTX_Form1096_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1096_Sel)().Single()
    lo_1096.rdoDIV.Checked = True
    lo_1096.btnOK.PerformClick()
    Application.DoEvents()
    Dim lo_Data As Object = ReportField(Of Object)(GetType(RenbeTix.clsRpTX_Form1096), "mu_RpData")
    Assert.Equal(1, CInt(lo_Data.GetType.GetField("NumberOfForms").GetValue(lo_Data)))
    Assert.Equal(3000D, CDec(lo_Data.GetType.GetField("Amount").GetValue(lo_Data)))
  End Sub

  <Fact>
  Public Sub InForm1099ModeA1099INTOrRPaymentIsPrintedInItsBox1AndAddedUpOnThe1096()
    ' Form 1099-INT's box 1 is the interest, 1099-R's box 1 the gross distribution.
    For Each ls_Form As String In New String() {"INT", "R"}
      StartWithCompany("Juniper Orchards")
      Dim le_Type As cEnum.Form1099Type = If(ls_Form = "INT", cEnum.Form1099Type.INT, cEnum.Form1099Type.R)
      PayRecipientIn1099Mode("Castillo", "212-45-6789", le_Type)

      If ls_Form = "INT" Then RenbeTix.modMain.fMain.mnuRp1099TX_Form1099INT.PerformClick() Else RenbeTix.modMain.fMain.mnuRp1099TX_Form1099R.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRpTX_Form1099_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Sel)().Single()
      Assert.Equal(1, lo_Sel.lst.Items.Count)
      lo_Sel.btnPreview.PerformClick()
      Application.DoEvents()
      Dim lo_Preview As RenbeTix.frmRpTX_Form1099_Preview = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Preview)().Single()
      If ls_Form = "INT" Then
        Assert.Contains("Castillo", lo_Preview.lblINT_RcName.Text)
        Assert.Equal("3000.00", lo_Preview.lblINT_Interest.Text)
      Else
        Assert.Contains("Castillo", lo_Preview.lblR_RcName.Text)
        Assert.Equal("3000.00", lo_Preview.lblR_GrossDistribution.Text)
      End If
      lo_Preview.Close()

      RenbeTix.modMain.fMain.mnuRp1099TX_Form1096.PerformClick()
      Application.DoEvents()
      Dim lo_1096 As RenbeTix.frmRpTX_Form1096_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1096_Sel)().Single()
      If ls_Form = "INT" Then lo_1096.rdoINT.Checked = True Else lo_1096.rdoR.Checked = True
      lo_1096.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Data As Object = ReportField(Of Object)(GetType(RenbeTix.clsRpTX_Form1096), "mu_RpData")
      Assert.Equal(1, CInt(lo_Data.GetType.GetField("NumberOfForms").GetValue(lo_Data)))
      Assert.Equal(3000D, CDec(lo_Data.GetType.GetField("Amount").GetValue(lo_Data)))
    Next
  End Sub

  <Fact>
  Public Sub Form1096AddsUpTheSubstitutePaymentsAndTheCapitalGainBoxes()
    ' The payments' compensation put in 1099-MISC's substitute payments box, or 1099-DIV's total capital gain box.
    For Each ls_Form As String In New String() {"MISC", "DIV"}
      StartWithCompany("Juniper Orchards")
      PayRecipientIn1099Mode("Castillo", "212-45-6789", If(ls_Form = "MISC", cEnum.Form1099Type.MISC, cEnum.Form1099Type.DIV))
      Dim lo_CoCmp As New N06S.clsCoCmp(CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoCmp WHERE Title = ?", If(ls_Form = "MISC", "Nonemployee Compensation", "Investor Payment"))))
      lo_CoCmp.Box = If(ls_Form = "MISC", cEnum.Form1099Box.SubstitutePayments, cEnum.Form1099Box.DiviTotlCapital)
      lo_CoCmp.Save()

      RenbeTix.modMain.fMain.mnuRp1099TX_Form1096.PerformClick()
      Application.DoEvents()
      Dim lo_1096 As RenbeTix.frmRpTX_Form1096_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1096_Sel)().Single()
      If ls_Form = "MISC" Then lo_1096.rdoMISC.Checked = True Else lo_1096.rdoDIV.Checked = True
      lo_1096.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Data As Object = ReportField(Of Object)(GetType(RenbeTix.clsRpTX_Form1096), "mu_RpData")
      Assert.Equal(3000D, CDec(lo_Data.GetType.GetField("Amount").GetValue(lo_Data)))
    Next
  End Sub

  ''' <summary>The open report's first page drawn onto a white bitmap through the controller's page handler: whether anything is inked on it.</summary>
  Private Shared Function FirstPageInked() As Boolean
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    lo_Rp.PrintIndex = 0
    lo_Rp.MiscIntB = 0
    lo_Rp.PageNumber = 0
    Using lo_Bmp As New Drawing.Bitmap(850, 1100)
      Using lo_G As Drawing.Graphics = Drawing.Graphics.FromImage(lo_Bmp)
        lo_G.Clear(Drawing.Color.White)
        Dim lo_Args As New System.Drawing.Printing.PrintPageEventArgs(lo_G, New Drawing.Rectangle(50, 50, 750, 1000), New Drawing.Rectangle(0, 0, 850, 1100), New System.Drawing.Printing.PageSettings())
        GetType(RenbeTix.clsRpController).GetMethod("MakePage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_Rp, {Nothing, lo_Args})
      End Using
      Return ReportsTests.Inked(lo_Bmp)
    End Using
  End Function

  <Fact>
  Public Sub Form1099FilledInOnAnExistingCopyBPrintsTheRecipient()
    StartWithCompany("Juniper Orchards")
    PayRecipientIn1099Mode("Castillo", "212-45-6789")
    RenbeTix.modMain.fMain.mnuRp1099TX_Form1099MISC.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_Form1099_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Sel)().Single()
    RenbeTix.modMain.go_User.Setting_ShowPrinterDialog = False
    lo_Sel.btnPrint.PerformClick()
    Application.DoEvents()
    ' The print window's output: fill in the blanks of an existing Copy B.
    Dim lo_Print As RenbeTix.frmRpTX_Form1099_Print = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Print)().Single()
    lo_Print.cboOutput.SelectedIndex = lo_Print.cboOutput.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Id = 2)
    Using lo_Watch As New DialogWatch
      lo_Print.btnPrint.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.True(FirstPageInked())
  End Sub

  <Fact>
  Public Sub FormW2sFilledInOnAFormAsAReverseCopyOrFourUpPrint()
    StartWithCompany("Hollins Wheelwrights")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {#1/13/2006#})
    RenbeTix.modMain.fMain.mnuRpTX_FormW2.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_FormW2_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Sel)().Last()
    lo_Sel.lst.SetSelected(0, True)
    RenbeTix.modMain.go_User.Setting_ShowPrinterDialog = False
    ' The print window's outputs: fill in an existing W-2, Copy B reverse, the employee's and the company's 4-up copies.
    For Each li_Output As Integer In New Integer() {1, 4, 10, 11}
      lo_Sel.btnPrint.PerformClick()
      Application.DoEvents()
      Dim lo_Print As RenbeTix.frmRpTX_FormW2_Print = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FormW2_Print)().Last()
      lo_Print.cboOutput.SelectedIndex = lo_Print.cboOutput.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Id = li_Output)
      Using lo_Watch As New DialogWatch
        lo_Print.btnPrint.PerformClick()
        Application.DoEvents()
        Assert.Empty(lo_Watch.Messages)
      End Using
      lo_Print.Close()
      Assert.True(FirstPageInked(), "output " & li_Output)
    Next
  End Sub

  ''' <summary>The sum of one field over the rows a report class keeps for its pages (a Private Shared array of Structures).</summary>
  Private Shared Function SumOfRows(ByVal ao_Class As Type, ByVal as_Array As String, ByVal as_Field As String) As Decimal
    Dim lc_Sum As Decimal = 0
    For Each lo_Row As Object In ReportField(Of Array)(ao_Class, as_Array)
      lc_Sum += CDec(lo_Row.GetType.GetField(as_Field).GetValue(lo_Row))
    Next
    Return lc_Sum
  End Function

  <Fact>
  Public Sub TaxStatusAndTaxLiabilityShowThePaysTaxesAndTheLocalAndAuxiliaryListsOpen()
    StartWithCompany("Harbor Lane Bakery")
    Dim lc_Taxes As Decimal = 0
    For Each lo_Py As N06S.clsPy In PayEmployee("101", "Okafor", "212-45-6789", 20D, Quarter1)
      For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
        lc_Taxes += lo_Ded.Amount
      Next
    Next
    Assert.True(lc_Taxes > 0)
    Dim lo_Failures As New List(Of String)
    Dim lo_Modal As New Timer With {.Interval = 200}
    AddHandler lo_Modal.Tick, Sub()
                                For Each lo_Form As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                  If TypeOf lo_Form Is RenbeTix.frmRpDates Then
                                    ' The liability reports' dates: the first quarter.
                                    CType(lo_Form, RenbeTix.frmRpDates).rdo1Q.Checked = True
                                    CType(lo_Form, RenbeTix.frmRpDates).btnOK.PerformClick()
                                  Else
                                    lo_Failures.Add("window " & lo_Form.GetType.Name & " " & lo_Form.Text)
                                    lo_Form.Close()
                                  End If
                                Next
                              End Sub
    lo_Modal.Start()
    Try
      ' Reports > Tax Reports > Tax Status (the year) and Tax Liability by Deposit Type and by Tax (the first
      ' quarter; their last row is the total of the others): the pays' taxes, a page each.
      Dim lo_Reports As New Dictionary(Of MenuItem, Func(Of Decimal)) From {
        {RenbeTix.modMain.fMain.mnuRpTX_Status, Function() SumOfRows(GetType(RenbeTix.clsRpTX_Status), "mu_Status", "LiabilityTotal")},
        {RenbeTix.modMain.fMain.mnuRpTX_LiabilityByDeposit, Function() SumOfRows(GetType(RenbeTix.clsRpTX_Liability), "mu_RpData", "Amount") / 2},
        {RenbeTix.modMain.fMain.mnuRpTX_LiabilityByTax, Function() SumOfRows(GetType(RenbeTix.clsRpTX_Liability), "mu_RpData", "Amount") / 2}}
      For Each lo_Report As KeyValuePair(Of MenuItem, Func(Of Decimal)) In lo_Reports
        lo_Report.Key.PerformClick()
        Application.DoEvents()
        Assert.Contains(Application.OpenForms.OfType(Of RenbeTix.frmReport)(), Function(f) f.Visible)
        Assert.Equal(lc_Taxes, lo_Report.Value.Invoke())
        Assert.Equal(1, DrawPages())
      Next

      ' Local and Auxiliary Tax Reports open their lists of reports.
      RenbeTix.modMain.fMain.mnuRpTX_LocalReports.PerformClick()
      Application.DoEvents()
      Assert.Single(Application.OpenForms.OfType(Of RenbeTix.frmRpTX_LocalSel)())
      RenbeTix.modMain.fMain.mnuRpTX_AuxReports.PerformClick()
      Application.DoEvents()
      Assert.Single(Application.OpenForms.OfType(Of RenbeTix.frmRpTX_AuxSel)())
    Finally
      lo_Modal.Dispose()
    End Try
    Assert.Empty(lo_Failures)
  End Sub

  ''' <summary>Runs the list's selected report with OK over the first quarter the dates window asks.</summary>
  Private Shared Sub RunFromList(ByVal ao_OK As Button)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      ao_OK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal(#3/31/2006#, RenbeTix.modMain.go_RpController.DateEnd)
  End Sub

  <Fact>
  Public Sub TheLocalTaxReportsAreTitledAndEachRunsOverTheQuarterAsked()
    StartWithCompany("Canton Tile")
    For Each ls_Title As String In {"Canton Schools", "Akron Schools"}
      Dim lo_Tax As New N06S.clsCoDed(cEnum.TaxDed.LocalTax)
      lo_Tax.Title = ls_Title
      lo_Tax.Abbreviation = ls_Title.Split(" "c)(0)
      lo_Tax.Calculation = cEnum.DedCalculation.OH_School
      lo_Tax.Rate0 = 1.5D
      lo_Tax.Save()
    Next
    Dim li_Canton As Integer = ActivitiesMenuTests.CoDed("Canton Schools")
    Dim lc_Tax As Decimal = PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "Canton").SelectMany(Function(p) p.DedAL.Cast(Of N06S.clsPyDed)()).Where(Function(d) d.IdCoDed = li_Canton).Sum(Function(d) d.Amount)
    Assert.True(lc_Tax > 0)

    ' Reports > Tax Reports > Local Tax Reports, All Local Taxes: the combined report, then each tax's three reports.
    RenbeTix.modMain.fMain.mnuRpTX_LocalReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_LocalSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_LocalSel)().Single()
    Assert.Equal({"Combined Local Tax Report", " ", "Canton Schools Withholding Report", "Canton Schools by Employee Report", "Canton Schools by Employee Report with Addresses",
                  " ", "Akron Schools Withholding Report", "Akron Schools by Employee Report", "Akron Schools by Employee Report with Addresses"},
                 lo_Sel.lst.Items.Cast(Of cListItem)().Select(Function(i) i.Display).ToArray())
    For Each li_Row As Integer In {0, 2, 3, 4}
      lo_Sel.lst.SelectedIndex = li_Row
      RunFromList(lo_Sel.btnOK)
      Assert.Equal(CType(lo_Sel.lst.SelectedItem, cListItem).Display.Replace(" with Addresses", ""), RenbeTix.modMain.go_RpController.Title)
      Assert.Equal(1, DrawPages())
      Application.OpenForms.OfType(Of RenbeTix.frmReport)().Single().Close()
      Application.DoEvents()
    Next
    ' The by-employee report (with addresses, the last run) totals the employee's Canton tax.
    Dim lo_Totals As Object = ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_LocalByEmployeeWithAddress), "mo_RowDataAL").Cast(Of Object)().Last()
    Assert.Equal(lc_Tax, FieldOf(Of Decimal)(lo_Totals, "Amount"))
    lo_Sel.Close()
  End Sub

  ''' <summary>
  ''' A local tax whose deposits go on the Form 941 deposit's federal line, with a deposit applied to the first quarter and
  ''' one to the third: the withholding report over the first half year totals the first quarter's deposit only.
  ''' </summary>
  <Fact>
  Public Sub TheLocalWithholdingReportTotalsOnlyTheDepositsOfItsQuarters()
    StartWithCompany("Canton Tile")
    Dim lo_Tax As New N06S.clsCoDed(cEnum.TaxDed.LocalTax)
    lo_Tax.Title = "Canton Schools"
    lo_Tax.Abbreviation = "Canton"
    lo_Tax.Calculation = cEnum.DedCalculation.OH_School
    lo_Tax.Rate0 = 1.5D
    lo_Tax.IdCoDpoLine = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoDpoLine WHERE Title = ?", "Federal Income Tax Deposits"))
    lo_Tax.Save()
    EnterDeposit("Form 941 Taxes", "Federal Income Tax Deposits", "100.00")
    EnterDeposit("Form 941 Taxes", "Federal Income Tax Deposits", "40.00", #9/29/2006#)

    ' Reports > Tax Reports > Local Tax Reports, Canton Schools Withholding Report, January 1 to June 30.
    RenbeTix.modMain.fMain.mnuRpTX_LocalReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_LocalSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_LocalSel)().Single()
    lo_Sel.lst.SelectedIndex = lo_Sel.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Id = cEnumR.RpIdentifier.TX_LocalWH)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdoRange.Checked = True
                                                   f.dtpStart.Value = #1/1/2006#
                                                   f.dtpEnd.Value = #6/30/2006#
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Dim lo_Quarters As Array = ReportField(Of Array)(GetType(RenbeTix.clsRpTX_LocalWH), "mu_RpQuarter")
    Assert.Equal(100D, FieldOf(Of Decimal)(lo_Quarters.GetValue(4), "Deposit"))
    lo_Sel.Close()
  End Sub

  ''' <summary>The same for the state withholding report: California's income tax deposits over the first half year.</summary>
  <Fact>
  Public Sub TheStateWithholdingReportTotalsOnlyTheDepositsOfItsQuarters()
    StartWithCompany("Tollgate Cooperage")
    AddStateUI("CA", "California")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "CA")
    EnterDeposit("CA State Taxes", "CA Income Tax Deposits", "100.00")
    EnterDeposit("CA State Taxes", "CA Income Tax Deposits", "40.00", #9/29/2006#)

    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Id = cEnumR.RpIdentifier.TX_StateWH)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdoRange.Checked = True
                                                   f.dtpStart.Value = #1/1/2006#
                                                   f.dtpEnd.Value = #6/30/2006#
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal(100D, RenbeTix.clsRpTX_StateWH.mu_RpQuarter(4).Deposit)
    lo_Sel.Close()
  End Sub

  <Fact>
  Public Sub TheAuxiliaryTaxReportsAreTitledAndEachRunsOverTheQuarterAsked()
    StartWithCompany("Gannet Diner")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1)

    ' Reports > Tax Reports > Auxiliary Tax Reports: the four auxiliary reports; the by-employee one then lists the employees to pick.
    RenbeTix.modMain.fMain.mnuRpTX_AuxReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_AuxSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_AuxSel)().Single()
    Assert.Equal({"Social Security and Medicare Recap Report", "Subject Wages Summary Report", "Subject Wages Summary by Employee Report", "Excess Tips Report"},
                 lo_Sel.lst.Items.Cast(Of cListItem)().Select(Function(i) i.Display).ToArray())
    For li_Row As Integer = 0 To 3
      lo_Sel.lst.SelectedIndex = li_Row
      RunFromList(lo_Sel.btnOK)
      Assert.Equal(CType(lo_Sel.lst.SelectedItem, cListItem).Display, RenbeTix.modMain.go_RpController.Title)
      If li_Row = 2 Then
        Application.OpenForms.OfType(Of RenbeTix.frmRpEmSel)().Single().Close()
      Else
        Assert.True(DrawPages() > 0)
        Application.OpenForms.OfType(Of RenbeTix.frmReport)().Single().Close()
      End If
      Application.DoEvents()
    Next
    ' Setup of the subject wage summary: the auxiliary report setup.
    Dim ls_Caption As String = ""
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpSM_Summary_Setup)(Sub(f)
                                                             ls_Caption = f.Text
                                                             f.btnCancel.PerformClick()
                                                           End Sub, lo_Failures)
    lo_Sel.lst.SelectedIndex = 1
    lo_Sel.btnSetup.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal("Auxiliary Report Setup", ls_Caption)
    lo_Sel.Close()
  End Sub

  ''' <summary>A recipient of form MISC paid 1,500.00 nonemployee compensation at the end of each of the first two quarters, then Switch Mode into 1099 mode.
  ''' With a rate, the company's federal income tax (or the tax of the anchor given) is withheld at that percentage. For another form type, the company first gets a compensation of that form in its default box with the report code given (as its Setup compensation list adds one) and the recipient, who starts with its form's first compensation, is given it (as the recipient's Compensations Add does) and paid that.</summary>
  Friend Shared Sub PayRecipientIn1099Mode(ByVal as_Last As String, ByVal as_SSAN As String, Optional ByVal ae_FormType As cEnum.Form1099Type = cEnum.Form1099Type.MISC, Optional ByVal ai_ReportCode As Integer = 0, Optional ByVal ac_FedRate As Decimal = 0, Optional ByVal ae_TaxAnchor As cEnum.TaxAnchor = cEnum.TaxAnchor.Fed)
    Dim ls_Title As String = "Nonemployee Compensation"
    Dim lo_CoCmp As New N06S.clsCoCmp(ae_FormType)
    If ae_FormType <> cEnum.Form1099Type.MISC Then
      ls_Title = "Investor Payment"
      lo_CoCmp.Title = ls_Title
      lo_CoCmp.Abbreviation = "Investor"
      lo_CoCmp.ReportCode = ai_ReportCode
      lo_CoCmp.Save()
    End If
    Dim lo_Rc As New N06S.clsRc(ae_FormType, 0, "OH")
    lo_Rc.Name.Last = as_Last
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.SSAN = as_SSAN
    If ae_FormType <> cEnum.Form1099Type.MISC Then lo_Rc.CmpAL.Add(New N06S.clsRcCmp(0, lo_CoCmp.Id))
    If ac_FedRate <> 0 Then
      ' The company's federal income tax withheld at a percentage of the compensation.
      Dim lo_Tax As New N06S.clsRcTax(0, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoTax WHERE Anchor = ?", CInt(ae_TaxAnchor))), ae_FormType)
      lo_Tax.Calculation = cEnum.TaxCalculation.Percent
      lo_Tax.Rate = ac_FedRate
      lo_Rc.TaxAL.Add(lo_Tax)
    End If
    lo_Rc.Save()
    For Each ld_Date As Date In New Date() {#3/31/2006#, #6/30/2006#}
      Dim lo_Pa As New N06S.clsPa(ld_Date, ld_Date.AddDays(-29), ld_Date, lo_Rc.Id)
      For Each lo_Cmp As N06S.clsPaCmp In lo_Pa.CmpAL
        If lo_Cmp.Title = ls_Title Then lo_Cmp.Amount = 1500D
      Next
      lo_Pa.Calculate(True)
      lo_Pa.Save()
    Next
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Assert.Equal(cEnum.ProgramMode.Form1099, RenbeTix.modMain.go_Program.ProgramMode)
  End Sub

  <Fact>
  Public Sub InForm1099ModeTheStateTaxAndTheFederalTaxableAmountArePrintedOnTheForms()
    ' 1099-MISC: the recipient's Ohio income tax, 3% of each payment, in the state boxes.
    StartWithCompany("Juniper Orchards")
    ' Ohio added as Company Setup's state page adds it.
    RenbeTix.modMain.go_Company.AddState("OH")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "OH")
    PayRecipientIn1099Mode("Castillo", "212-45-6789", ac_FedRate:=3D, ae_TaxAnchor:=cEnum.TaxAnchor.State)
    RenbeTix.modMain.fMain.mnuRp1099TX_Form1099MISC.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_Form1099_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Sel)().Single()
    lo_Sel.btnPreview.PerformClick()
    Application.DoEvents()
    Dim lo_Preview As RenbeTix.frmRpTX_Form1099_Preview = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Preview)().Single()
    Assert.Equal({"90.00", "3000.00"}, {lo_Preview.lblMISC_StWithheld0.Text, lo_Preview.lblMISC_StIncome0.Text})
    Assert.StartsWith("OH/", lo_Preview.lblMISC_StNumber0.Text)
    lo_Preview.Close()
    lo_Sel.Close()

    ' 1099-R: the distribution the federal income tax was withheld from is box 2a, the taxable amount.
    StartWithCompany("Juniper Orchards")
    PayRecipientIn1099Mode("Castillo", "212-45-6789", cEnum.Form1099Type.R, ac_FedRate:=10D)
    RenbeTix.modMain.fMain.mnuRp1099TX_Form1099R.PerformClick()
    Application.DoEvents()
    lo_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Sel)().Single()
    lo_Sel.btnPreview.PerformClick()
    Application.DoEvents()
    lo_Preview = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Preview)().Single()
    Assert.Equal("3000.00", lo_Preview.lblR_TaxableAmount.Text)
    lo_Preview.Close()
  End Sub

  <Fact>
  Public Sub InForm1099ModeForm945ShowsTheFederalIncomeTaxWithheld()
    StartWithCompany("Juniper Orchards")
    ' 10% of each 1,500.00 payment withheld, at the end of March and of June.
    PayRecipientIn1099Mode("Castillo", "212-45-6789", ac_FedRate:=10D)

    ' Reports > Tax Reports > Form 945: line 1 the tax withheld, line 4 the total, the monthly liability.
    Assert.True(RunYearReport(RenbeTix.modMain.fMain.mnuRp1099TX_Form945) >= 1)
    Dim lc_945 As Decimal() = ReportField(Of Decimal())(GetType(RenbeTix.clsRpTX_Form945), "mc_RpData")
    Assert.Equal({300D, 0D, 300D}, {lc_945(1), lc_945(2), lc_945(4)})
    Dim lc_Monthly As Decimal() = ReportField(Of Decimal())(GetType(RenbeTix.clsRpTX_Form945), "mc_Monthly")
    Assert.Equal({0D, 0D, 150D, 0D, 0D, 150D}, lc_Monthly.Take(6).ToArray())
    Assert.Equal(300D, ReportField(Of Decimal)(GetType(RenbeTix.clsRpTX_Form945), "mc_Annual"))
  End Sub

  <Fact>
  Public Sub Form1099PaymentsWithChecksAreMarkedVoidByDateAsByRecipient()
    StartWithCompany("Juniper Orchards")
    PayRecipientIn1099Mode("Castillo", "212-45-6789")
    ' Both payments paid by check.
    Dim lo_Ids As New List(Of Integer)
    Dim lo_Table As New System.Data.DataTable
    lo_Table.Load(New System.Data.OleDb.OleDbCommand("SELECT Id FROM aPa ORDER BY PayDate", RenbeTix.modMain.go_Company.Connection).ExecuteReader())
    For Each lo_Row As System.Data.DataRow In lo_Table.Rows
      Dim lo_Pa As New N06S.clsPa(CInt(lo_Row("Id")), False)
      lo_Pa.CheckNumber = 1001 + lo_Ids.Count
      lo_Pa.SaveCheckNumber()
      lo_Ids.Add(lo_Pa.Id)
    Next
    Assert.Equal(2, lo_Ids.Count)

    ' Utilities > Delete Form 1099 Data by Date, "mark as void": the March payment is voided.
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      Dim lo_ByDate As New RenbeTix.frmUtPaDeleteByDate
      lo_ByDate.Show()
      Application.DoEvents()
      lo_ByDate.chk.Checked = True
      lo_ByDate.lst.SetSelected(UtilitiesMenuTests.IndexOfDate(lo_ByDate.lst, #3/31/2006#), True)
      lo_ByDate.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains("One record was marked as void.", String.Join("|", lo_Watch.Messages))
      lo_ByDate.Close()
    End Using
    ' ... by Recipient, "mark as void": the June payment.
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      Dim lo_ByRc As New RenbeTix.frmUtPaDeleteByRecipient
      lo_ByRc.Show()
      Application.DoEvents()
      lo_ByRc.lstRecipients.SelectedIndex = 0
      lo_ByRc.chk.Checked = True
      lo_ByRc.lstDates.SetSelected(UtilitiesMenuTests.IndexOfDate(lo_ByRc.lstDates, #6/30/2006#), True)
      lo_ByRc.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains("One record was marked as void.", String.Join("|", lo_Watch.Messages))
      lo_ByRc.Close()
    End Using
    ' Both are void, as a voided payment is stored.
    For Each li_Id As Integer In lo_Ids
      Assert.Equal(CInt(cEnum.Status.Void), CInt(ActivitiesMenuTests.Scalar("SELECT Status FROM aPa WHERE Id = ?", li_Id)))
    Next
  End Sub

  <Fact>
  Public Sub The1099ElectronicFileHoldsTheRecipientsCompensation()
    StartWithCompany("Juniper Orchards")
    PayRecipientIn1099Mode("Castillo", "212-45-6789")

    Dim ls_Lines As String() = Write1099File(RenbeTix.modMain.fMain.mnuRp1099TX_Form1099MISC)

    ' The transmitter (T) from Setup, the payer (A), the recipient's 1099-MISC (B) with the
    ' nonemployee compensation as amount 7, the payer's control totals (C) and the end (F), each 748 characters.
    Assert.All(ls_Lines, Sub(l) Assert.Equal(748, l.Length))
    Assert.Equal({"T", "A", "B", "C", "F"}, ls_Lines.Select(Function(l) l.Substring(0, 1)).ToArray())
    Assert.StartsWith("T2006 311234567" & "12A34", ls_Lines(0))
    Assert.StartsWith("B2006 CAST2212456789", ls_Lines(2))
    Assert.Equal("000000300000", ls_Lines(2).Substring(126, 12))
    Assert.Equal("C00000001", ls_Lines(3).Substring(0, 9))
    Assert.Equal("000000000000300000", ls_Lines(3).Substring(123, 18))
  End Sub

  ''' <summary>Setup > Magnetic Media Submitter (in 1099 mode the transmitter), then the 1099 electronic file of this company written from a Form 1099 window's Mag Media: its lines.</summary>
  Private Shared Function Write1099File(ByVal ao_FormMenu As MenuItem) As String()
    ' Setup > Magnetic Media Submitter is, in 1099 mode, the transmitter.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmMM1099Transmitter)(Sub(f)
                                                             f.txtTransmitterName.Text = "Juniper Orchards"
                                                             f.txtTransmitterCode.Text = "12A34"
                                                             f.txtTransmitterTIN.Text = "31-1234567"
                                                             f.txtContactName.Text = "Rosa Castillo"
                                                             f.btnOK.PerformClick()
                                                           End Sub, lo_Failures)
    RenbeTix.modMain.fMain.mnuSetupMMSubmitter.PerformClick()
    Assert.Empty(lo_Failures)

    ' The form's Mag Media (shown with the magnetic media feature, which this edition does not
    ' have: the window is opened as the button opens it), this company, the file made in the folder chosen.
    ao_FormMenu.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_Form1099_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_Form1099_Sel)().Single()
    Assert.False(lo_Sel.btnMagMedia.Visible)
    RenbeTix.modMain.go_FormStack.Push(lo_Sel)
    Dim lo_MMSel As New RenbeTix.frmMM1099Sel With {.MdiParent = RenbeTix.modMain.fMain}
    lo_MMSel.Show()
    Application.DoEvents()
    lo_MMSel.rdoOne.Checked = True
    lo_MMSel.btnOK.PerformClick()
    Application.DoEvents()
    Dim lo_Process As RenbeTix.frmMM1099Process = Application.OpenForms.OfType(Of RenbeTix.frmMM1099Process)().Single()
    Dim ls_Folder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N")) & "/"
    Directory.CreateDirectory(ls_Folder)
    lo_Process.cboDisk.SelectedIndex = lo_Process.cboDisk.Items.Add(ls_Folder)
    Using lo_Watch As New DialogWatch
      lo_Process.btnCreate.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using

    Return File.ReadAllLines(ls_Folder & "IRSTAX")
  End Function

  <Fact>
  Public Sub The1099ElectronicFileHoldsTheRecipientsDIVDividends()
    StartWithCompany("Juniper Orchards")
    PayRecipientIn1099Mode("Castillo", "212-45-6789", cEnum.Form1099Type.DIV, 4096)
    Dim ls_Lines As String() = Write1099File(RenbeTix.modMain.fMain.mnuRp1099TX_Form1099DIV)

    ' The payer (A) lists the amount codes of the DIV boxes its pays have lines in (the recipient's
    ' ordinary dividend and investor payment: 1 ordinary dividends, 2 qualified by the check); the
    ' recipient's 1099-DIV (B) holds the dividends as amounts 1
    ' (total ordinary dividends) and 2 (qualified), the payer's control totals (C) as lines 1 and 2.
    Assert.Equal({"T", "A", "B", "C", "F"}, ls_Lines.Select(Function(l) l.Substring(0, 1)).ToArray())
    Assert.Equal("12", ls_Lines(1).Substring(27, 14).Trim())
    Assert.StartsWith("B2006 CAST2212456789", ls_Lines(2))
    Assert.Equal("000000300000" & "000000300000", ls_Lines(2).Substring(54, 24))
    Assert.Equal("000000000000300000" & "000000000000300000", ls_Lines(3).Substring(15, 36))
  End Sub

  ''' <summary>
  ''' A recipient paid golden parachute payments: the recipient's record (B) holds them in amount
  ''' B, and the payer (A) lists amount code B for them.
  ''' </summary>
  <Fact>
  Public Sub The1099ElectronicFileCodesGoldenParachutePaymentsAsAmountB()
    StartWithCompany("Juniper Orchards")
    PayRecipientIn1099Mode("Castillo", "212-45-6789")
    ' The pays' compensation line mapped to the golden parachute box.
    ActivitiesMenuTests.Scalar("UPDATE aCoCmp SET Box = ? WHERE Title = 'Nonemployee Compensation'", CInt(cEnum.Form1099Box.MISCGoldenParachute))
    Dim ls_Lines As String() = Write1099File(RenbeTix.modMain.fMain.mnuRp1099TX_Form1099MISC)

    Assert.Equal("000000300000", ls_Lines(2).Substring(174, 12))
    Assert.EndsWith("B", ls_Lines(1).Substring(27, 14).Trim())
    Assert.DoesNotContain("A", ls_Lines(1).Substring(27, 14))
  End Sub

  ''' <summary>
  ''' A recipient paid section 409A deferrals, which the recipient's record (B) leaves at zero in amount D: the
  ''' payer's control totals (C) add up the B records, so their amount D is zero too.
  ''' </summary>
  <Fact>
  Public Sub The1099ElectronicFileControlTotalsAgreeWithTheRecipientsSection409AAmounts()
    StartWithCompany("Juniper Orchards")
    PayRecipientIn1099Mode("Castillo", "212-45-6789")
    ActivitiesMenuTests.Scalar("UPDATE aCoCmp SET Box = ? WHERE Title = 'Nonemployee Compensation'", CInt(cEnum.Form1099Box.MISC_409ADeferral))
    Dim ls_Lines As String() = Write1099File(RenbeTix.modMain.fMain.mnuRp1099TX_Form1099MISC)

    Assert.Equal(CDec(ls_Lines(2).Substring(198, 12)), CDec(ls_Lines(3).Substring(231, 18)))
  End Sub

  ''' <summary>The pays' deduction lines of the given anchors summed: their tax withheld or paid, or with ab_Pot their wages.</summary>
  Private Shared Function SumOfPays(ByVal ao_Pys As IEnumerable(Of N06S.clsPy), ByVal ab_Pot As Boolean, ByVal ParamArray ae_Anchors() As cEnum.DedAnchor) As Decimal
    Dim lc_Sum As Decimal = 0
    For Each lo_Py As N06S.clsPy In ao_Pys
      For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
        If ae_Anchors.Contains(lo_Ded.Anchor) Then lc_Sum += If(ab_Pot, lo_Ded.Pot, lo_Ded.Amount)
      Next
    Next
    Return lc_Sum
  End Function

  ''' <summary>A field of a report's private structure.</summary>
  Private Shared Function FieldOf(Of T)(ByVal ao_Row As Object, ByVal as_Name As String) As T
    Return CType(ao_Row.GetType.GetField(as_Name).GetValue(ao_Row), T)
  End Function

  ''' <summary>A report menu item clicked, its date prompt (where it asks) answered with the year, its window shown and its pages drawn.</summary>
  Private Shared Function RunYearReport(ByVal ao_Item As MenuItem, Optional ByVal ab_AsksDates As Boolean = False) As Integer
    Dim lo_Failures As New List(Of Exception)
    If ab_AsksDates Then CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                                        f.rdoAnnual.Checked = True
                                                                        f.btnOK.PerformClick()
                                                                      End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      ao_Item.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Contains(Application.OpenForms.OfType(Of RenbeTix.frmReport)(), Function(f) f.Visible)
    Return DrawPages()
  End Function

  <Fact>
  Public Sub Form943ScheduleHAndForm944FollowTheCompanyTypeAndAgreeWithThePayrolls()
    StartWithCompany("Larkspur Farms")
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "212-45-6789", 20D, New Date() {#1/13/2006#, #2/10/2006#})
    lo_Pys.AddRange(PayEmployee("102", "Lindqvist", "234-56-7890", 15D, New Date() {#2/10/2006#}))
    Dim lc_FIT As Decimal = SumOfPays(lo_Pys, False, cEnum.DedAnchor.Fed)
    Dim lc_SSWages As Decimal = SumOfPays(lo_Pys, True, cEnum.DedAnchor.FICA_C)
    Dim lc_MedWages As Decimal = SumOfPays(lo_Pys, True, cEnum.DedAnchor.Medicare_C)
    Dim lc_Liability As Decimal = SumOfPays(lo_Pys, False, cEnum.DedAnchor.Fed, cEnum.DedAnchor.FICA_E, cEnum.DedAnchor.FICA_C, cEnum.DedAnchor.Medicare_E, cEnum.DedAnchor.Medicare_C)
    Dim lc_January As Decimal = SumOfPays(lo_Pys.Take(1), False, cEnum.DedAnchor.Fed, cEnum.DedAnchor.FICA_E, cEnum.DedAnchor.FICA_C, cEnum.DedAnchor.Medicare_E, cEnum.DedAnchor.Medicare_C)
    Assert.True(lc_FIT > 0)
    Assert.Equal(2 * 800D + 600D, lc_SSWages)

    ' Setup > Company's federal type (1 = Form 943, 2 = Schedule H, 3 = Form 944) picks the form
    ' Reports > Tax Reports > Form 941 opens.
    RenbeTix.modMain.go_Company.SaveSetting("Federal", "Company Type", "1")
    Assert.True(RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_Form941) >= 1)
    Dim lc_943 As Decimal() = ReportField(Of Decimal())(GetType(RenbeTix.clsRpTX_Form943), "mc_RpData")
    Assert.Equal(2, ReportField(Of Integer)(GetType(RenbeTix.clsRpTX_Form943), "mi_EmployeeCount"))
    Assert.Equal({lc_SSWages, lc_MedWages, lc_FIT}, {lc_943(1), lc_943(3), lc_943(5)})
    Assert.Equal(Math.Round(lc_SSWages * 0.124D, 2), lc_943(2))
    ' The monthly liability follows the pays' taxes, to the cent (no fraction-of-cents line).
    Assert.Equal(lc_January, ReportField(Of Decimal())(GetType(RenbeTix.clsRpTX_Form943), "mc_Monthly")(0))
    Assert.Equal(lc_Liability, ReportField(Of Decimal)(GetType(RenbeTix.clsRpTX_Form943), "mc_Annual"))
    Assert.Equal(0D, lc_943(8))

    RenbeTix.modMain.go_Company.SaveSetting("Federal", "Company Type", "2")
    Assert.Equal(2, RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_Form941))
    Dim lc_H As Decimal() = ReportField(Of Decimal())(GetType(RenbeTix.clsRpTX_ScheduleH), "mc_RpData")
    Assert.Equal({lc_SSWages, lc_MedWages, lc_FIT}, {lc_H(1), lc_H(3), lc_H(5)})
    Assert.Equal(lc_H(2) + lc_H(4) + lc_H(5), lc_H(8))
    ' FUTA's wages and 0.8% of them.
    Assert.Equal(SumOfPays(lo_Pys, True, cEnum.DedAnchor.FUTA), lc_H(10))
    Assert.Equal(Math.Round(lc_H(10) * 0.008D, 2), lc_H(11))

    RenbeTix.modMain.go_Company.SaveSetting("Federal", "Company Type", "3")
    Assert.True(RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_Form941) >= 1)
    Assert.Equal(lc_SSWages, RenbeTix.clsRpTX_Form944.mu_Data.TotalWages)
    Assert.Equal(lc_FIT, RenbeTix.clsRpTX_Form944.mu_Data.TotalIncomeTaxWithheld)
    Assert.Equal(lc_SSWages, RenbeTix.clsRpTX_Form944.mu_Data.HolderForSSWagesAndTips)
    Assert.Equal(lc_MedWages, RenbeTix.clsRpTX_Form944.mu_Data.TaxableMedicareWagesTips)
    Assert.Equal(lc_January, RenbeTix.clsRpTX_Form944.mc_Monthly(0))
    Assert.Equal(lc_Liability, RenbeTix.clsRpTX_Form944.mc_Annual)
  End Sub

  <Fact>
  Public Sub Form944CountsTheAdditionalFederalWithholding()
    StartWithCompany("Larkspur Farms")
    Dim lo_Pys As List(Of N06S.clsPy) = PayWithFedAdd(New Date() {#1/13/2006#, #5/12/2006#})

    ' Setup's federal type 3 makes Reports > Tax Reports > Form 941 open Form 944.
    RenbeTix.modMain.go_Company.SaveSetting("Federal", "Company Type", "3")
    Assert.True(RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_Form941) >= 1)
    Assert.Equal(SumOfPays(lo_Pys, False, cEnum.DedAnchor.Fed) + 20D, RenbeTix.clsRpTX_Form944.mu_Data.TotalIncomeTaxWithheld)
    Assert.Equal(2 * 800D, RenbeTix.clsRpTX_Form944.mu_Data.HolderForTotalWages)
  End Sub

  <Fact>
  Public Sub ScheduleHCountsTheCreditOfTheStateUnemploymentDeposit()
    StartWithCompany("Larkspur Farms")
    AddStateUI("OH", "Ohio")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "OH")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "OH UI")
    EnterDeposit("OH Unemployment Tax", "OH Credit", "40.00")

    ' Setup's federal type 2 makes Reports > Tax Reports > Form 941 open Schedule H: the credit counts as paid to Ohio.
    RenbeTix.modMain.go_Company.SaveSetting("Federal", "Company Type", "2")
    RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_Form941)
    Dim lo_Rows As List(Of Object) = ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_ScheduleH), "mo_StateDataAL").Cast(Of Object)().Where(Function(r) FieldOf(Of Date)(r, "dFrom") = #1/1/2006#).ToList()
    Assert.NotEmpty(lo_Rows)
    Assert.All(lo_Rows, Sub(r) Assert.Equal(40D, FieldOf(Of Decimal)(r, "iPaid")))
  End Sub

  <Fact>
  Public Sub Form940EZShowsTheYearsFUTAWagesAndTax()
    StartWithCompany("Pinecrest Apiary")
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "212-45-6789", 20D, New Date() {#1/13/2006#, #5/12/2006#})
    ' Reports > Tax Reports > FUTA Reports > Form 940-EZ.
    Assert.True(RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_FUTA_940EZ) >= 1)
    Assert.Equal(1600D, RenbeTix.clsRpTX_Form940.mc_TotalPayments)
    Assert.Equal(SumOfPays(lo_Pys, True, cEnum.DedAnchor.FUTA), RenbeTix.clsRpTX_Form940.mc_TaxableWages)
    Assert.Equal({800D, 800D, 0D, 0D}, RenbeTix.clsRpTX_Form940.mc_QuarterPot)
    Assert.Equal(Math.Round(1600D * 0.008D, 0, MidpointRounding.AwayFromZero), RenbeTix.clsRpTX_Form940.mc_FUTATax)
  End Sub

  <Fact>
  Public Sub FormW3TotalsTheEmployeesW2s()
    StartWithCompany("Saltmarsh Boatyard")
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "212-45-6789", 20D, New Date() {#1/13/2006#, #6/9/2006#})
    lo_Pys.AddRange(PayEmployee("102", "Lindqvist", "234-56-7890", 15D, New Date() {#3/10/2006#}))
    ' Reports > Tax Reports > Form W-3: one page totalling the W-2s.
    Assert.Equal(1, RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_FormW3))
    Dim lo_W3 As RenbeTix.clsRpTX_FormW3.W3Type = ReportField(Of RenbeTix.clsRpTX_FormW3.W3Type)(GetType(RenbeTix.clsRpTX_FormW3), "mu_W3")
    Assert.Equal(2, lo_W3.TotalW2s)
    Assert.Equal(2200D, lo_W3.FedWages)
    Assert.Equal(SumOfPays(lo_Pys, False, cEnum.DedAnchor.Fed), lo_W3.FedTax)
    Assert.Equal(2200D, lo_W3.SSWages)
    Assert.Equal(SumOfPays(lo_Pys, False, cEnum.DedAnchor.FICA_E), lo_W3.SSTax)
    Assert.Equal(2200D, lo_W3.MedWages)
    Assert.Equal(SumOfPays(lo_Pys, False, cEnum.DedAnchor.Medicare_E), lo_W3.MedTax)
    ' No state tax on these pays: the state box stays empty (FUTA's "**" is not a state).
    Assert.Equal("", lo_W3.State)
  End Sub

  <Fact>
  Public Sub FUTAWageListShowsEachEmployeesWagesForThePeriodChosen()
    StartWithCompany("Copperbeech Dairy")
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "212-45-6789", 30D, New Date() {#1/13/2006#, #2/10/2006#, #3/10/2006#, #4/7/2006#, #5/5/2006#, #6/2/2006#, #7/7/2006#})
    ' Reports > Tax Reports > FUTA Reports > FUTA Wage List, for the year: 8,400.00 paid, 7,000.00 taxable, the rest excess.
    Assert.Equal(1, RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_FUTA_WageList, True))
    Dim lo_Rows As ArrayList = ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_Form940_WageList), "mo_RpDataAL")
    Assert.Equal(2, lo_Rows.Count)
    Assert.Equal("212-45-6789", FieldOf(Of String)(lo_Rows(0), "SSAN"))
    Assert.Equal({8400D, 0D, 1400D, 7000D}, {"Total", "Exempt", "Excess", "Taxable"}.Select(Function(n) FieldOf(Of Decimal)(lo_Rows(0), n)).ToArray())
    Assert.Equal(SumOfPays(lo_Pys, True, cEnum.DedAnchor.FUTA), FieldOf(Of Decimal)(lo_Rows(1), "Taxable"))
    Assert.Equal(8400D, FieldOf(Of Decimal)(lo_Rows(1), "Total"))
  End Sub

  <Fact>
  Public Sub FUTAExemptListShowsThePreTaxPlanPayments()
    StartWithCompany("Copperbeech Dairy")
    ' One pay without, one with 100.00 to the cafeteria plan (before FUTA).
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "212-45-6789", 20D, New Date() {#1/13/2006#}, "Cafe")
    Dim lo_Py As New N06S.clsPy(#2/10/2006#, #2/4/2006#, #2/10/2006#, lo_Pys(0).IdEm)
    For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
      If lo_Inc.Abbreviation.ToUpper = "RG WAGES" Then
        lo_Inc.Hours = 40
        lo_Inc.Rate = 20D
      End If
    Next
    For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
      If lo_Ded.Abbreviation = "Cafe" Then lo_Ded.Rate = 100D : lo_Ded.Amount = 100D
    Next
    lo_Py.Calculate(True)
    lo_Py.Calculate(False)
    lo_Py.Save()

    ' Reports > Tax Reports > FUTA Reports > FUTA Exempt List, for the year.
    Assert.Equal(1, RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_FUTA_ExemptList, True))
    Dim lo_Rows As ArrayList = ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_Form940_ExemptList), "mo_RpDataAL")
    Assert.Equal(2, lo_Rows.Count)
    Assert.Equal("212-45-6789", FieldOf(Of String)(lo_Rows(0), "SSAN"))
    Assert.Equal(100D, FieldOf(Of Decimal)(lo_Rows(0), "Exempt"))
    Assert.Equal(100D, FieldOf(Of Decimal)(lo_Rows(1), "Exempt"))
  End Sub

  <Fact>
  Public Sub TheFUTAReportsWindowsFormsAndListsAreTitledAndForm940HasTheYearsFUTAWages()
    StartWithCompany("Copperbeech Dairy")
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "212-45-6789", 20D, New Date() {#1/13/2006#, #5/12/2006#})
    Dim lo_Failures As New List(Of Exception)
    Dim lo_Run As Func(Of RenbeTix.Controls.ReportButton, Boolean, String) =
      Function(ao_Button, ab_AsksDates)
        If ab_AsksDates Then CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                                            f.rdoAnnual.Checked = True
                                                                            f.btnOK.PerformClick()
                                                                          End Sub, lo_Failures)
        CType(GetType(RenbeTix.Controls.ReportButton).GetProperty("btnRun", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ao_Button), Button).PerformClick()
        Application.DoEvents()
        Assert.Empty(lo_Failures)
        Assert.True(DrawPages() >= 1)
        Dim lo_Report As RenbeTix.frmReport = Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last(Function(f) f.Visible)
        Assert.Equal(RenbeTix.modMain.go_RpController.Title, lo_Report.ppv.Document.DocumentName)
        lo_Report.Close()
        Application.DoEvents()
        Return RenbeTix.modMain.go_RpController.Title
      End Function

    ' Reports window, Tax tab, FUTA Reports...: the FUTA window; its Form 940 Setup asks the 940's questions.
    RenbeTix.modMain.fMain.btnToolPayReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpSel = Application.OpenForms.OfType(Of RenbeTix.frmRpSel)().Single()
    lo_Sel.tbs.SelectedTab = lo_Sel.tabTax
    CType(GetType(RenbeTix.Controls.ReportButton).GetProperty("btnRun", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(lo_Sel.rpbTX_FUTA), Button).PerformClick()
    Application.DoEvents()
    Dim lo_FUTA As RenbeTix.frmRpTX_FUTA = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_FUTA)().Single()
    Dim lb_Questions As Boolean = False
    CheckTests.WhenShown(Of RenbeTix.frmRpTX_Form940_Setup)(Sub(f)
                                                              lb_Questions = f.grp940.Visible
                                                              f.btnCancel.PerformClick()
                                                            End Sub, lo_Failures)
    GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_FUTA.rpb940, {Nothing, Nothing})
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.True(lb_Questions)

    ' Each button's report runs, prints and is titled; Form 940 holds the year's FUTA wages.
    Assert.Equal("Form 940 Employer's Annual Federal Unemployment (FUTA) Tax Return", lo_Run(lo_FUTA.rpb940, True))
    Assert.Equal(1600D, RenbeTix.clsRpTX_Form940.mc_TotalPayments)
    Assert.Equal(SumOfPays(lo_Pys, True, cEnum.DedAnchor.FUTA), RenbeTix.clsRpTX_Form940.mc_TaxableWages)
    Assert.Equal("Form 940-EZ Employer's Annual Federal Unemployment (FUTA) Tax Return", lo_Run(lo_FUTA.rpb940EZ, False))
    Assert.Equal("Federal Unemployment (FUTA) Wage List", lo_Run(lo_FUTA.rpbWageList, True))
    Assert.Equal("Federal Unemployment (FUTA) Exempt List", lo_Run(lo_FUTA.rpbExemptList, True))
    lo_FUTA.Close()
    lo_Sel.Close()
  End Sub

  ''' <summary>The open report window's File button: the report sent to a comma-delimited file without heading, quotes or totals; the file's lines.</summary>
  Private Shared Function SendReportToFile() As String()
    Dim ls_File As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N") & ".csv")
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpToFile)(Sub(f)
                                                    f.txtFile.Text = ls_File
                                                    f.cboDelimiter.SelectedIndex = cEnumB.RpDelimiter.Comma
                                                    f.chkHeading.Checked = False
                                                    f.chkTotals.Checked = False
                                                    f.chkQuotes.Checked = False
                                                    f.btnFile.PerformClick()
                                                    f.Close()
                                                  End Sub, lo_Failures)
    Dim lo_Report As RenbeTix.frmReport = Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last(Function(f) f.Visible)
    Using lo_Watch As New DialogWatch
      lo_Report.btnFile.PerformClick()
      Application.DoEvents()
      Assert.Single(lo_Watch.Messages, Function(m) m.StartsWith("Report to File: The report file has been created"))
    End Using
    Assert.Empty(lo_Failures)
    lo_Report.Close()
    Application.DoEvents()
    Return File.ReadAllLines(ls_File)
  End Function

  <Fact>
  Public Sub TheFUTAWageAndExemptListsAreSentToAFile()
    StartWithCompany("Copperbeech Dairy")
    PayEmployee("101", "Okafor", "212-45-6789", 30D, New Date() {#1/13/2006#, #2/10/2006#})
    ' Reports > Tax Reports > FUTA Reports > FUTA Wage List, then Exempt List, for the year; the report window's File button.
    RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_FUTA_WageList, True)
    Assert.Single(SendReportToFile(), Function(l) l.StartsWith("212-45-6789,") AndAlso l.EndsWith(",2400.00,0.00,0.00,2400.00"))
    RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_FUTA_ExemptList, True)
    Assert.All(SendReportToFile(), Sub(l) Assert.StartsWith("212-45-6789,", l))
  End Sub

  <Fact>
  Public Sub TaxStatusLiabilityAndAuxiliaryReportsAreSentToAFile()
    StartWithCompany("Harbor Lane Bakery")
    Dim lc_Taxes As Decimal = 0
    For Each lo_Py As N06S.clsPy In PayEmployee("101", "Okafor", "212-45-6789", 20D, Quarter1)
      For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
        lc_Taxes += lo_Ded.Amount
      Next
    Next
    Dim lo_Amount As Func(Of String, Integer, Decimal) = Function(l, i) Decimal.Parse(l.Split(","c).Reverse().ElementAt(i), Globalization.CultureInfo.InvariantCulture)
    ' Reports > Tax Reports > Tax Status, File...: each tax's liability line (its year's total next to last) and deposit line.
    RenbeTix.modMain.fMain.mnuRpTX_Status.PerformClick()
    Application.DoEvents()
    Assert.Equal(lc_Taxes, SendReportToFile().Where(Function(l) Not l.StartsWith("Deposits,")).Sum(Function(l) lo_Amount(l, 1)))
    ' Tax Liability by Deposit Type, the first quarter: each deposit type's liability.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_LiabilityByDeposit.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal(lc_Taxes, SendReportToFile().Sum(Function(l) lo_Amount(l, 0)))
    ' Auxiliary Tax Reports > Social Security and Medicare Recap Report, the first quarter.
    RenbeTix.modMain.fMain.mnuRpTX_AuxReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_AuxSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_AuxSel)().Single()
    lo_Sel.lst.SelectedIndex = 0
    RunFromList(lo_Sel.btnOK)
    Assert.NotEmpty(SendReportToFile())
    lo_Sel.Close()
  End Sub

  <Fact>
  Public Sub TheStateWageListAndWithholdingReportsAreSentToAFile()
    StartWithCompany("Lockkeeper Mills")
    AddStateUI("OH", "Ohio")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "OH UI")
    ' Reports > Tax Reports > State Tax Reports: Ohio's generic wage list and withholding report over the first quarter, each sent to a file.
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    For Each le_Id As cEnumR.RpIdentifier In {cEnumR.RpIdentifier.TX_StateWageList, cEnumR.RpIdentifier.TX_StateWH}
      lo_Sel.lst.SelectedIndex = lo_Sel.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Id = le_Id)
      RunFromList(lo_Sel.btnOK)
      Assert.NotEmpty(SendReportToFile())
    Next
    lo_Sel.Close()
  End Sub

  <Fact>
  Public Sub Form940sReportWindowSetupAsksThe940sQuestionsAndShowsTheFormAgain()
    StartWithCompany("Millbrook Cooperage")
    PayEmployee("101", "Okafor", "123-45-6789", 30D, Quarter1)
    ' Reports > Tax Reports > FUTA Reports > Form 940, then the report window's Setup button, OK.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f) f.btnOK.PerformClick(), lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_FUTA_940.PerformClick()
    Application.DoEvents()
    Dim ls_Caption As String = ""
    CheckTests.WhenShown(Of RenbeTix.frmRpTX_Form940_Setup)(Sub(f)
                                                              ls_Caption = f.Text & If(f.grp940.Visible, " questions", "")
                                                              f.btnOK.PerformClick()
                                                            End Sub, lo_Failures)
    Dim lo_Report As RenbeTix.frmReport = Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last(Function(f) f.Visible)
    lo_Report.btnSetup.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal(" Form 940 Setup questions", ls_Caption)
    Assert.False(lo_Report.Visible)
    Assert.Contains(Application.OpenForms.OfType(Of RenbeTix.frmReport)(), Function(f) f.Visible)
  End Sub

  <Fact>
  Public Sub Form940ReportWindowSetupShowsTheFormRecomputed()
    StartWithCompany("Millbrook Cooperage")
    PayEmployee("101", "Okafor", "123-45-6789", 30D, Quarter1)
    ' Reports > Tax Reports > FUTA Reports > Form 940, then Setup: an exempt explanation too long for the form goes on an attachment page.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f) f.btnOK.PerformClick(), lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_FUTA_940.PerformClick()
    Application.DoEvents()
    Dim li_Before As Integer = DrawPages()
    CheckTests.WhenShown(Of RenbeTix.frmRpTX_Form940_Setup)(Sub(f)
                                                              f.txtExplain.Text = New String("x"c, 90)
                                                              f.btnOK.PerformClick()
                                                            End Sub, lo_Failures)
    Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last(Function(f) f.Visible).btnSetup.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal(li_Before + 1, DrawPages())
  End Sub

  <Fact>
  Public Sub Form941ReportWindowSetupShowsTheFormWithItsVoucher()
    StartWithCompany("Quarry Hill Stoneworks")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1)
    ' Reports > Tax Reports > Form 941, the first quarter, then the report window's Setup: Include Voucher, OK.
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_Form941.PerformClick()
    Application.DoEvents()
    Dim li_Before As Integer = DrawPages()
    CheckTests.WhenShown(Of RenbeTix.frmRpTX_Form941_Setup)(Sub(f)
                                                              f.chkVoucher.Checked = True
                                                              f.btnOK.PerformClick()
                                                            End Sub, lo_Failures)
    Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last(Function(f) f.Visible).btnSetup.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal(li_Before + 1, DrawPages())
  End Sub

  <Fact>
  Public Sub Form943ScheduleHAndForm944ReportWindowsSetupAskTheirQuestionsAndShowTheFormAgain()
    StartWithCompany("Larkspur Farms")
    PayEmployee("101", "Okafor", "212-45-6789", 20D, New Date() {#1/13/2006#, #2/10/2006#})
    ' Setup's federal type picks the form Reports > Tax Reports > Form 941 opens; the report window's Setup, OK.
    Dim lo_Failures As New List(Of Exception)
    Dim lo_Captions As New List(Of String)
    For Each ls_Type As String In {"1", "2", "3"}
      RenbeTix.modMain.go_Company.SaveSetting("Federal", "Company Type", ls_Type)
      RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_Form941)
      Select Case ls_Type
        Case "1" : CheckTests.WhenShown(Of RenbeTix.frmRpTX_Form943_Setup)(Sub(f)
                                                                           lo_Captions.Add(f.Text)
                                                                           f.btnOK.PerformClick()
                                                                         End Sub, lo_Failures)
        Case "2" : CheckTests.WhenShown(Of RenbeTix.frmRpTX_ScheduleH_Setup)(Sub(f)
                                                                             lo_Captions.Add(f.Text)
                                                                             f.btnOK.PerformClick()
                                                                           End Sub, lo_Failures)
        Case "3" : CheckTests.WhenShown(Of RenbeTix.frmRpTX_Form944_Setup)(Sub(f)
                                                                           lo_Captions.Add(f.Text)
                                                                           f.btnOK.PerformClick()
                                                                         End Sub, lo_Failures)
      End Select
      Dim lo_Report As RenbeTix.frmReport = Application.OpenForms.OfType(Of RenbeTix.frmReport)().Last(Function(f) f.Visible)
      lo_Report.btnSetup.PerformClick()
      Application.DoEvents()
      Assert.False(lo_Report.Visible)
      Assert.Contains(Application.OpenForms.OfType(Of RenbeTix.frmReport)(), Function(f) f.Visible)
    Next
    Assert.Empty(lo_Failures)
    Assert.Equal({" Form 943 Setup", " Schedule H Setup", " Form 944 Setup"}, lo_Captions)
  End Sub

  <Fact>
  Public Sub ConsolidatedReportsForm940And940EZSetupAskTheirOwnQuestions()
    StartWithCompany("Millbrook Cooperage")
    ' Reports > Consolidated Reports..., each Form 940 button's Setup link.
    RenbeTix.modMain.fMain.mnuRpConsolidated.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpCON_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRpCON_Sel)().Single()
    Dim lo_Failures As New List(Of Exception)
    Dim lo_Captions As New List(Of String)
    For Each lo_Button As RenbeTix.Controls.ReportButton In {lo_Sel.rpbCON_Form940, lo_Sel.rpbCON_Form940EZ}
      CheckTests.WhenShown(Of RenbeTix.frmRpTX_Form940_Setup)(Sub(f)
                                                                lo_Captions.Add(f.Text & If(f.grp940.Visible, " 940", "") & If(f.grp940EZ.Visible, " 940-EZ", ""))
                                                                f.btnCancel.PerformClick()
                                                              End Sub, lo_Failures)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("lnkSetup_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_Button, {Nothing, Nothing})
      Application.DoEvents()
    Next
    Assert.Empty(lo_Failures)
    Assert.Equal({" Form 940 Setup 940", " Form 940-EZ Setup 940-EZ"}, lo_Captions)
    lo_Sel.Close()
  End Sub

  <Fact>
  Public Sub TheMissouriWageFileHoldsTheEmployeesQuarterWages()
    StartWithCompany("Riverbend Mercantile")
    AddStateUI("MO", "Missouri")
    PayEmployee("101", "Okafor", "212-45-6789", 20D, New Date() {#1/13/2006#, #2/10/2006#}, "MO UI")
    PayEmployee("102", "Lindqvist", "234-56-7890", 15D, New Date() {#4/7/2006#}, "MO UI")

    ' Reports > Tax Reports > State Tax Reports, Missouri's MODES-4-7 wage report for the first quarter
    ' (run as the list's OK runs it).
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(cEnumR.RpIdentifier.TX_MO_MODES47, "MO", 0, Nothing)
      RenbeTix.modMain.go_FormStack.Push(lo_Sel)
      RenbeTix.modMain.go_RpController.Process()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal(#3/31/2006#, RenbeTix.modMain.go_RpController.DateEnd)

    ' The report's Mag Media button (shown with the magnetic media feature, which this edition does not
    ' have), this company, the file made in the folder chosen under Missouri's file name.
    RenbeTix.modMain.go_RpController.MagMedia()
    Application.DoEvents()
    Dim lo_MMSel As RenbeTix.frmMMSel = Application.OpenForms.OfType(Of RenbeTix.frmMMSel)().Single()
    lo_MMSel.rdoOne.Checked = True
    lo_MMSel.btnOK.PerformClick()
    Application.DoEvents()
    Dim lo_Process As RenbeTix.frmMMProcess = Application.OpenForms.OfType(Of RenbeTix.frmMMProcess)().Single()
    Assert.Equal("UIWAGE.TXT", lo_Process.txtFile.Text)
    Dim ls_Folder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N")) & "/"
    Directory.CreateDirectory(ls_Folder)
    lo_Process.cboDisk.SelectedIndex = lo_Process.cboDisk.Items.Add(ls_Folder)
    Using lo_Watch As New DialogWatch
      lo_Process.btnCreate.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using

    ' ICESA records: transmitter (A), authorization (B), employer (E), the quarter's one employee (S) with
    ' Missouri's code 29 and 1,600.00 wages in cents, the total (T) and the final record (F).
    Dim ls_Lines As String() = File.ReadAllLines(ls_Folder & "UIWAGE.TXT")
    Assert.Equal({"A", "B", "E", "S", "T", "F"}, ls_Lines.Select(Function(l) l.Substring(0, 1)).ToArray())
    Assert.StartsWith("S212456789OKAFOR", ls_Lines(3))
    Assert.Equal("29", ls_Lines(3).Substring(43, 2))
    Assert.Equal("00000000160000", ls_Lines(3).Substring(49, 14))
    ' The employee has no hire or termination date (1/1/1753): both are left blank.
    Assert.Equal(New String(" "c, 12), ls_Lines(3).Substring(220, 12))
    Assert.StartsWith("T0000001", ls_Lines(4))
  End Sub

  ''' <summary>
  ''' Oregon's taxes as the state's Add writes them, an Oregon employee paid over the first quarter: Reports > Tax
  ''' Reports > State Tax Reports > OR Schedule B lists the pays' Oregon withholding by pay date and month.
  ''' </summary>
  <Fact>
  Public Sub OregonScheduleBListsThePaysWithholdingByPayDate()
    StartWithCompany("Willamette Sawworks")
    RenbeTix.modMain.go_Company.AddState("OR")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "OR")
    Dim lo_Em As New N06S.clsEm("101", 0, "OR")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.SSAN = "123-45-6789"
    lo_Em.Save()
    Dim lc_Tax As New List(Of Decimal)
    For Each ld_Date As Date In Quarter1
      Dim lo_Py As New N06S.clsPy(ld_Date, ld_Date.AddDays(-6), ld_Date, lo_Em.Id)
      For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
        If lo_Inc.Abbreviation.ToUpper = "RG WAGES" Then lo_Inc.Hours = 40 : lo_Inc.Rate = 20D
      Next
      lo_Py.Calculate(True)
      lo_Py.Save()
      lc_Tax.Add(SumOfPays({lo_Py}, False, cEnum.DedAnchor.State, cEnum.DedAnchor.StateAdd, cEnum.DedAnchor.StateFixed))
    Next
    Assert.True(lc_Tax(0) > 0)

    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Id = cEnumR.RpIdentifier.TX_OR_ScheduleB)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Assert.Equal(1, DrawPages())
    Dim lo_Data As Object = ReportField(Of Object)(GetType(RenbeTix.clsRpTX_State_OR_ScheduleB), "mu_RpData")
    Dim lc_Daily As Decimal(,) = FieldOf(Of Decimal(,))(lo_Data, "Daily")
    Assert.Equal(lc_Tax.ToArray(), {lc_Daily(0, 13), lc_Daily(1, 10), lc_Daily(2, 10)})
    Assert.Equal(lc_Tax.ToArray(), FieldOf(Of Decimal())(lo_Data, "Monthly").Take(3).ToArray())
    Assert.Equal(lc_Tax.Sum(), FieldOf(Of Decimal)(lo_Data, "TotalWithheld"))
  End Sub

  ''' <summary>An amount as the electronic file writes it: cents, right-justified, zero-filled to 11.</summary>
  Private Shared Function Cents(ByVal ac_Amount As Decimal) As String
    Return CLng(ac_Amount * 100).ToString().PadLeft(11, "0"c)
  End Function

  ' Excess Tips counts the "Ot Wages" hours (its income carries the Overtime report code) as
  ' overtime and the rest as regular. With RgEarning a number nothing stores, every hourly line
  ' counted as regular (RgHours 132, OtHours 0); with "=" in place of "<>" in that test, every line as overtime.
  <Fact>
  Public Sub ExcessTipsCountsOvertimeHoursAsOvertime()
    StartWithCompany("Gannet Diner")
    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.SSAN = "123-45-6789"
    lo_Em.Save()
    For Each ld_Date As Date In Quarter1
      Dim lo_Py As New N06S.clsPy(ld_Date, ld_Date.AddDays(-6), ld_Date, lo_Em.Id)
      For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
        If lo_Inc.Abbreviation.ToUpper = "RG WAGES" Then
          lo_Inc.Hours = 40
          lo_Inc.Rate = 20D
        ElseIf lo_Inc.Abbreviation.ToUpper = "OT WAGES" Then
          lo_Inc.Hours = 4
          lo_Inc.Rate = 30D
        End If
      Next
      lo_Py.Calculate(True)
      lo_Py.Calculate(False)
      lo_Py.Save()
    Next

    ' Reports > Tax Reports > Auxiliary Tax Reports > Excess Tips Report, for the first quarter.
    RenbeTix.modMain.fMain.mnuRpTX_AuxReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_AuxSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_AuxSel)().Single()
    lo_Sel.lst.SelectedIndex = 3
    RunFromList(lo_Sel.btnOK)
    Dim lo_Row As Object = ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_ExcessTips), "mo_RpDataAL")(0)
    Assert.Equal(3 * 40D, FieldOf(Of Decimal)(lo_Row, "RgHours"))
    Assert.Equal(3 * 4D, FieldOf(Of Decimal)(lo_Row, "OtHours"))
    Application.OpenForms.OfType(Of RenbeTix.frmReport)().Single().Close()
    lo_Sel.Close()
  End Sub

  ' Form 941 for the second quarter follows that quarter's preparer choice: its setup window saves
  ' it under "Qtr 1 " (quarters count from 0), which the report used to ignore for "Qtr 0", the
  ' first quarter's.
  <Fact>
  Public Sub Form941LeavesOutThePreparerWhenTheQuarterSaysNo()
    StartWithCompany("Quarry Hill Stoneworks")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {#4/14/2006#})
    RenbeTix.modMain.go_Company.SaveSettingYear("Report:TX_Form941", "Qtr 1 Print Preparer", "No")

    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo2Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    RenbeTix.modMain.fMain.mnuRpTX_Form941.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Dim lo_Xml As Xml.XmlDocument = ReportField(Of Xml.XmlDocument)(GetType(RenbeTix.clsRpTX_Form941), "doc")
    Assert.Null(lo_Xml.SelectSingleNode("//*[local-name()='PreparerFirm']"))
    Assert.Null(lo_Xml.SelectSingleNode("//*[local-name()='Preparer']"))
  End Sub

  ''' <summary>
  ''' Maine's Form 941/C1 (cRxTX_ME_941C1, as Reports > Tax Reports > State Tax Reports builds it) for a quarter of
  ''' Maine pays: Part One's income tax withheld is Maine's withholding alone; the unemployment contributions
  ''' belong to Part Two.
  ''' Without the fix: Generate added the UI contributions (2.7% of 1,000.00 a pay) and the disability tax to the
  ''' withholding, so IncomeTaxWithheld (and the tax due) was lc_WH + lc_UI.
  ''' </summary>
  <Fact>
  Public Sub Maine941C1WithholdingLeavesOutTheUnemploymentContributions()
    StartWithCompany("Kennebec Woolens")
    RenbeTix.modMain.go_Company.AddState("ME")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "ME")
    Dim lo_UI As New N06S.clsCoDed(N06S.clsCoDed.GetId(cEnum.DedAnchor.StateUI, "ME"))
    lo_UI.Rate0 = 2.7D
    lo_UI.Rate1 = 2.7D
    lo_UI.Rate2 = 2.7D
    lo_UI.Rate3 = 2.7D
    lo_UI.Save()
    Dim li_IdWH As Integer = N06S.clsCoDed.GetId(cEnum.DedAnchor.IncomeTax, "ME")
    Dim lo_Em As N06S.clsEm = ActivitiesMenuTests.NewHourlyEmployee("7", "Okafor", 25D, as_State:="ME")
    Dim lc_WH As Decimal = 0
    Dim lc_UI As Decimal = 0
    For Each ld_Date As Date In Quarter1
      Dim lo_Py As New N06S.clsPy(PayrollTests.RunPay(lo_Em.Id, ld_Date, 40D), True)
      For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
        If lo_Ded.IdCoDed = li_IdWH Then lc_WH += lo_Ded.Amount
        If lo_Ded.IdCoDed = lo_UI.Id Then lc_UI += lo_Ded.Amount
      Next
    Next
    Assert.True(lc_WH > 0D)
    Assert.True(lc_UI > 0D)

    ' The first quarter, as the period prompt sets it.
    Dim lo_Report As New RenbeTix.cRxTX_ME_941C1()
    Dim lo_Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    GetType(RenbeTix.cRxBase).GetField("bd_DateStart", lo_Flags).SetValue(lo_Report, #1/1/2006#)
    GetType(RenbeTix.cRxBase).GetField("bd_DateEnd", lo_Flags).SetValue(lo_Report, #3/31/2006#)
    GetType(RenbeTix.cRxBase).GetField("bi_Quarter", lo_Flags).SetValue(lo_Report, 1)
    lo_Report.Generate()
    Dim lo_Xml As Xml.XmlDocument = CType(GetType(RenbeTix.cRxBase).GetField("bo_RpXML", lo_Flags).GetValue(lo_Report), Xml.XmlDocument)
    Assert.Equal(lc_WH, CDec(lo_Xml.SelectSingleNode("//IncomeTax/IncomeTaxWithheld").InnerText))
  End Sub


  ''' <summary>
  ''' Virginia's VEC-MM-001 transmittal of a wage file with four employers: the first page holds
  ''' four, so the form has one page, and every page counted is in the document.
  ''' Without the fix: the fourth employer closes page 1 and opens an empty page 2 that is never
  ''' added but is counted, so TotalPages is 2 and printing page 2 finds no //Page2 (the 009 reader
  ''' then throws).
  ''' </summary>
  <Fact>
  Public Sub VirginiaTransmittalOfFourEmployersHasOnePage()
    StartWithCompany("Shenandoah Millworks")
    Dim ls_Folder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N")) & "/"
    Directory.CreateDirectory(ls_Folder)
    RenbeTix.modMain.go_Program.SaveSetting("Mag Media Submitter", "Disk Drive", ls_Folder)
    RenbeTix.modMain.go_Program.SaveSetting("Mag Media Submitter", "VA UI File Name", "W2REPORT")
    Dim lo_Lines As New List(Of String)
    For li_Em As Integer = 1 To 4
      ' RE: the FEIN at 7; the RS line after it: the UI account at 257.
      lo_Lines.Add(("RE" & Space(5) & "54000000" & li_Em).PadRight(512))
      lo_Lines.Add(("RS" & Space(255) & "00" & li_Em).PadRight(512))
    Next
    File.WriteAllLines(ls_Folder & "W2REPORT", lo_Lines)

    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.MMVAVecMM001, "", 0, Nothing)
    RenbeTix.modMain.go_RpController = lo_Rp
    lo_Rp.DateEnd = #3/31/2006#
    lo_Rp.Generate(lo_Rp)

    Dim lo_Xml As Xml.XmlDocument = ReportField(Of Xml.XmlDocument)(GetType(RenbeTix.clsRpMM_VA_VECMM001), "doc")
    Assert.Equal(4, lo_Xml.SelectNodes("/Form/Page1/Company").Count)
    Assert.Equal(1, lo_Rp.TotalPages)
    Assert.Null(lo_Xml.SelectSingleNode("/Form/Page2"))
  End Sub

  ''' <summary>
  ''' North Carolina's transmittal of a wage file with 200 employers: the first sheet lists 156
  ''' account numbers and a second sheet the other 44, in the account-number box.
  ''' </summary>
  <Fact>
  Public Sub NorthCarolinaTransmittalOf200EmployersListsTheRestOnASecondSheet()
    StartWithCompany("Piedmont Looms")
    Dim ls_Folder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N")) & "/"
    Directory.CreateDirectory(ls_Folder)
    RenbeTix.modMain.go_Program.SaveSetting("Mag Media Submitter", "Disk Drive", ls_Folder)
    RenbeTix.modMain.go_Program.SaveSetting("Mag Media Submitter", "NC UI File Name", "W2REPORT")
    File.WriteAllLines(ls_Folder & "W2REPORT", Enumerable.Range(1, 200).Select(Function(i) "N" & CStr(1000000 + i)))

    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.MMNorthCarolinaXmitForm, "", 0, Nothing)
    RenbeTix.modMain.go_RpController = lo_Rp
    lo_Rp.DateEnd = #3/31/2006#
    lo_Rp.Generate(lo_Rp)
    Assert.Equal(2, lo_Rp.TotalPages)

    Dim lo_Xml As Xml.XmlDocument = ReportField(Of Xml.XmlDocument)(GetType(RenbeTix.clsRpMM_NC_XmitForm), "doc")
    Using lo_Page As Drawing.Bitmap = TaxFormsTests.RenderPage("NC_XmitForm", "Print", 2, RenbeTix.TaxForms.FormSupport.PrintOption.DataOnly, lo_Xml)
      ' Box 5's list, from 60 across and 550 down.
      Assert.True(TaxFormsTests.CountInk(lo_Page, New Drawing.Rectangle(60, 540, 700, 420)) > 0)
    End Using
  End Sub

  ''' <summary>
  ''' New York's NYS-202 of a wage file with a blank line between its two employers counts both
  ''' employers and their employees.
  ''' </summary>
  <Fact>
  Public Sub NewYorkNYS202CountsTheEmployersAfterABlankLine()
    StartWithCompany("Hudson Cordage")
    Dim ls_Folder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N")) & "/"
    Directory.CreateDirectory(ls_Folder)
    RenbeTix.modMain.go_Program.SaveSetting("Mag Media Submitter", "Disk Drive", ls_Folder)
    RenbeTix.modMain.go_Program.SaveSetting("Mag Media Submitter", "NY File Name", "NYWRFED.RPT")
    ' RE: the FEIN at 8 and the name at 30 (counting from 1).
    File.WriteAllLines(ls_Folder & "NYWRFED.RPT", {("RE" & Space(5) & "540000001" & Space(13) & "Employer 1").PadRight(512), "RS".PadRight(512), "",
                                                  ("RE" & Space(5) & "540000002" & Space(13) & "Employer 2").PadRight(512), "RS".PadRight(512)})

    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.MMNYNYS202, "", 0, Nothing)
    RenbeTix.modMain.go_RpController = lo_Rp
    lo_Rp.DateEnd = #3/31/2006#
    Using lo_Watch As New DialogWatch
      lo_Rp.Generate(lo_Rp)
      Assert.Empty(lo_Watch.Messages)
    End Using

    Dim lo_Xml As Xml.XmlDocument = ReportField(Of Xml.XmlDocument)(GetType(RenbeTix.clsRpMM_NY_NYS202), "doc")
    Assert.Equal({"2", "2"}, {lo_Xml.SelectSingleNode("//Setup/EmployerCount").InnerText, lo_Xml.SelectSingleNode("//Setup/EmployeeCount").InnerText})
  End Sub

  ''' <summary>
  ''' Georgia's transmittal of a wage file with 60 employers (one wage line each, names in the AUX
  ''' file): 20 on the first page and the other 40 on the second.
  ''' Without the fix: the per-page employer count is never reset, so page 2 stops at 31 employers
  ''' and each of the last 9 gets a page of its own (TotalPages 11).
  ''' </summary>
  <Fact>
  Public Sub GeorgiaTransmittalOfSixtyEmployersHasTwoPages()
    StartWithCompany("Altamaha Timber")
    Dim ls_Common As String = RenbeTix.modMain.go_Program.Persisted.JETCommonFolder
    Dim lo_Wages As New List(Of String)
    Dim lo_Aux As New List(Of String)
    For li_Em As Integer = 1 To 60
      Dim ls_Account As String = CStr(10000000 + li_Em)
      lo_Wages.Add("N" & ls_Account)
      ' A wage line: 9 digits of cents at 37.
      lo_Wages.Add(("W" & Space(36) & "000100000").PadRight(60))
      lo_Aux.Add(ls_Account & ("Employer " & li_Em).PadRight(30) & " " & "58-0000000")
    Next
    ' The same path strings Generate opens.
    File.WriteAllLines(ls_Common & "\UIWAGES.TXT", lo_Wages)
    File.WriteAllLines(ls_Common & "\UIWAGES.AUX", lo_Aux)

    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.MMGeorgiaXmitForm, "", 0, Nothing)
    RenbeTix.modMain.go_RpController = lo_Rp
    lo_Rp.DateEnd = #3/31/2006#
    lo_Rp.Generate(lo_Rp)

    Dim lo_Xml As Xml.XmlDocument = ReportField(Of Xml.XmlDocument)(GetType(RenbeTix.clsRpMM_GA_XmitForm), "doc")
    Assert.Equal("60", lo_Xml.SelectSingleNode("//Summary/TotalEmployers").InnerText)
    Assert.Equal(20, lo_Xml.SelectNodes("/Form/Page1/NRecord").Count)
    Assert.Equal(40, lo_Xml.SelectNodes("/Form/Page2/NRecord").Count)
    Assert.Equal(2, lo_Rp.TotalPages)
  End Sub

  ''' <summary>
  ''' Georgia's transmittal of a wage file with a blank line between its employers: the form is not
  ''' laid out without its summary; the error reaches the caller.
  ''' </summary>
  <Fact>
  Public Sub GeorgiaTransmittalOfAWageFileWithABlankLineReportsTheError()
    StartWithCompany("Altamaha Timber")
    Dim ls_Common As String = RenbeTix.modMain.go_Program.Persisted.JETCommonFolder
    File.WriteAllLines(ls_Common & "\UIWAGES.TXT", {"N10000001", "", "N10000002"})
    File.WriteAllLines(ls_Common & "\UIWAGES.AUX", {"10000001" & "Employer 1".PadRight(30) & " 58-0000000"})

    Dim lo_Rp As New RenbeTix.clsRpController(cEnumR.RpIdentifier.MMGeorgiaXmitForm, "", 0, Nothing)
    RenbeTix.modMain.go_RpController = lo_Rp
    lo_Rp.DateEnd = #3/31/2006#
    Assert.ThrowsAny(Of Exception)(Sub() lo_Rp.Generate(lo_Rp))
  End Sub

  ''' <summary>
  ''' South Dakota's UID-21 with 11 employees: the form holds 10 wage rows on page 1, so the
  ''' eleventh employee is on page 2 and the report counts two pages.
  ''' </summary>
  <Fact>
  Public Sub SouthDakotaUID21WithElevenEmployeesHasTwoPages()
    StartWithCompany("Black Hills Tannery")
    AddStateUI("SD", "South Dakota")
    For li_Em As Integer = 1 To 11
      PayEmployee(CStr(100 + li_Em), "Worker" & li_Em, "123-45-" & CStr(6700 + li_Em), 15D, New Date() {#1/13/2006#}, "SD UI")
    Next

    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Id = cEnumR.RpIdentifier.TX_SD_UID21)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)

    ' 11 employees and the total row; the page count the form printer and the print loop use.
    Assert.Equal(12, ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_State_XX), "mo_RpWageAL").Count)
    Dim lo_Data As Object = ReportField(Of Object)(GetType(RenbeTix.clsRpTX_State_XX), "mu_RpData")
    Assert.Equal(2, FieldOf(Of Integer)(lo_Data, "TotalPages"))
  End Sub

  <Fact>
  Public Sub TheMissouriWageFileOnAFolderThatIsNotThereSaysTheDriveIsNotReady()
    StartWithCompany("Riverbend Mercantile")
    AddStateUI("MO", "Missouri")
    PayEmployee("101", "Okafor", "212-45-6789", 20D, New Date() {#1/13/2006#, #2/10/2006#}, "MO UI")

    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(cEnumR.RpIdentifier.TX_MO_MODES47, "MO", 0, Nothing)
      RenbeTix.modMain.go_FormStack.Push(lo_Sel)
      RenbeTix.modMain.go_RpController.Process()
      Application.DoEvents()
    End Using
    Assert.Empty(lo_Failures)

    RenbeTix.modMain.go_RpController.MagMedia()
    Application.DoEvents()
    Dim lo_MMSel As RenbeTix.frmMMSel = Application.OpenForms.OfType(Of RenbeTix.frmMMSel)().Single()
    lo_MMSel.rdoOne.Checked = True
    lo_MMSel.btnOK.PerformClick()
    Application.DoEvents()
    Dim lo_Process As RenbeTix.frmMMProcess = Application.OpenForms.OfType(Of RenbeTix.frmMMProcess)().Single()
    ' A folder that is not there, as a drive with no disk in it.
    Dim ls_Folder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N")) & "/"
    lo_Process.cboDisk.SelectedIndex = lo_Process.cboDisk.Items.Add(ls_Folder)
    Using lo_Watch As New DialogWatch
      lo_Process.btnCreate.PerformClick()
      Application.DoEvents()
      Assert.Equal(1, lo_Watch.Messages.Count)
      Assert.StartsWith("Drive Not Ready: The file could not be opened.", lo_Watch.Messages(0))
    End Using
    Assert.False(File.Exists(ls_Folder & "UIWAGE.TXT"))
  End Sub

  ''' <summary>
  ''' A recipient's 1099-INT setup (OK) keeps the 1099-MISC box 15 data stored on its aRc1099 row and
  ''' stores the RTN typed. Without the fix: Save copies the never-loaded MISC controls, so MISC_Data
  ''' comes back "" (Assert.Equal fails: expected "Box 15 note", actual ""). With the fix but without
  ''' clsRc1099's "" defaults: the first Save writes INT_RTN as NULL and the setup window's
  ''' New clsRc1099 throws InvalidCastException (DBNull to String).
  ''' </summary>
  <Fact>
  Public Sub Form1099RecipientSetupKeepsTheStoredFieldsOfTheOtherFormTypes()
    StartWithCompany("Juniper Orchards")
    Dim lo_Rc As New N06S.clsRc(cEnum.Form1099Type.INT, 0, "OH")
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.SSAN = "212-45-6789"
    lo_Rc.Save()
    Dim lo_Stored As New RenbeTix.clsRc1099(lo_Rc.Id)
    lo_Stored.MISC_Data = "Box 15 note"
    lo_Stored.Save()

    Using lo_Watch As New DialogWatch
      Dim lo_Setup As New RenbeTix.frmRpTX_Form1099_SetupRc(cEnum.Form1099Type.INT, lo_Rc.Id)
      lo_Setup.Show()
      Application.DoEvents()
      lo_Setup.txtINT_RTN.Text = "021000021"
      lo_Setup.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using

    Dim lo_Again As New RenbeTix.clsRc1099(lo_Rc.Id)
    Assert.Equal("Box 15 note", lo_Again.MISC_Data)
    Assert.Equal("021000021", lo_Again.INT_RTN)
  End Sub

  ''' <summary>
  ''' Form 941 Setup under a day-first culture: a closed business's final date (March 15), saved
  ''' month first as "03/15/2006", opens again on March 15. Without the fix the second Load reads it
  ''' with CDate under en-GB, month 15: InvalidCastException on Show (or, for a day of 12 or less,
  ''' day and month swapped and Assert.Equal fails).
  ''' </summary>
  <Fact>
  Public Sub Form941SetupReadsBackAClosedBusinessFinalDateUnderADayFirstCulture()
    StartWithCompany("Quarry Hill Stoneworks")
    Dim lo_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    Try
      Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
      Using lo_Watch As New DialogWatch
        Dim lo_Setup As New RenbeTix.frmRpTX_Form941_Setup(0)
        lo_Setup.Show()
        Application.DoEvents()
        lo_Setup.chkOptionsClosed.Checked = True
        lo_Setup.dtpOptionsFinalDate.Value = #3/15/2006#
        lo_Setup.btnOK.PerformClick()
        Application.DoEvents()

        Dim lo_Again As New RenbeTix.frmRpTX_Form941_Setup(0)
        lo_Again.Show()
        Application.DoEvents()
        Assert.True(lo_Again.chkOptionsClosed.Checked)
        Assert.Equal(#3/15/2006#, lo_Again.dtpOptionsFinalDate.Value.Date)
        lo_Again.Close()
        Assert.Empty(lo_Watch.Messages)
      End Using
    Finally
      Threading.Thread.CurrentThread.CurrentCulture = lo_Culture
    End Try
  End Sub

  ''' <summary>
  ''' FUTA Wage List, for the year: a pay whose cafeteria plan payment (before FUTA) is more than its
  ''' FUTA wages leaves the employee's exempt, excess and taxable adding up to the total paid.
  ''' </summary>
  <Fact>
  Public Sub FUTAWageListAddsUpWhenThePreTaxPlanPaymentIsMoreThanThePaysWages()
    StartWithCompany("Copperbeech Dairy")
    Dim lo_Pys As List(Of N06S.clsPy) = PayEmployee("101", "Okafor", "212-45-6789", 20D, New Date() {#1/13/2006#}, "Cafe")
    ' A second pay of 5 hours (100.00) with 150.00 to the cafeteria plan.
    Dim lo_Py As New N06S.clsPy(#2/10/2006#, #2/4/2006#, #2/10/2006#, lo_Pys(0).IdEm)
    For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
      If lo_Inc.Abbreviation.ToUpper = "RG WAGES" Then
        lo_Inc.Hours = 5
        lo_Inc.Rate = 20D
      End If
    Next
    For Each lo_Ded As N06S.clsPyDed In lo_Py.DedAL
      If lo_Ded.Abbreviation = "Cafe" Then lo_Ded.Rate = 150D : lo_Ded.Amount = 150D
    Next
    lo_Py.Calculate(True)
    lo_Py.Calculate(False)
    lo_Py.Save()

    Assert.Equal(1, RunYearReport(RenbeTix.modMain.fMain.mnuRpTX_FUTA_WageList, True))
    Dim lo_Rows As ArrayList = ReportField(Of ArrayList)(GetType(RenbeTix.clsRpTX_Form940_WageList), "mo_RpDataAL")
    Assert.Equal({900D, 100D, 0D, 800D}, {"Total", "Exempt", "Excess", "Taxable"}.Select(Function(n) FieldOf(Of Decimal)(lo_Rows(0), n)).ToArray())
  End Sub

  ''' <summary>
  ''' MA WR-1 printed onto the preprinted form (data only, no form boxes): each page's data lands where the
  ''' data-only output puts it, moved by the saved data offsets.
  ''' </summary>
  <Fact>
  Public Sub MassachusettsWR1OnThePreprintedFormPrintsItsDataWhereTheDataOnlyOutputDoes()
    StartWithCompany("Tollgate Cooperage")
    AddStateUI("MA", "Massachusetts")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, Quarter1, "MA UI")
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Id = cEnumR.RpIdentifier.TX_MA_WR1)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo1Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)

    ' Printed (not the preview), without the page pause, with a data offset of 40 down.
    Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
    RenbeTix.modMain.go_Company.SaveSetting("Report:" & lo_Rp.Tag, "Data Up/Down Offset", "40")
    GetType(RenbeTix.clsRpController).GetField("mb_IsDisplayed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(lo_Rp, False)
    lo_Rp.PagePause = False
    Dim lo_Page As Func(Of cEnumB.RpFormOption, Byte()) =
      Function(ae_Option)
        lo_Rp.FormOption = ae_Option
        lo_Rp.PageNumber = 0
        Using lo_Bmp As New Drawing.Bitmap(850, 1100)
          Using lo_G As Drawing.Graphics = Drawing.Graphics.FromImage(lo_Bmp)
            lo_G.Clear(Drawing.Color.White)
            Dim lo_Args As New System.Drawing.Printing.PrintPageEventArgs(lo_G, New Drawing.Rectangle(50, 50, 750, 1000), New Drawing.Rectangle(0, 0, 850, 1100), New System.Drawing.Printing.PageSettings())
            GetType(RenbeTix.clsRpController).GetMethod("MakePage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_Rp, {Nothing, lo_Args})
          End Using
          Assert.True(ReportsTests.Inked(lo_Bmp))
          Using lo_Png As New MemoryStream
            lo_Bmp.Save(lo_Png, Drawing.Imaging.ImageFormat.Png)
            Return lo_Png.ToArray()
          End Using
        End Using
      End Function
    Assert.Equal(lo_Page(cEnumB.RpFormOption.Data), lo_Page(cEnumB.RpFormOption.Pre))
  End Sub

  ''' <summary>New York's taxes as the state's Add writes them and two employees paid in October, then the NYS-45 over the fourth quarter (run as the list's OK runs it): its employees.</summary>
  Private Shared Function NewYorkNYS45Employees(ByVal as_Withholding As String) As Xml.XmlNodeList
    StartWithCompany("Mohawk Ropewalk")
    RenbeTix.modMain.go_Company.AddState("NY")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "NY")
    PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {#10/13/2006#}, "NY UI")
    PayEmployee("102", "Lindqvist", "234-56-7890", 15D, New Date() {#10/13/2006#}, as_Withholding)
    RenbeTix.modMain.fMain.mnuRpTX_StateReports.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmRpTX_StateSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTX_StateSel)().Single()
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRpDates)(Sub(f)
                                                   f.rdo4Q.Checked = True
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(cEnumR.RpIdentifier.TX_NY_NYS45, "NY", 0, Nothing)
    RenbeTix.modMain.go_FormStack.Push(lo_Sel)
    RenbeTix.modMain.go_RpController.Process()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Return ReportField(Of Xml.XmlDocument)(GetType(RenbeTix.clsRpTX_State_NY_NYS45), "doc").SelectNodes("//Employee")
  End Function

  ''' <summary>In the fourth quarter the NYS-45 lists an employee with New York's fixed withholding but not its unemployment tax.</summary>
  <Fact>
  Public Sub NewYorkNYS45InTheFourthQuarterListsTheEmployeeWithFixedWithholding()
    Assert.Equal(2, NewYorkNYS45Employees("NY TxFix").Count)
  End Sub

  ''' <summary>In the fourth quarter the NYS-45 lists an employee with New York's income tax but not its unemployment tax.</summary>
  <Fact>
  Public Sub NewYorkNYS45InTheFourthQuarterListsTheEmployeeWithIncomeTax()
    Assert.Equal(2, NewYorkNYS45Employees("NY Tax").Count)
  End Sub

  ''' <summary>The Illinois UI labels window (Mag Media's Label button) with no Illinois wage file on the disk: it says the file cannot be read.</summary>
  <Fact>
  Public Sub IllinoisUILabelsSayWhenTheWageFileCannotBeRead()
    StartWithCompany("Sangamon Cooperage")
    RenbeTix.modMain.go_Company.AddState("IL")
    Dim ls_Folder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N")) & "/"
    Directory.CreateDirectory(ls_Folder)
    RenbeTix.modMain.go_Program.SaveSetting("Mag Media Submitter", "Disk Drive", ls_Folder)
    RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(cEnumR.RpIdentifier.rpUIIL, "IL", 0, Nothing)
    RenbeTix.modMain.go_RpController.DateEnd = #3/31/2006#
    Using lo_Watch As New DialogWatch
      Dim lo_Labels As New RenbeTix.frmMMLabels With {.MdiParent = RenbeTix.modMain.fMain}
      lo_Labels.Show()
      Application.DoEvents()
      Assert.Single(lo_Watch.Messages)
    End Using
  End Sub

End Class
