Imports RenbeTix.Common
Imports RenbeTix.Company
Imports N06S

''' <summary>
''' The shared business classes of 015 (N06S) that run a payroll: an employee (clsEm with its
''' incomes and deductions) in a company that 008 creates, a pay (clsPy) calculated, saved and read
''' back with its year-to-date figures, and the rules the calculation rests on. The globals are set
''' as the programs set them after the activation check.
''' </summary>
<Collection("N06S globals")>
Public Class PayrollTests

  ''' <summary>
  ''' A new company database with 008's default federal taxes and deductions, open as go_Company.
  ''' </summary>
  Private Shared Sub OpenNewCompany(ByVal as_Name As String)
    Dim lo_Program As cProgram = Nothing
    Dim ls_CoFile As String = CompanyTests.NewCompany(lo_Program, as_Name)
    modMain.go_Program = lo_Program
    modMain.go_User = New cUser(1, lo_Program.Connection)
    modMain.go_Company = New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)
    Assert.True(modMain.go_Company.Open(ls_CoFile))
    modMain.DTCHAR = "#"
  End Sub

  ''' <summary>
  ''' A weekly pay for the employee as the program builds one (clsPy from the employee and the
  ''' pay date), with the hours entered on the regular income, calculated and saved. Returns its Id.
  ''' </summary>
  Friend Shared Function RunPay(ByVal ai_IdEm As Integer, ByVal ad_PayDate As Date, ByVal ac_Hours As Decimal) As Integer
    Dim lo_Py As New clsPy(ad_PayDate, ad_PayDate.AddDays(-6), ad_PayDate, ai_IdEm)
    For Each lo_Inc As clsPyInc In lo_Py.IncAL
      If lo_Inc.Anchor = cEnum.IncAnchor.RegularWages Then lo_Inc.Hours = ac_Hours
    Next
    lo_Py.Calculate(True)
    lo_Py.Save()
    Return lo_Py.Id
  End Function

  Private Shared Function Ded(ByVal ao_Py As clsPy, ByVal ai_IdCoDed As Integer) As clsPyDed
    For Each lo_Ded As clsPyDed In ao_Py.DedAL
      If lo_Ded.IdCoDed = ai_IdCoDed Then Return lo_Ded
    Next
    Throw New Xunit.Sdk.XunitException("no deduction " & ai_IdCoDed & " on the pay")
  End Function

  Private Shared Function DedYTD(ByVal ao_Py As clsPy, ByVal ai_IdCoDed As Integer) As clsPyDedYTD
    For Each lo_Ded As clsPyDedYTD In ao_Py.DedYTDAL
      If lo_Ded.IdCoDed = ai_IdCoDed Then Return lo_Ded
    Next
    Throw New Xunit.Sdk.XunitException("no year-to-date deduction " & ai_IdCoDed)
  End Function

  <Fact>
  Public Sub HourlyPayrollIsCalculatedSavedAndReadBackWithYearToDateFigures()
    OpenNewCompany("Harbor Bakery")
    Dim li_Fed As Integer = ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Fed_Income_Tax)
    Dim li_FICA As Integer = ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Employee_Social_Security)
    Dim li_Med As Integer = ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Employee_Medicare)
    Dim li_Union As Integer = ActivitiesMenuTests.CoDed("Union Dues")
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("101", "Okafor", 15D, 0, 1, {New KeyValuePair(Of Integer, Decimal)(li_Union, 20D)})

    Dim li_First As Integer = RunPay(lo_Em.Id, #1/6/2006#, 40D)

    Dim lo_Py As New clsPy(li_First, True)
    Assert.Equal(lo_Em.Id, lo_Py.IdEm)
    Assert.Equal(#1/6/2006#, lo_Py.PayDate)
    Assert.Equal(600D, lo_Py.GrossPay)
    ' Social security 6.2% and Medicare 1.45% of the taxable wage.
    Assert.Equal(37.2D, Ded(lo_Py, li_FICA).Amount)
    Assert.Equal(8.7D, Ded(lo_Py, li_Med).Amount)
    ' 2006 percentage method, single, one exemption: 600 x 52 - 3,300 = 27,900 a year;
    ' 10% of 2,650..10,000 (735.00) + 15% of 10,000..27,900 (2,685.00) = 3,420.00 / 52 = 65.77.
    Assert.Equal(65.77D, Ded(lo_Py, li_Fed).Amount)
    Assert.Equal(20D, Ded(lo_Py, li_Union).Amount)
    Assert.Equal(600D - 37.2D - 8.7D - 65.77D - 20D, lo_Py.NetPay)

    ' A second week, 36 hours; its year to date holds both pays.
    Dim li_Second As Integer = RunPay(lo_Em.Id, #1/13/2006#, 36D)
    Dim lo_Py2 As New clsPy(li_Second, True)
    Assert.Equal(540D, lo_Py2.GrossPay)
    Assert.Equal(33.48D, Ded(lo_Py2, li_FICA).Amount)
    Dim lo_IncYTD As clsPyIncYTD = Assert.Single(lo_Py2.IncYTDAL.Cast(Of clsPyIncYTD).Where(Function(o) o.Amount <> 0))
    Assert.Equal(76D, lo_IncYTD.Hours)
    Assert.Equal(1140D, lo_IncYTD.Amount)
    Assert.Equal(37.2D + 33.48D, DedYTD(lo_Py2, li_FICA).Amount)
    Assert.Equal(1140D, DedYTD(lo_Py2, li_FICA).Pot)
    Assert.Equal(8.7D + 7.83D, DedYTD(lo_Py2, li_Med).Amount)
    Assert.Equal(40D, DedYTD(lo_Py2, li_Union).Amount)
    ' The first pay's year to date does not count the later one.
    Assert.Equal(37.2D, DedYTD(New clsPy(li_First, True), li_FICA).Amount)
    modMain.go_Company.Close()
  End Sub

  <Fact>
  Public Sub A1099PaymentWithFederalWithholdingIsCalculatedSavedAndReadBack()
    OpenNewCompany("Seaview Properties")
    Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Id FROM aCoTax WHERE Anchor = ?", modMain.go_Company.Connection)
    lo_Cmd.Parameters.AddWithValue("@Anchor", CInt(cEnum.TaxAnchor.Fed))
    Dim li_Fed As Integer = CInt(lo_Cmd.ExecuteScalar())
    ' A recipient of form MISC with the company's federal income tax (25% as 008 sets it up).
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC, 0, "OH")
    lo_Rc.Name.Last = "Lindqvist"
    lo_Rc.Name.First = "Rolf"
    lo_Rc.Name.Middle = ""
    lo_Rc.TaxAL.Add(New clsRcTax(0, li_Fed, cEnum.Form1099Type.MISC))
    lo_Rc.Save()

    Dim lo_Pa As New clsPa(#3/31/2006#, #3/1/2006#, #3/31/2006#, lo_Rc.Id)
    For Each lo_Cmp As clsPaCmp In lo_Pa.CmpAL
      If lo_Cmp.Title = "Nonemployee Compensation" Then lo_Cmp.Amount = 1500D
    Next
    lo_Pa.Calculate(True)
    lo_Pa.Save()

    Dim lo_Back As New clsPa(lo_Pa.Id, True)
    Assert.Equal(lo_Rc.Id, lo_Back.IdRc)
    Assert.Equal(1500D, lo_Back.GrossPay)
    Dim lo_Tax As clsPaTax = Assert.Single(lo_Back.TaxAL.Cast(Of clsPaTax)())
    Assert.Equal(li_Fed, lo_Tax.IdCoTax)
    Assert.Equal(375D, lo_Tax.Amount)
    Assert.Equal(1125D, lo_Back.NetPay)
    modMain.go_Company.Close()
  End Sub

  <Fact>
  Public Sub SocialSecurityStopsAtItsWageBaseWhileMedicareGoesOn()
    OpenNewCompany("Tidewater Consulting")
    Dim li_FICA As Integer = ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Employee_Social_Security)
    Dim li_Med As Integer = ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Employee_Medicare)
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("7", "Okafor", 2300D, 1, 2)

    Dim lo_First As New clsPy(RunPay(lo_Em.Id, #1/6/2006#, 40D), True)
    Assert.Equal(92000D, lo_First.GrossPay)
    Assert.Equal(5704D, Ded(lo_First, li_FICA).Amount)
    ' Only 94,200 - 92,000 = 2,200 of the second 92,000 is under the 2006 base.
    Dim lo_Second As New clsPy(RunPay(lo_Em.Id, #1/13/2006#, 40D), True)
    Assert.Equal(136.4D, Ded(lo_Second, li_FICA).Amount)
    Assert.Equal(1334D, Ded(lo_Second, li_Med).Amount)
    ' Past the base nothing more is taken.
    Dim lo_Third As New clsPy(RunPay(lo_Em.Id, #1/20/2006#, 40D), True)
    Assert.Equal(0D, Ded(lo_Third, li_FICA).Amount)
    Assert.Equal(1334D, Ded(lo_Third, li_Med).Amount)
    modMain.go_Company.Close()
  End Sub

  <Fact>
  Public Sub ADeductionStopsAtItsAnnualLimit()
    OpenNewCompany("Baypoint Clinic")
    Dim li_FSA As Integer = ActivitiesMenuTests.CoDed("Flex Spending Acct (Dep Care)")
    Dim li_FICA As Integer = ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Employee_Social_Security)
    ' 3,000 a pay toward the dependent care account, whose 2006 limit (008's default) is 5,000.
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("21", "Okafor", 100D, 1, 2, {New KeyValuePair(Of Integer, Decimal)(li_FSA, 3000D)})

    Dim lo_First As New clsPy(RunPay(lo_Em.Id, #1/6/2006#, 40D), True)
    Assert.Equal(3000D, Ded(lo_First, li_FSA).Amount)
    Assert.Equal(62D, Ded(lo_First, li_FICA).Amount)
    ' Only 2,000 is left under the limit, and the taxes see 4,000 - 2,000.
    Dim lo_Second As New clsPy(RunPay(lo_Em.Id, #1/13/2006#, 40D), True)
    Assert.Equal(2000D, Ded(lo_Second, li_FSA).Amount)
    Assert.Equal(124D, Ded(lo_Second, li_FICA).Amount)
    Dim lo_Third As New clsPy(RunPay(lo_Em.Id, #1/20/2006#, 40D), True)
    Assert.Equal(0D, Ded(lo_Third, li_FSA).Amount)
    modMain.go_Company.Close()
  End Sub

  <Fact>
  Public Sub CafeteriaPlanIsTakenBeforeTaxesAndUnionDuesAfter()
    OpenNewCompany("Lakeside Foods")
    Dim li_Fed As Integer = ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Fed_Income_Tax)
    Dim li_FICA As Integer = ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Employee_Social_Security)
    Dim li_Med As Integer = ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Employee_Medicare)
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("12", "Okafor", 15D, 0, 1, {
        New KeyValuePair(Of Integer, Decimal)(ActivitiesMenuTests.CoDed("Cafeteria Plan"), 100D),
        New KeyValuePair(Of Integer, Decimal)(ActivitiesMenuTests.CoDed("Union Dues"), 20D)})

    Dim lo_Py As New clsPy(RunPay(lo_Em.Id, #2/3/2006#, 40D), True)
    Assert.Equal(600D, lo_Py.GrossPay)
    ' The taxes see 600 - 100 = 500.
    Assert.Equal(31D, Ded(lo_Py, li_FICA).Amount)
    Assert.Equal(7.25D, Ded(lo_Py, li_Med).Amount)
    ' 500 x 52 - 3,300 = 22,700: 735.00 + 15% of 12,700 = 2,640.00 / 52 = 50.77.
    Assert.Equal(50.77D, Ded(lo_Py, li_Fed).Amount)
    Assert.Equal(600D - 100D - 20D - 31D - 7.25D - 50.77D, lo_Py.NetPay)
    modMain.go_Company.Close()
  End Sub

  ''' <summary>
  ''' Each state that Company Setup's state page offers, added to the company as its Add does (the
  ''' state, then its taxes): a new employee living there, single with one allowance (Arizona: 10%) and paid
  ''' 1,000.00 a week, has the state's income tax withheld from the pay through clsPy.Calculate. Only the codes
  ''' the tax schedules hold nothing for come to 0: no tax on wages (AK, FL, NH, NV, SD, TN, TX, WA,
  ''' WY), the military post codes (AE, AP) and the Virgin Islands.
  ''' </summary>
  <Fact>
  Public Sub EachStateOfTheCompanySetupWithholdsItsIncomeTax()
    OpenNewCompany("Fifty States Freight")
    Dim lo_Zero As New List(Of String)
    Using lo_Watch As New DialogWatch
      Dim la_States As String() = cGenB.StateNames(cEnumB.StateSet.Company_Level)
      For li_State As Integer = 1 To la_States.GetUpperBound(0)
        Dim ls_State As String = la_States(li_State).Substring(0, 2)
        modMain.go_Company.AddState(ls_State)
        RenbeTix.Database.cDbCompany.AddStateTaxes(modMain.go_Company.Connection, ls_State)
        Dim li_IdTax As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoDed WHERE Anchor = ? AND TaxState = ?", _
                                                                   CInt(cEnum.DedAnchor.Anchor90_WithholdingTax), ls_State))
        Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee(CStr(li_State), "Okafor", 25D, as_State:=ls_State)
        For Each lo_EmTax As clsEmDed In lo_Em.DedAL
          ' Arizona's share of the federal tax is kept where the allowances are, in ten-thousandths.
          If lo_EmTax.IdCoDed = li_IdTax Then lo_EmTax.ExemptionsA = If(ls_State = "AZ", 1000, 1)
        Next
        lo_Em.Save()

        Dim lo_Py As New clsPy(RunPay(lo_Em.Id, #1/6/2006#, 40D), True)
        Assert.Equal(1000D, lo_Py.GrossPay)
        If li_IdTax = 0 OrElse Ded(lo_Py, li_IdTax).Amount = 0D Then lo_Zero.Add(ls_State)
        ' Arizona's is 10% of the federal tax, worked out before it: 157.42 x 10%, cut to the cent.
        If ls_State = "AZ" Then Assert.Equal(15.74D, Ded(lo_Py, li_IdTax).Amount)
        ' Ohio's comes off the pay with the federal taxes (1,000 x 52 - 3,300: 157.42 a week).
        If ls_State = "OH" Then Assert.Equal(1000D - 157.42D - 62D - 14.5D - Ded(lo_Py, li_IdTax).Amount, lo_Py.NetPay)
      Next
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal({"AE", "AK", "AP", "FL", "NH", "NV", "SD", "TN", "TX", "VI", "WA", "WY"}, lo_Zero.ToArray())
    modMain.go_Company.Close()
  End Sub

  ''' <summary>
  ''' A state's program assessment, as the state's Add writes it for the company: Georgia's
  ''' administrative assessment (0.08% of wages up to 8,500, company paid) on two Georgia employees'
  ''' pays is that share of each one's wages up to the base, not the state's withholding.
  ''' </summary>
  <Fact>
  Public Sub AStatesProgramAssessmentIsItsRateOfTheWagesUpToItsWageBase()
    OpenNewCompany("Savannah Looms")
    modMain.go_Company.AddState("GA")
    RenbeTix.Database.cDbCompany.AddStateTaxes(modMain.go_Company.Connection, "GA")
    Dim li_AA As Integer = clsCoDed.GetId(cEnum.DedAnchor.State_GeorgiaAdmin, "GA")
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("31", "Okafor", 25D, as_State:="GA")
    Dim lo_Em2 As clsEm = ActivitiesMenuTests.NewHourlyEmployee("32", "Adeyemi", 150D, as_State:="GA")

    Assert.Equal(0.8D, Ded(New clsPy(RunPay(lo_Em.Id, #1/6/2006#, 40D), True), li_AA).Amount)
    Assert.Equal(4.8D, Ded(New clsPy(RunPay(lo_Em2.Id, #1/6/2006#, 40D), True), li_AA).Amount)
    ' Only 8,500 - 6,000 of the second 6,000 is under the base.
    Assert.Equal(2D, Ded(New clsPy(RunPay(lo_Em2.Id, #1/13/2006#, 40D), True), li_AA).Amount)
    modMain.go_Company.Close()
  End Sub

  ''' <summary>
  ''' Ohio added as Company Setup's state page adds it, its unemployment rate typed into the page's
  ''' grid (2.7%): each new Ohio employee's wages bear it up to Ohio's 9,000 wage base.
  ''' </summary>
  <Fact>
  Public Sub AStatesUnemploymentTaxIsTakenUpToItsWageBase()
    OpenNewCompany("Lorain Castings")
    modMain.go_Company.AddState("OH")
    RenbeTix.Database.cDbCompany.AddStateTaxes(modMain.go_Company.Connection, "OH")
    Dim lo_UI As New clsCoDed(clsCoDed.GetId(cEnum.DedAnchor.Anchor93_UnempInsemp, "OH"))
    lo_UI.Rate0 = 2.7D
    lo_UI.Rate1 = 2.7D
    lo_UI.Rate2 = 2.7D
    lo_UI.Rate3 = 2.7D
    lo_UI.Save()
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("9", "Okafor", 150D)

    Dim lo_First As New clsPy(RunPay(lo_Em.Id, #1/6/2006#, 40D), True)
    Assert.Equal(162D, Ded(lo_First, lo_UI.Id).Amount)
    ' Only 9,000 - 6,000 of the second 6,000 is under the base.
    Dim lo_Second As New clsPy(RunPay(lo_Em.Id, #1/13/2006#, 40D), True)
    Assert.Equal(81D, Ded(lo_Second, lo_UI.Id).Amount)
    modMain.go_Company.Close()
  End Sub

  ''' <summary>
  ''' A state's income tax at a rate withholds that share of the wage: the fixed-rate kind the
  ''' state's taxes carry besides the schedule (5% as they are written) and a tax added to the
  ''' company as a new tax starts (percent of gross) at 2%, on 600.00.
  ''' </summary>
  <Fact>
  Public Sub AStateIncomeTaxAtARateWithholdsThatShareOfTheWage()
    OpenNewCompany("Cuyahoga Printing")
    Dim lo_Fix As New clsCoDed(cEnum.TaxDed.Tax)
    lo_Fix.Title = "OH Income Tax Fixed Rate"
    lo_Fix.Abbreviation = "OH TxFix"
    lo_Fix.Anchor = cEnum.DedAnchor.Anchor92_WithholdingTaxFix
    lo_Fix.TaxState = "OH"
    lo_Fix.Calculation = cEnum.DedCalculation.AllowPercent
    lo_Fix.Rate0 = 5D
    lo_Fix.Save()
    Dim lo_New As New clsCoDed(cEnum.TaxDed.Tax)
    lo_New.Title = "Ohio Income Tax"
    lo_New.Abbreviation = "OH Tax"
    lo_New.TaxState = "OH"
    lo_New.Rate0 = 2D
    lo_New.Save()
    Dim li_IdFix As Integer = ActivitiesMenuTests.CoDed(lo_Fix.Title)
    Dim li_IdNew As Integer = ActivitiesMenuTests.CoDed(lo_New.Title)
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("8", "Okafor", 15D, 0, 1, _
        {New KeyValuePair(Of Integer, Decimal)(li_IdFix, 0D), New KeyValuePair(Of Integer, Decimal)(li_IdNew, 0D)})

    Dim lo_Py As New clsPy(RunPay(lo_Em.Id, #1/6/2006#, 40D), True)
    Assert.Equal(30D, Ded(lo_Py, li_IdFix).Amount)
    Assert.Equal(12D, Ded(lo_Py, li_IdNew).Amount)
    Assert.Equal(600D - 65.77D - 37.2D - 8.7D - 30D - 12D, lo_Py.NetPay)
    modMain.go_Company.Close()
  End Sub

  ''' <summary>
  ''' Each local tax formula the calculation carries (Indiana county, Ohio school district, New York
  ''' City, Yonkers resident and non-resident), given to an employee paid 600.00 a week with one
  ''' exemption, withholds through clsPy.Calculate. The Ohio school district at 1.5%:
  ''' (600 x 52 - 650) x 1.5% / 52 = 8.8125, which local taxes round to the dime.
  ''' </summary>
  <Fact>
  Public Sub EachLocalTaxFormulaWithholdsFromTheWage()
    OpenNewCompany("Riverbend Mills")
    Dim lo_Amounts As New Dictionary(Of cEnum.DedCalculation, Decimal)
    For Each le_Calc As cEnum.DedCalculation In {cEnum.DedCalculation.IN_County, cEnum.DedCalculation.OH_School, _
        cEnum.DedCalculation.NY_NewYorkResident, cEnum.DedCalculation.NY_YonkersResident, cEnum.DedCalculation.NY_YonkersNonResident}
      Dim lo_Tax As New clsCoDed(cEnum.TaxDed.LocalTax)
      lo_Tax.Title = "Local " & le_Calc.ToString()
      lo_Tax.Abbreviation = "Loc " & CInt(le_Calc)
      lo_Tax.Calculation = le_Calc
      lo_Tax.Rate0 = 1.5D
      lo_Tax.Save()
      Dim li_IdTax As Integer = ActivitiesMenuTests.CoDed(lo_Tax.Title)
      Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee(CStr(CInt(le_Calc)), "Okafor", 15D, 0, 1, {New KeyValuePair(Of Integer, Decimal)(li_IdTax, 0D)})
      lo_Em.DedAL.Cast(Of clsEmDed)().Single(Function(d) d.IdCoDed = li_IdTax).ExemptionsA = 1
      lo_Em.Save()
      lo_Amounts(le_Calc) = Ded(New clsPy(RunPay(lo_Em.Id, #1/6/2006#, 40D), True), li_IdTax).Amount
    Next
    Assert.Equal(8.8D, lo_Amounts(cEnum.DedCalculation.OH_School))
    Assert.Empty(lo_Amounts.Where(Function(p) p.Value <= 0D).Select(Function(p) p.Key))
    modMain.go_Company.Close()
  End Sub

  <Fact>
  Public Sub TaxesRoundHalfUpToTheCent()
    OpenNewCompany("Quayside Tools")
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("3", "Okafor", 15.325D)

    Dim lo_Py As New clsPy(RunPay(lo_Em.Id, #3/3/2006#, 40D), True)
    Assert.Equal(613D, lo_Py.GrossPay)
    ' 38.006 and 8.8885 go to 38.01 and 8.89.
    Assert.Equal(38.01D, Ded(lo_Py, ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Employee_Social_Security)).Amount)
    Assert.Equal(8.89D, Ded(lo_Py, ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Employee_Medicare)).Amount)
    ' 613 x 52 - 3,300 = 28,576: 735.00 + 15% of 18,576 = 3,521.40 / 52 = 67.7192 -> 67.72.
    Assert.Equal(67.72D, Ded(lo_Py, ActivitiesMenuTests.CoDed(cEnum.DedAnchor.Fed_Income_Tax)).Amount)
    modMain.go_Company.Close()
  End Sub

  <Fact>
  Public Sub StateTaxIsCutToTheCentUnlessTheStateRoundsIt()
    ' Ohio, weekly 613.00, one exemption: 613 x 52 - 650 = 31,226 a year through the 2006 table
    ' gives 985.26 / 52 = 18.9473 a week.
    Dim lo_Ded As New clsPyDed
    lo_Ded.TaxState = "OH"
    lo_Ded.Pot = 613D
    lo_Ded.ExemptionsA = 1
    lo_Ded.Round = False
    clsPy.CalculateDedState(lo_Ded, cEnum.Frequency.Weekly, 67.72D, 38.01D, 8.89D, 0D, #3/3/2006#)
    Assert.Equal(18.94D, lo_Ded.Amount)
    lo_Ded.Round = True
    clsPy.CalculateDedState(lo_Ded, cEnum.Frequency.Weekly, 67.72D, 38.01D, 8.89D, 0D, #3/3/2006#)
    Assert.Equal(18.95D, lo_Ded.Amount)
  End Sub

  <Fact>
  Public Sub ASalaryIsPaidAsItsAnnualBasisOverThePayPeriodsOfAYear()
    OpenNewCompany("Salaried")
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("200", "Okafor", 0D, 1, 0)
    Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Id FROM aCoInc WHERE Anchor = ?", modMain.go_Company.Connection)
    lo_Cmd.Parameters.AddWithValue("@Anchor", CInt(cEnum.IncAnchor.Salary))
    Dim lo_Salary As New clsEmInc(lo_Em.Id, CInt(lo_Cmd.ExecuteScalar()))
    lo_Salary.Basis = 52000D
    lo_Em.IncAL.Add(lo_Salary)
    lo_Em.Save()
    Dim lo_Py As New clsPy(New Date(2006, 1, 6), New Date(2005, 12, 31), New Date(2006, 1, 6), lo_Em.Id)
    lo_Py.Calculate(True)
    ' A weekly pay is 52,000 / 52.
    Assert.Equal(1000D, lo_Py.GrossPay)
  End Sub

  ''' <summary>
  ''' An income added to the company's list (clsCoInc as Setup > Income List > Add makes it), Mileage
  ''' at a fixed 45.00, is not counted toward the minimum wage, as the default incomes are not: a
  ''' 32-hour pay at 12.25 with it has nothing for the pay window's minimum wage check to question.
  ''' </summary>
  <Fact>
  Public Sub ANewIncomeIsNotCountedTowardTheMinimumWage()
    OpenNewCompany("Bayside Couriers")
    Dim lo_CoInc As New clsCoInc
    lo_CoInc.Title = "Mileage"
    lo_CoInc.Abbreviation = "Mileage"
    lo_CoInc.Calculation = cEnum.IncCalculation.Fixed
    lo_CoInc.Basis = 45D
    lo_CoInc.Save()
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("32", "Okafor", 12.25D)
    lo_Em.IncAL.Add(New clsEmInc(lo_Em.Id, lo_CoInc.Id))
    lo_Em.Save()
    Dim lo_Py As New clsPy(#1/6/2006#, #12/31/2005#, #1/6/2006#, lo_Em.Id)
    For Each lo_Inc As clsPyInc In lo_Py.IncAL
      If lo_Inc.Anchor = cEnum.IncAnchor.RegularWages Then lo_Inc.Hours = 32D
    Next
    lo_Py.Calculate(True)
    Assert.Equal(32D * 12.25D + 45D, lo_Py.GrossPay)
    Assert.Equal(0D, lo_Py.MinWage)
    modMain.go_Company.Close()
  End Sub

  <Fact>
  Public Sub APayForAnEmployeeNotOnFileIsRefusedAndNothingIsSaved()
    OpenNewCompany("Granite Works")
    Assert.ThrowsAny(Of Exception)(Function() New clsPy(#1/6/2006#, #12/31/2005#, #1/6/2006#, 999))
    modMain.go_Company.Command.CommandText = "SELECT COUNT(*) FROM aPy"
    Assert.Equal(0, CInt(modMain.go_Company.Command.ExecuteScalar()))
    modMain.go_Company.Close()
  End Sub

  ''' <summary>
  ''' A garnishment (008's default, a percent of the pay after deductions) is taken from what is left
  ''' once the employee's other deductions are out: 25% of 600.00 less 20.00 of union dues.
  ''' </summary>
  <Fact>
  Public Sub AGarnishmentIsTakenFromThePayLeftAfterTheOtherDeductions()
    OpenNewCompany("Millbrook Joinery")
    Dim li_Garnishment As Integer = ActivitiesMenuTests.CoDed("Garnishment")
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("5", "Okafor", 15D, 0, 1, {
        New KeyValuePair(Of Integer, Decimal)(ActivitiesMenuTests.CoDed("Union Dues"), 20D),
        New KeyValuePair(Of Integer, Decimal)(li_Garnishment, 0D)})
    lo_Em.DedAL.Cast(Of clsEmDed)().Single(Function(d) d.IdCoDed = li_Garnishment).Rate = 25D
    lo_Em.Save()

    Dim lo_Py As New clsPy(RunPay(lo_Em.Id, #1/6/2006#, 40D), True)
    Assert.Equal(145D, Ded(lo_Py, li_Garnishment).Amount)
    Assert.Equal(600D - 65.77D - 37.2D - 8.7D - 20D - 145D, lo_Py.NetPay)
    modMain.go_Company.Close()
  End Sub

  ''' <summary>
  ''' A loaded pay keeps its own pay date when another pay is loaded after it, and saving it again
  ''' writes that date back. Without the clsPy.vb fix (md_PayDate Shared) PayDate returns 1/13/2006,
  ''' the second pay's date, and the Save would move the first pay to that date.
  ''' </summary>
  <Fact>
  Public Sub APayKeepsItsOwnPayDateWhenAnotherPayIsLoaded()
    OpenNewCompany("Maple Row Bakery")
    Dim lo_Em As clsEm = ActivitiesMenuTests.NewHourlyEmployee("41", "Okafor", 15D)
    Dim lo_First As New clsPy(RunPay(lo_Em.Id, #1/6/2006#, 40D), True)
    Dim lo_Second As New clsPy(RunPay(lo_Em.Id, #1/13/2006#, 40D), True)
    Assert.Equal(#1/13/2006#, lo_Second.PayDate)
    Assert.Equal(#1/6/2006#, lo_First.PayDate)
    lo_First.Save()
    Dim lo_Cmd As New OleDb.OleDbCommand("SELECT PayDate FROM aPy WHERE Id = ?", modMain.go_Company.Connection)
    lo_Cmd.Parameters.AddWithValue("@Id", lo_First.Id)
    Assert.Equal(#1/6/2006#, CDate(lo_Cmd.ExecuteScalar()))
    modMain.go_Company.Close()
  End Sub

  ''' <summary>
  ''' Massachusetts deducts the year's social security and Medicare only up to 2,000: with 1,950.00
  ''' already deducted, this week's 62.00 + 14.50 leaves room for 50.00, so a 1,000.00 week with one
  ''' exemption withholds (1,000 - 50 - (1,000 + 2,850) / 52) x 5.3 % = 46.43. Without the clsPy.StateTaxCalculation.vb
  ''' fix the deduction is the excess over 2,000 (26.50) and the tax comes out 47.67.
  ''' </summary>
  <Fact>
  Public Sub MassachusettsDeductsOnlyTheRoomLeftUnderItsFicaAndMedicareLimit()
    Dim lo_Ded As New clsPyDed()
    lo_Ded.TaxState = "MA"
    lo_Ded.Pot = 1000D
    lo_Ded.MaritalStatus = 0
    lo_Ded.ExemptionsA = 1
    lo_Ded.Round = True
    clsPy.CalculateDedState(lo_Ded, cEnum.Frequency.Weekly, 0D, 62D, 14.5D, 1950D, #6/30/2006#)
    Assert.Equal(46.43D, lo_Ded.Amount)
  End Sub

End Class
