Imports System.Xml
Imports RenbeTix.Common
Imports PrivaDex

''' <summary>
''' 016 PrivaDex, the programming interface: a caller opens a company that the program made (a
''' common database and a company database created by 008, with the settings the setup program
''' saves to the registry through cProgram.SavePersistedData), adds employees and recipients, pays
''' them from XML documents and reads the reports. PrivaDex and the N06S business classes share
''' N06S's globals, so these tests run one at a time with the other tests of those globals.
''' </summary>
<Collection("N06S globals")>
Public Class PrivaDexTests

  Private Const PayDate As Date = #6/30/2006#
  Private Const PeriodStart As Date = #6/24/2006#
  Private Const YearStart As Date = #1/1/2006#
  Private Const YearEnd As Date = #12/31/2006#

  ''' <summary>
  ''' A new common database and company, made as the programs make them (008's databases, the
  ''' company stamped with the program's version and listed in the common database), with the
  ''' program settings in the registry where PrivaDex reads them. Returns the company's file spec.
  ''' </summary>
  Private Shared Function NewCompany(ByVal as_Name As String) As String
    Dim lo_Program As New cProgram
    Dim ls_FileSpec As String

    lo_Program.Persisted.Provider = cEnumB.Provider.JET
    lo_Program.Persisted.JETCommonFolder = CommonTests.NewCommonFolder()
    Assert.True(lo_Program.SetCmnConnection())
    ls_FileSpec = System.IO.Path.Combine(lo_Program.Persisted.JETCommonFolder, as_Name.Replace(" ", ""))
    Assert.Equal(cEnumB.NewCoStatus.OK, New RenbeTix.Database.cDbCompany().CreateJet(as_Name, lo_Program.Version, ls_FileSpec))
    RenbeTix.Company.cCo.AddToCmn(as_Name, ls_FileSpec, 0, lo_Program.Connection)
    ' Other test classes save the settings file beside the test host at the same time.
    For li_Try As Integer = 1 To 10
      Try
        lo_Program.SavePersistedData()
        Exit For
      Catch ex As System.IO.IOException When li_Try < 10
        Threading.Thread.Sleep(200)
      End Try
    Next
    Return ls_FileSpec
  End Function

  ''' <summary>
  ''' The company opened by its file, with one employee (123-45-6789, Rg Wages) and one 1099-MISC
  ''' recipient (987-65-4321).
  ''' </summary>
  Private Shared Function CompanyWithPeople(ByVal as_Name As String) As PrivaDex.Company
    Dim lo_Co As New PrivaDex.Company(NewCompany(as_Name))
    Dim lo_Em As New Employee()
    lo_Em.FirstName = "Ada"
    lo_Em.LastName = "Okafor"
    lo_Em.SSAN = "123456789"
    lo_Em.Save()
    Dim lo_Rc As New Recipient(ppxEnum.FormType.MISC)
    lo_Rc.FirstName = "Lee"
    lo_Rc.LastName = "Park"
    lo_Rc.SSAN = "987-65-4321"
    lo_Rc.Save()
    Return lo_Co
  End Function

  Private Shared Function PayDoc(ByVal as_Records As String) As XmlDocument
    Dim lo_Doc As New XmlDocument
    lo_Doc.LoadXml("<Pay><MetaData><Version>1.0</Version></MetaData>" & as_Records & "</Pay>")
    Return lo_Doc
  End Function

  Friend Shared Function EmployeeHours(ByVal as_SSAN As String, ByVal as_Hours As String, ByVal as_Rate As String) As XmlDocument
    Return PayDoc("<Payroll_Record><Employee_SSAN>" & as_SSAN & "</Employee_SSAN><Income_Hourly>" & _
      "<Income_Abbreviation>Rg Wages</Income_Abbreviation><Income_Hours>" & as_Hours & "</Income_Hours>" & _
      "<Income_Rate>" & as_Rate & "</Income_Rate></Income_Hourly></Payroll_Record>")
  End Function

  Private Shared Function RecipientAmount(ByVal as_SSAN As String, ByVal as_Amount As String) As XmlDocument
    Return PayDoc("<Form1099_Record><Recipient_SSAN>" & as_SSAN & "</Recipient_SSAN><Compensation_Amount>" & _
      "<Compensation_Abbreviation>Non Em</Compensation_Abbreviation><Compensation_Amount>" & as_Amount & _
      "</Compensation_Amount></Compensation_Amount></Form1099_Record>")
  End Function

  Private Shared Function Column(ByVal ao_Ds As DataSet, ByVal as_Column As String) As List(Of String)
    Dim lo_List As New List(Of String)
    For Each lo_Row As DataRow In ao_Ds.Tables(0).Rows
      lo_List.Add(lo_Row(as_Column).ToString)
    Next
    Return lo_List
  End Function

  <Fact>
  Public Sub OpensACompanyByIdFileAndNameAndSavesItsAddress()
    Dim ls_FileSpec As String = NewCompany("Lakeview Dental Group")

    Dim lo_Co As New PrivaDex.Company(ls_FileSpec)
    Assert.True(lo_Co.IsOpen)
    Assert.Equal("Lakeview Dental Group", lo_Co.Name)
    lo_Co.Street1 = "40 Shore Rd"
    lo_Co.State = "Ohio"
    lo_Co.PostalCode = "441011234"
    lo_Co.Save()
    lo_Co.Close()
    Assert.False(lo_Co.IsOpen)

    ' The common database lists the company; its Id and name open it again.
    Dim lo_List As DataSet = PrivaDex.Company.GetCompanies()
    Assert.Equal(1, lo_List.Tables("Company").Rows.Count)
    Dim li_Id As Integer = CInt(lo_List.Tables("Company").Rows(0)("Id"))
    Dim lo_ById As New PrivaDex.Company(li_Id)
    Assert.Equal("40 Shore Rd", lo_ById.Street1)
    Assert.Equal("Oh", lo_ById.State)
    Assert.Equal("44101-1234", lo_ById.PostalCode)
    lo_ById.Close()
    Dim lo_ByName As New PrivaDex.Company("Lakeview", False)
    Assert.Equal("Lakeview Dental Group", lo_ByName.Name)
    Assert.Equal("40 Shore Rd", lo_ByName.Street1)
  End Sub

  <Fact>
  Public Sub ListsTheOpenCompanysIncomesTaxesDeductionsLeavesAnd1099Items()
    Dim lo_Co As New PrivaDex.Company(NewCompany("Birch Street Bakery"))

    Assert.Contains("Rg Wages", Column(PrivaDex.Company.GetIncomes(), "Abbreviation"))
    Assert.Contains("FICA-E", Column(PrivaDex.Company.GetTaxes(), "Abbreviation"))
    Assert.DoesNotContain("401k-E", Column(PrivaDex.Company.GetTaxes(), "Abbreviation"))
    Assert.Contains("401k-E", Column(PrivaDex.Company.GetDeductions(), "Abbreviation"))
    Assert.Contains("Vac", Column(PrivaDex.Company.GetLeaves(), "Abbreviation"))
    Assert.Contains("Non Em", Column(PrivaDex.Company.Get1099Compensations(), "Abbreviation"))
    Assert.Contains("Fed Back", Column(PrivaDex.Company.Get1099Taxes(), "Abbreviation"))

    ' Without an open company the lists refuse.
    lo_Co.Close()
    Assert.Throws(Of CompanyNotOpenException)(Function() PrivaDex.Company.GetIncomes())
  End Sub

  <Fact>
  Public Sub AddsAnEmployeeWithTheCompanysDefaultIncomes()
    Dim lo_Co As New PrivaDex.Company(NewCompany("Harbor Tool Works"))
    Dim lo_Em As New Employee()
    lo_Em.FirstName = "Ada"
    lo_Em.LastName = "Okafor"
    lo_Em.SSAN = "123456789"
    lo_Em.City = "Toledo"
    lo_Em.Save()
    Assert.NotEqual(0, lo_Em.Id)

    Dim lo_Found As New Employee("123-45-6789")
    Assert.Equal(lo_Em.Id, lo_Found.Id)
    Assert.Equal("Okafor", lo_Found.LastName)
    Assert.Equal("Toledo", lo_Found.City)
    Assert.Contains("Regular Hourly Wages", Column(lo_Found.Incomes, "Title"))
    Assert.Contains("Okafor", Column(Employee.GetEmployees(), "LastName"))

    ' An employee needs a last name.
    Dim lo_NoName As New Employee()
    lo_NoName.FirstName = "Cher"
    Assert.Throws(Of NoLastNameException)(Sub() lo_NoName.Save())
  End Sub

  <Fact>
  Public Sub AddsARecipientAndFindsItByItsNumber()
    Dim lo_Co As New PrivaDex.Company(NewCompany("Pine Ridge Farms"))
    Dim lo_Rc As New Recipient(ppxEnum.FormType.MISC)
    lo_Rc.FirstName = "Lee"
    lo_Rc.LastName = "Park"
    lo_Rc.SSAN = "987654321"
    lo_Rc.Save()
    Assert.NotEqual(0, lo_Rc.Id)

    Dim lo_Found As New Recipient("987-65-4321")
    Assert.Equal(lo_Rc.Id, lo_Found.Id)
    Assert.Equal("Park", lo_Found.LastName)
    Assert.Equal(ppxEnum.FormType.MISC, lo_Found.FormType)
    Assert.Contains("Park", Column(Recipient.GetRecipients(), "LastName"))
    Assert.Throws(Of RecipientNotFoundException)(Function() New Recipient("111-22-3333"))
  End Sub

  <Fact>
  Public Sub AddsADepartmentThatAPayIsBookedTo()
    Dim lo_Co As PrivaDex.Company = CompanyWithPeople("Delta Warehousing")
    Dim lo_Dp As New Department()
    lo_Dp.Title = "Shipping and Receiving Department, North Dock"
    lo_Dp.Abbreviation = "SHIPPING-N"
    lo_Dp.Save()

    Dim lo_Found As New Department("SHIPPING")
    Assert.Equal(lo_Dp.Id, lo_Found.Id)
    Assert.Equal("Shipping and Receiving Departm", lo_Found.Title)
    Assert.Contains("SHIPPING", Column(Department.GetDepartments(), "Abbreviation"))
    Assert.Throws(Of DepartmentNotFoundException)(Function() New Department("NODEPT"))

    Dim lo_Doc As XmlDocument = EmployeeHours("123-45-6789", "10", "15")
    Dim lo_Dept As XmlElement = lo_Doc.CreateElement("Department_Abbreviation")
    lo_Dept.InnerText = "shipping"
    lo_Doc.SelectSingleNode("//Payroll_Record").AppendChild(lo_Dept)
    Assert.True(CBool(Payroll.PayEmployees(lo_Doc, PayDate, PeriodStart, PayDate, ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))
    Dim lo_Cmd As New System.Data.OleDb.OleDbCommand("SELECT IdDp FROM aPy", N06S.modMain.go_Company.Connection)
    Assert.Equal(lo_Dp.Id, CInt(lo_Cmd.ExecuteScalar()))
  End Sub

  <Fact>
  Public Sub PaysEmployeesAndSkipsOrDoublesUpAnExistingPay()
    Dim lo_Co As PrivaDex.Company = CompanyWithPeople("Maple Freight")

    Dim lo_Result As DataRow = Payroll.PayEmployees(EmployeeHours("123-45-6789", "40", "20.50"), PayDate, PeriodStart, PayDate, _
      ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)
    Assert.True(CBool(lo_Result("Paid")))
    ' The net pay is the wages less the federal taxes a new employee starts with.
    Assert.Equal(628.98D, CDec(lo_Result("Net")))
    Assert.Equal("None", lo_Result("Problem"))

    ' Paid already on this date: Skip leaves it, DoubleUp adds a second pay.
    lo_Result = Payroll.PayEmployees(EmployeeHours("123-45-6789", "8", "20"), PayDate, PeriodStart, PayDate, _
      ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)
    Assert.False(CBool(lo_Result("Paid")))
    Assert.Equal(New List(Of String) From {"628.98"}, Column(Report.PayrollRecords(PayDate, PayDate), "NetPay"))
    lo_Result = Payroll.PayEmployees(EmployeeHours("123-45-6789", "8", "20"), PayDate, PeriodStart, PayDate, _
      ppxEnum.ExistingRecordOption.DoubleUp).Tables("Result").Rows(0)
    Assert.True(CBool(lo_Result("Paid")))
    Assert.Equal(New List(Of String) From {"628.98", "136.86"}, Column(Report.PayrollRecords(PayDate, PayDate), "NetPay"))
  End Sub

  <Fact>
  Public Sub PaysRecipientsAndSkipsOrDoublesUpAnExistingPayment()
    Dim lo_Co As PrivaDex.Company = CompanyWithPeople("Cedar Consulting")

    Dim lo_Result As DataRow = Payroll.PayRecipients(RecipientAmount("987654321", "500"), PayDate, PeriodStart, PayDate, _
      ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)
    Assert.True(CBool(lo_Result("Paid")))
    Assert.Equal(500D, CDec(lo_Result("Net")))

    lo_Result = Payroll.PayRecipients(RecipientAmount("987654321", "75"), PayDate, PeriodStart, PayDate, _
      ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)
    Assert.False(CBool(lo_Result("Paid")))
    Assert.Equal(New List(Of String) From {"500"}, Column(Report.Form1099Records(PayDate, PayDate), "NetPay"))
    lo_Result = Payroll.PayRecipients(RecipientAmount("987654321", "75"), PayDate, PeriodStart, PayDate, _
      ppxEnum.ExistingRecordOption.DoubleUp).Tables("Result").Rows(0)
    Assert.True(CBool(lo_Result("Paid")))
    Assert.Equal(New List(Of String) From {"500", "75"}, Column(Report.Form1099Records(PayDate, PayDate), "NetPay"))
  End Sub

  <Fact>
  Public Sub ReportsListPayDatesRecordsSummaryAndDetail()
    Dim lo_Co As PrivaDex.Company = CompanyWithPeople("Summit Roofing")
    Payroll.PayEmployees(EmployeeHours("123-45-6789", "40", "20"), PayDate, PeriodStart, PayDate, ppxEnum.ExistingRecordOption.Skip)
    Payroll.PayEmployees(EmployeeHours("123-45-6789", "10", "20"), #7/7/2006#, #7/1/2006#, #7/7/2006#, ppxEnum.ExistingRecordOption.Skip)
    Payroll.PayRecipients(RecipientAmount("987-65-4321", "500"), PayDate, PeriodStart, PayDate, ppxEnum.ExistingRecordOption.Skip)

    Assert.Equal(2, Report.PayrollDates().Tables("PayDate").Rows.Count)
    Assert.Equal(1, Report.Form1099Dates().Tables("PayDate").Rows.Count)
    Dim lo_Record As DataRow = Report.PayrollRecords(YearStart, #7/1/2006#).Tables("Record").Rows(0)
    Assert.Equal("Okafor", lo_Record("LastName"))
    Assert.Equal(615.51D, CDec(lo_Record("NetPay")))
    Assert.Equal("Park", Report.Form1099Records(YearStart, YearEnd).Tables("Record").Rows(0)("LastName"))

    ' The summary books each income and the net pay of both pays and the 1099 payment.
    Dim lo_Summary As DataTable = Report.Summary(YearStart, YearEnd, True, True, True, True).Tables("Summary")
    Dim lc_Wages As Decimal = 0
    Dim lc_Net As Decimal = 0
    For Each lo_Row As DataRow In lo_Summary.Rows
      If lo_Row("Abbreviation").ToString = "Rg Wages" Then lc_Wages += CDec(lo_Row("Debit"))
      If lo_Row("Abbreviation").ToString = "Net Pay" Then lc_Net += CDec(lo_Row("Credit"))
    Next
    Assert.Equal(1000D, lc_Wages)
    Assert.Equal(1284.92D, lc_Net)
    ' Without the 1099 payments only the payroll stays.
    Assert.DoesNotContain("Non Em", Column(Report.Summary(YearStart, YearEnd, True, True, True, False), "Abbreviation"))

    Dim lo_Detail As DataTable = Report.Detail(PayDate, PayDate, True, True, True, True).Tables("Detail")
    Assert.Contains("Okafor", Column(Report.Detail(PayDate, PayDate, True, True, True, True), "LastName"))
    Assert.Contains("Non Em", Column(Report.Detail(PayDate, PayDate, True, True, True, True), "Abbreviation"))
    ' Wages and net pay, the 1099 compensation and its net, and nine rows of the pay's federal
    ' taxes (the employee's and the company's, which a new employee starts with).
    Assert.Equal(13, lo_Detail.Rows.Count)
  End Sub

  <Fact>
  Public Sub RefusesAnUnknownCompanyEmployeeAndPayDate()
    Dim ls_FileSpec As String = NewCompany("Granite Masonry")

    ' A company that cannot be opened has no version to pass the version check.
    Assert.Throws(Of CompanyVersionException)(Function() New PrivaDex.Company("No Such Company", True))
    Assert.True(New PrivaDex.Company(ls_FileSpec).IsOpen)

    Assert.Throws(Of EmployeeNotFoundException)(Function() New Employee("555-44-3333"))
    Assert.Throws(Of EmployeeNotFoundException)(Function() New Employee(4242))
    ' A pay date outside the program's year.
    Assert.Throws(Of PayDateInvalidException)(Function() Payroll.PayEmployees(EmployeeHours("123-45-6789", "1", "1"), _
      #1/5/2007#, #1/1/2007#, #1/5/2007#, ppxEnum.ExistingRecordOption.Skip))
    Assert.Throws(Of PayDateInvalidException)(Function() Payroll.PayRecipients(RecipientAmount("987-65-4321", "1"), _
      #1/5/2007#, #1/1/2007#, #1/5/2007#, ppxEnum.ExistingRecordOption.Skip))
    ' A pay record for nobody in the company is reported, not paid.
    Dim lo_Result As DataRow = Payroll.PayEmployees(EmployeeHours("555-44-3333", "1", "1"), PayDate, PeriodStart, PayDate, _
      ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)
    Assert.False(CBool(lo_Result("Paid")))
    Assert.Equal("ERROR: No employee matching social security number - 555-44-3333", lo_Result("Problem"))
    Assert.Equal(0, Report.PayrollDates().Tables("PayDate").Rows.Count)
  End Sub

  ''' <summary>
  ''' A leave-used record whose start date cannot be read is reported for that pay, not thrown out
  ''' of the whole import.
  ''' </summary>
  <Fact>
  Public Sub ReportsALeaveUsedDateThatCannotBeRead()
    Dim lo_Co As PrivaDex.Company = CompanyWithPeople("Birch Landscaping")
    Dim lo_Doc As XmlDocument = PayDoc("<Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN><Income_Hourly>" & _
      "<Income_Abbreviation>Rg Wages</Income_Abbreviation><Income_Hours>40</Income_Hours><Income_Rate>20</Income_Rate></Income_Hourly>" & _
      "<Leave_Used><Leave_Used_Abbreviation>Vacation</Leave_Used_Abbreviation><Leave_Used_Amount>8</Leave_Used_Amount>" & _
      "<Leave_Used_DateStarted>next Tuesday</Leave_Used_DateStarted></Leave_Used></Payroll_Record>")
    Dim lo_Result As DataRow = Payroll.PayEmployees(lo_Doc, PayDate, PeriodStart, PayDate, _
      ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)
    Assert.False(CBool(lo_Result("Paid")))
    Assert.Equal("ERROR: Invalid leave start date - VACATION", lo_Result("Problem"))
    Assert.Equal(0, Report.PayrollDates().Tables("PayDate").Rows.Count)
    lo_Co.Close()
  End Sub

  ''' <summary>
  ''' A 1099 payment with federal backup withholding: the detail report types the withheld tax's row
  ''' as a Form 1099 tax. Without the fix in Report.vb, the row has no type.
  ''' </summary>
  <Fact>
  Public Sub DetailReportTypesA1099PaymentsWithheldTax()
    Dim lo_Co As PrivaDex.Company = CompanyWithPeople("Alder Surveying")
    Dim lo_Rc As New N06S.clsRc(New Recipient("987-65-4321").Id)
    Dim lo_Cmd As New System.Data.OleDb.OleDbCommand("SELECT Id FROM aCoTax WHERE Abbreviation = 'Fed Back'", N06S.modMain.go_Company.Connection)
    lo_Rc.TaxAL.Add(New N06S.clsRcTax(lo_Rc.Id, CInt(lo_Cmd.ExecuteScalar()), cEnum.Form1099Type.MISC))
    lo_Rc.Save()
    Dim lo_Doc As XmlDocument = RecipientAmount("987-65-4321", "500")
    lo_Doc.SelectSingleNode("//Form1099_Record").InnerXml &= "<Tax><Tax_Abbreviation>Fed Back</Tax_Abbreviation><Tax_Amount>50</Tax_Amount></Tax>"
    Assert.True(CBool(Payroll.PayRecipients(lo_Doc, PayDate, PeriodStart, PayDate, ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))
    Dim lo_Tax As DataRow = Report.Detail(PayDate, PayDate, False, False, False, True).Tables("Detail").Select("Abbreviation = 'Fed Back'").Single()
    Assert.Equal(CObj(CInt(ppxEnum.ReportingType.TaxDeduction_1099)), lo_Tax("Type"))
    lo_Co.Close()
  End Sub

End Class
