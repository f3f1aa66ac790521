Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' 014 N06P, File > Export and File > Import: a paid payroll exported through frmExFile to a
''' format's file with the accounts set up for it, and files made by hand imported.
''' </summary>
<Collection("N06S globals")>
Public Class ExportImportTests
  Implements IDisposable

  ''' <summary>
  ''' The export and import logs stay open in the main window's report window; each test leaves the
  ''' program with its windows closed, as the next menu item needs.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    SetupMenuTests.CloseWindows()
  End Sub


  ''' <summary>
  ''' File > Export > Payroll Data lists each format once by its name; the format's item, then OK,
  ''' opens its export.
  ''' </summary>
  Friend Shared Function OpenExport(ByVal as_Title As String) As RenbeTix.frmExFile
    RenbeTix.modMain.fMain.mnuExportPayroll.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmExSel = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmExSel)().Single()
    Dim la_Titles As String() = lo_Sel.lst.Items.Cast(Of cListItem)().Select(Function(i) i.Display).ToArray()
    Assert.True(la_Titles.All(Function(t) t <> "") AndAlso la_Titles.Distinct().Count() = la_Titles.Length, String.Join("|", la_Titles))
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = as_Title)
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Return RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmExFile)().Single()
  End Function

  <Fact>
  Public Sub ExportsAPayrollToQuickBooksWithItsAccountsAndAmounts()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Juniper Print Shop")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "payroll.iif")

    ' The account setup as frmExAccounts saves it: the payroll list of the format, the wages' and the
    ' employer social security's expense accounts typed in.
    Dim lo_Ex As New N06S.clsEx(cEnumB.ExIdentifier.Quickbooks)
    lo_Ex.FillAccounts(cEnumB.ExCategory.Py, cEnumB.ExModifier.Line)
    For Each lo_Account As N06S.clsExAccount In lo_Ex.PyAL
      If lo_Account.Title = "Regular Hourly Wages" Then lo_Account.Account = "Wages Expense"
      If lo_Account.Title = "Social Security - Company" AndAlso lo_Account.Family = cEnum.ExFamily.CoDed Then lo_Account.Account = "Payroll Tax Expense"
    Next
    lo_Ex.Save()

    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmExFile = OpenExport("QuickBooks")
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #6/1/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
      ' The export log follows in the report preview; what it shows is not the export's result.
    End Using

    Dim la_Lines As String() = File.ReadAllLines(ls_File)
    Assert.Equal("!TRNS" & vbTab & "TRNSTYPE" & vbTab & "DATE" & vbTab & "ACCNT", String.Join(vbTab, la_Lines(0).Split(CChar(vbTab)).Take(4)))
    ' One check a pay: the bank account credited with the net pay (the wages less the federal taxes a
    ' new employee starts with), wages debited to their account.
    Dim la_Checks = la_Lines.Where(Function(l) l.StartsWith("TRNS" & vbTab & "CHECK")).Select(Function(l) l.Split(CChar(vbTab))).ToList()
    Assert.Equal(2, la_Checks.Count)
    Assert.Equal({"06/16/06", "06/30/06"}, la_Checks.Select(Function(a) a(2)).ToArray())
    Assert.All(la_Checks, Sub(a) Assert.Equal("-615.51", a(5)))
    Assert.Contains("SPL" & vbTab & "CHECK" & vbTab & "06/30/06" & vbTab & "Wages Expense" & vbTab & "800.00", la_Lines)
    ' The check's splits, the wages less the taxes withheld, add up to its net pay; the employer's social
    ' security, Medicare and FUTA are journal entries of their own, debited to their expense accounts.
    Assert.Equal(615.51, la_Lines.SkipWhile(Function(l) Not l.StartsWith("TRNS" & vbTab & "CHECK")).Skip(1).TakeWhile(Function(l) l <> "ENDTRNS").Sum(Function(l) Val(l.Split(CChar(vbTab)).Last())), 2)
    Assert.Equal({"49.60", "11.60", "6.40", "49.60", "11.60", "6.40"}, la_Lines.Where(Function(l) l.StartsWith("TRNS" & vbTab & "GENERAL JOURNAL")).Select(Function(l) l.Split(CChar(vbTab)).Last()).ToArray())
    Assert.Contains("TRNS" & vbTab & "GENERAL JOURNAL" & vbTab & "06/30/06" & vbTab & "Payroll Tax Expense" & vbTab & " " & vbTab & "49.60", la_Lines)
    Assert.Equal(la_Lines.Count(Function(l) l.StartsWith("TRNS" & vbTab)), la_Lines.Count(Function(l) l = "ENDTRNS"))
  End Sub

  ''' <summary>
  ''' A pay with 100.00 of Fringe Benefits, non-monetary: the Setup Accounts list of QuickBooks, GLS
  ''' Detail, Peachtree and Charter holds the income's credit row beside its debit row, and each
  ''' export posts the 100.00 credit on that account, balanced, with no missing account in its log.
  ''' </summary>
  <Fact>
  Public Sub ExportsANonMonetaryIncomesCreditToItsSetupAccount()
    Dim ls_Folder As String = Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Birch Lane Bakery"))
    Dim lo_Em As New N06S.clsEm(CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aEm")))
    lo_Em.IncAL.Add(New N06S.clsEmInc(lo_Em.Id, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.FringeBenefits)))))
    lo_Em.Save()
    Dim lo_Doc As New Xml.XmlDocument
    lo_Doc.LoadXml("<Pay><MetaData><Version>1.0</Version></MetaData><Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN>" & _
      "<Income_Hourly><Income_Abbreviation>Rg Wages</Income_Abbreviation><Income_Hours>40</Income_Hours><Income_Rate>20</Income_Rate></Income_Hourly>" & _
      "<Income_Amount><Income_Abbreviation>Benefits</Income_Abbreviation><Income_Amount>100</Income_Amount></Income_Amount></Payroll_Record></Pay>")
    Assert.True(CBool(PrivaDex.Payroll.PayEmployees(lo_Doc, #7/14/2006#, #7/1/2006#, #7/14/2006#, _
      PrivaDex.ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))

    For Each lo_Format In {New With {.Id = cEnumB.ExIdentifier.QuickBooks, .Title = "QuickBooks", .File = "payroll.iif"},
                           New With {.Id = cEnumB.ExIdentifier.GenericGLS_Detail, .Title = "Generic GLS - Detail", .File = "gl.csv"},
                           New With {.Id = cEnumB.ExIdentifier.PeachTree, .Title = "Peachtree Accounting", .File = "peachtree.csv"},
                           New With {.Id = cEnumB.ExIdentifier.Charter, .Title = "Charter Software", .File = "charter.txt"}}
      ' Setup Accounts: every row filled, the Fringe Benefits credit row with its clearing account.
      Dim lo_Ex As New N06S.clsEx(lo_Format.Id)
      lo_Ex.FillAccounts(cEnumB.ExCategory.Py, If(lo_Format.Id = cEnumB.ExIdentifier.Charter, cEnumB.ExModifier.ByAccount, cEnumB.ExModifier.Line))
      Dim lo_Fringe = lo_Ex.PyAL.Cast(Of N06S.clsExAccount)().Where(Function(a) a.Title = "Fringe Benefits").ToList()
      Assert.Equal(2, lo_Fringe.Count)
      For Each lo_Account As N06S.clsExAccount In lo_Ex.PyAL
        lo_Account.Account = "GL " & lo_Account.Title
      Next
      lo_Fringe.Single(Function(a) a.Family <> cEnum.ExFamily.Inc).Account = "Fringe Clearing"
      lo_Ex.Save()
      ' Each format exports the pay, whichever exported it before.
      lo_Ex.SaveSetting("Include All Items", "1")

      Dim ls_File As String = Path.Combine(ls_Folder, lo_Format.File)
      Using lo_Watch As New DialogWatch
        Dim lo_Form As RenbeTix.frmExFile = OpenExport(lo_Format.Title)
        lo_Form.txtFile.Text = ls_File
        lo_Form.dtpStart.Value = #7/1/2006#
        lo_Form.dtpEnd.Value = #7/31/2006#
        lo_Form.btnCreate.PerformClick()
        Application.DoEvents()
      End Using
      Assert.Empty(ExportLogMissing())
      SetupMenuTests.CloseWindows()

      Dim la_Lines As String() = File.ReadAllLines(ls_File)
      Select Case lo_Format.Id
        Case cEnumB.ExIdentifier.QuickBooks
          ' The check's splits, the fringe's 100.00 and its -100.00 among them, add up to its amount.
          Assert.Contains("SPL" & vbTab & "CHECK" & vbTab & "07/14/06" & vbTab & "Fringe Clearing" & vbTab & "-100.00", la_Lines)
          Dim la_Check As String() = la_Lines.SkipWhile(Function(l) Not l.StartsWith("TRNS" & vbTab & "CHECK")).TakeWhile(Function(l) l <> "ENDTRNS").ToArray()
          Assert.Equal(-Val(la_Check(0).Split(CChar(vbTab))(5)), la_Check.Skip(1).Sum(Function(l) Val(l.Split(CChar(vbTab)).Last())), 2)
        Case cEnumB.ExIdentifier.GenericGLS_Detail
          Assert.Contains(la_Lines, Function(l) l.StartsWith("""Fringe Clearing"",""07/14/06"","""",""100.00"",""Fringe Benefits"""))
          Dim la_Rows = la_Lines.Select(Function(l) l.Split(","c).Select(Function(f) f.Trim(""""c)).ToArray()).Where(Function(a) a.Length > 3 AndAlso a(1) = "07/14/06").ToList()
          Assert.Equal(la_Rows.Sum(Function(a) Val(a(2))), la_Rows.Sum(Function(a) Val(a(3))), 2)
        Case cEnumB.ExIdentifier.Charter
          Assert.Equal("-100.00", la_Lines(Array.IndexOf(la_Lines, "Fringe Clearing") + 1))
          Assert.Equal(0, Enumerable.Range(0, CInt(la_Lines(3))).Sum(Function(i) Val(la_Lines(5 + 2 * i))), 2)
        Case cEnumB.ExIdentifier.PeachTree
          Assert.Contains(la_Lines, Function(l) l.Contains(",Fringe Clearing,Fringe Benefits,-100.00,"))
          Assert.Equal(0, la_Lines.Sum(Function(l) Val(l.Split(","c)(6))), 2)
      End Select
    Next
  End Sub

  ''' <summary>
  ''' File > Export with "Include Form 1099": a recipient's 500.00 compensation, 10% federal tax
  ''' withheld, goes to QuickBooks and Generic GLS - Detail on the 1099 accounts Setup Accounts lists,
  ''' balanced; a blank account of a paid non-monetary compensation is listed by its title.
  ''' </summary>
  <Fact>
  Public Sub ExportsAForm1099PaymentToTheAccountsItsSetupLists()
    Dim ls_Folder As String = Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Tamarack Survey Co"))
    Dim lo_Prize As New N06S.clsCoCmp(cEnum.Form1099Type.MISC)
    lo_Prize.Title = "Prize"
    lo_Prize.Abbreviation = "Prize"
    lo_Prize.ReportCode = cEnum.ReportCode.NonMonetary
    lo_Prize.Save()
    Dim lo_Rc As New N06S.clsRc(cEnum.Form1099Type.MISC, 0, "OH")
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.SSAN = "212-45-6789"
    lo_Rc.CmpAL.Add(New N06S.clsRcCmp(0, lo_Prize.Id))
    Dim lo_Tax As New N06S.clsRcTax(0, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoTax WHERE Anchor = ?", CInt(cEnum.TaxAnchor.Fed))), cEnum.Form1099Type.MISC)
    lo_Tax.Calculation = cEnum.TaxCalculation.Percent
    lo_Tax.Rate = 10D
    lo_Rc.TaxAL.Add(lo_Tax)
    lo_Rc.Save()
    For Each ld_Date As Date In {#7/14/2006#, #8/14/2006#}
      Dim lo_Pa As New N06S.clsPa(ld_Date, ld_Date.AddDays(-13), ld_Date, lo_Rc.Id)
      For Each lo_Cmp As N06S.clsPaCmp In lo_Pa.CmpAL
        ' July pays the compensation, August the prize.
        lo_Cmp.Amount = If(lo_Cmp.Title = If(ld_Date.Month = 7, "Nonemployee Compensation", "Prize"), If(ld_Date.Month = 7, 500D, 100D), 0D)
      Next
      lo_Pa.Calculate(True)
      lo_Pa.Save()
    Next

    For Each lo_Format In {New With {.Id = cEnumB.ExIdentifier.QuickBooks, .Title = "QuickBooks", .File = "payroll.iif"},
                           New With {.Id = cEnumB.ExIdentifier.GenericGLS_Detail, .Title = "Generic GLS - Detail", .File = "gl.csv"}}
      ' Setup Accounts' Form 1099 rows filled, but for the Prize's non-monetary credit.
      Dim lo_Ex As New N06S.clsEx(lo_Format.Id)
      lo_Ex.FillAccounts(cEnumB.ExCategory.Pa, cEnumB.ExModifier.Line)
      For Each lo_Account As N06S.clsExAccount In lo_Ex.PaAL
        If lo_Account.Family <> cEnum.ExFamily.Liability Then lo_Account.Account = "GL " & lo_Account.Title
      Next
      lo_Ex.Save()
      lo_Ex.SaveSetting("Include Payroll", "0")
      lo_Ex.SaveSetting("Include Form 1099", "1")
      lo_Ex.SaveSetting("Include All Items", "1")

      For Each ld_End As Date In {#7/31/2006#, #8/31/2006#}
        Dim ls_File As String = Path.Combine(ls_Folder, lo_Format.File)
        Using lo_Watch As New DialogWatch
          Dim lo_Form As RenbeTix.frmExFile = OpenExport(lo_Format.Title)
          lo_Form.txtFile.Text = ls_File
          lo_Form.dtpStart.Value = ld_End.AddDays(1 - ld_End.Day)
          lo_Form.dtpEnd.Value = ld_End
          lo_Form.btnCreate.PerformClick()
          Application.DoEvents()
        End Using
        Dim la_Missing = ExportLogMissing().Cast(Of N06S.clsExMissingAccount)().Select(Function(m) m.Description)
        SetupMenuTests.CloseWindows()
        Dim la_Lines As String() = File.ReadAllLines(ls_File)
        If ld_End.Month = 8 Then
          Assert.Equal({"Prize"}, la_Missing)
          Continue For
        End If
        Assert.Empty(la_Missing)
        If lo_Format.Id = cEnumB.ExIdentifier.QuickBooks Then
          Assert.Contains("SPL" & vbTab & "CHECK" & vbTab & "07/14/06" & vbTab & "GL Nonemployee Compensation" & vbTab & "500.00", la_Lines)
          Assert.Contains(la_Lines, Function(l) l.StartsWith("SPL" & vbTab & "CHECK" & vbTab & "07/14/06" & vbTab & "GL ") AndAlso l.EndsWith(vbTab & "-50.00"))
          Dim la_Check As String() = la_Lines.SkipWhile(Function(l) Not l.StartsWith("TRNS" & vbTab & "CHECK")).TakeWhile(Function(l) l <> "ENDTRNS").ToArray()
          Assert.Equal(-Val(la_Check(0).Split(CChar(vbTab))(5)), la_Check.Skip(1).Sum(Function(l) Val(l.Split(CChar(vbTab)).Last())), 2)
        Else
          Assert.Contains(la_Lines, Function(l) l.StartsWith("""GL Nonemployee Compensation"",""07/14/06"",""500.00"","""""))
          Assert.Contains(la_Lines, Function(l) l.StartsWith("""GL Net Pay"",""07/14/06"","""",""450.00"""))
          Assert.Contains(la_Lines, Function(l) l.StartsWith("""GL ") AndAlso l.Contains(""",""07/14/06"","""",""50.00"","""))
          Dim la_Rows = la_Lines.Select(Function(l) l.Split(","c).Select(Function(f) f.Trim(""""c)).ToArray()).Where(Function(a) a.Length > 3).ToList()
          Assert.Equal(la_Rows.Sum(Function(a) Val(a(2))), la_Rows.Sum(Function(a) Val(a(3))), 2)
        End If
      Next
    Next
  End Sub

  ''' <summary>
  ''' A 1099 payment of 500.00 cash and a 100.00 non-monetary prize (the compensation window's
  ''' Non-monetary bit), 10% federal tax on both, pays 440.00 net; its Form 1099 export balances.
  ''' </summary>
  <Fact>
  Public Sub PaysA1099NonMonetaryCompensationOutsideNetPay()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Sawtooth Survey Co")), "gl.csv")
    Dim lo_Prize As New N06S.clsCoCmp(cEnum.Form1099Type.MISC)
    lo_Prize.Title = "Prize"
    lo_Prize.Abbreviation = "Prize"
    lo_Prize.ReportCode = 1024
    lo_Prize.Save()
    Dim lo_Rc As New N06S.clsRc(cEnum.Form1099Type.MISC, 0, "OH")
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.SSAN = "212-45-6789"
    lo_Rc.CmpAL.Add(New N06S.clsRcCmp(0, lo_Prize.Id))
    Dim lo_Tax As New N06S.clsRcTax(0, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoTax WHERE Anchor = ?", CInt(cEnum.TaxAnchor.Fed))), cEnum.Form1099Type.MISC)
    lo_Tax.Calculation = cEnum.TaxCalculation.Percent
    lo_Tax.Rate = 10D
    lo_Rc.TaxAL.Add(lo_Tax)
    lo_Rc.Save()
    Dim lo_Pa As New N06S.clsPa(#7/14/2006#, #7/1/2006#, #7/14/2006#, lo_Rc.Id)
    For Each lo_Cmp As N06S.clsPaCmp In lo_Pa.CmpAL
      lo_Cmp.Amount = If(lo_Cmp.Title = "Prize", 100D, If(lo_Cmp.Title = "Nonemployee Compensation", 500D, 0D))
    Next
    lo_Pa.Calculate(True)
    lo_Pa.Save()
    Assert.Equal(440D, lo_Pa.NetPay)

    Dim lo_Ex As New N06S.clsEx(cEnumB.ExIdentifier.GenericGLS_Detail)
    lo_Ex.FillAccounts(cEnumB.ExCategory.Pa, cEnumB.ExModifier.Line)
    For Each lo_Account As N06S.clsExAccount In lo_Ex.PaAL
      lo_Account.Account = "GL " & lo_Account.Title
    Next
    lo_Ex.Save()
    lo_Ex.SaveSetting("Include Payroll", "0")
    lo_Ex.SaveSetting("Include Form 1099", "1")
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmExFile = OpenExport("Generic GLS - Detail")
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #7/1/2006#
      lo_Form.dtpEnd.Value = #7/31/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Dim la_Lines As String() = File.ReadAllLines(ls_File)
    Assert.Contains(la_Lines, Function(l) l.StartsWith("""GL Net Pay"",""07/14/06"","""",""440.00"""))
    Dim la_Rows = la_Lines.Select(Function(l) l.Split(","c).Select(Function(f) f.Trim(""""c)).ToArray()).Where(Function(a) a.Length > 3).ToList()
    Assert.Equal(la_Rows.Sum(Function(a) Val(a(2))), la_Rows.Sum(Function(a) Val(a(3))), 2)
  End Sub

  <Fact>
  Public Sub ImportsAPayrollFileMadeByHandAndReportsItsBadRecord()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Alder Creek Nursery")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "payroll.xml")
    Dim ld_PayDate As Date = #7/14/2006#
    File.WriteAllText(ls_File, "<?xml version=""1.0""?><Pay><MetaData><Version>1.0</Version></MetaData>" & _
      "<Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN><Income_Hourly><Income_Abbreviation>Rg Wages</Income_Abbreviation>" & _
      "<Income_Hours>10</Income_Hours><Income_Rate>15</Income_Rate></Income_Hourly></Payroll_Record>" & _
      "<Payroll_Record><Employee_SSAN>555-12-3456</Employee_SSAN><Income_Hourly><Income_Abbreviation>Rg Wages</Income_Abbreviation>" & _
      "<Income_Hours>8</Income_Hours><Income_Rate>15</Income_Rate></Income_Hourly></Payroll_Record></Pay>")

    Using lo_Watch As New DialogWatch
      Dim lo_Form As New RenbeTix.frmIm_Payroll
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpPayDate.Value = ld_PayDate
      lo_Form.dtpBeginning.Value = ld_PayDate.AddDays(-13)
      lo_Form.dtpEnding.Value = ld_PayDate
      lo_Form.btnImport.PerformClick()
      Application.DoEvents()
    End Using

    ' The good record is a pay on the date; the second names no employee and is logged, not paid.
    Dim lo_Records As DataTable = PrivaDex.Report.PayrollRecords(ld_PayDate, ld_PayDate).Tables(0)
    Assert.True(lo_Records.Rows.Count = 1, String.Join("|", ImportLog(GetType(RenbeTix.clsIm_Payroll))))
    Assert.Equal("Okafor", CStr(lo_Records.Rows(0)("LastName")))
    ' 150.00 less its taxes, Medicare's 2.175 rounded half up to 2.18.
    Assert.Equal(128.62D, CDec(lo_Records.Rows(0)("NetPay")))
    Assert.Contains("2: Error: No employee found with this social security number: 555-12-3456", ImportLog(GetType(RenbeTix.clsIm_Payroll)))
  End Sub

  <Fact>
  Public Sub ExportsTheEmployeesAndImportsThemIntoASecondCompany()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Larch Street Deli")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "employees.xml")
    ' The file name as the export's setup form saves it.
    Call New N06S.clsEx(cEnumB.ExIdentifier.Employee).SaveSetting("File Spec", ls_File)

    Using lo_Watch As New DialogWatch
      Dim lo_Export As New RenbeTix.frmEx_Employees
      lo_Export.Show()
      Application.DoEvents()
      Assert.Equal(1, lo_Export.lst.Items.Count)
      lo_Export.lst.SetSelected(0, True)
      lo_Export.btnExport.PerformClick()
      Application.DoEvents()
      lo_Export.Close()
    End Using
    Assert.Contains("Okafor", File.ReadAllText(ls_File))

    UtilitiesMenuTests.NewCompany("Larch Street Catering")
    Using lo_Watch As New DialogWatch
      Dim lo_Import As New RenbeTix.frmIm_Employees
      lo_Import.Show()
      Application.DoEvents()
      lo_Import.txtFile.Text = ls_File
      lo_Import.btnImport.PerformClick()
      Application.DoEvents()
    End Using

    Dim lo_Cmd As New System.Data.OleDb.OleDbCommand("SELECT LastName, FirstName, SSAN FROM aEm", RenbeTix.modMain.go_Company.Connection)
    Dim lo_Table As New DataTable
    lo_Table.Load(lo_Cmd.ExecuteReader())
    Assert.Equal(1, lo_Table.Rows.Count)
    Assert.Equal({"Okafor", "Ada"}, {CStr(lo_Table.Rows(0)("LastName")), CStr(lo_Table.Rows(0)("FirstName"))})
    Assert.Equal("123456789", CStr(lo_Table.Rows(0)("SSAN")).Replace("-", ""))
  End Sub

  ''' <summary>
  ''' File > Export > Employee Data > Setup opens on the export's file and its "skip any employee
  ''' without a social security number" choice (on unless cleared); OK keeps them, and the export
  ''' leaves out an employee with no number.
  ''' </summary>
  <Fact>
  Public Sub ExportsTheEmployeesWithTheSetupItsSetupWindowShowsAndKeeps()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Hazel Court Deli")), "employees.xml")
    Call New N06S.clsEx(cEnumB.ExIdentifier.Employee).SaveSetting("File Spec", ls_File)
    Dim lo_NoSSN As New PrivaDex.Employee()
    lo_NoSSN.FirstName = "Nell"
    lo_NoSSN.LastName = "Quimby"
    lo_NoSSN.Save()
    Using lo_Watch As New DialogWatch
      Dim lo_Export As New RenbeTix.frmEx_Employees
      lo_Export.Show()
      Application.DoEvents()
      Using lo_Setup As New SetupMenuTests.OnForm(Of RenbeTix.frmEx_Employees_Setup)(Sub(f)
                                                                                       Assert.Equal(ls_File, f.txtFile.Text)
                                                                                       Assert.True(f.chkSkipNoSSAN.Checked)
                                                                                       f.btnOK.PerformClick()
                                                                                     End Sub)
        lo_Export.btnSetup.PerformClick()
        Assert.True(lo_Setup.Done AndAlso lo_Setup.Error Is Nothing, If(lo_Setup.Error Is Nothing, "", lo_Setup.Error.Message))
      End Using
      For i As Integer = 0 To lo_Export.lst.Items.Count - 1
        lo_Export.lst.SetSelected(i, True)
      Next
      lo_Export.btnExport.PerformClick()
      Application.DoEvents()
      lo_Export.Close()
    End Using
    Assert.Contains("Okafor", File.ReadAllText(ls_File))
    Assert.DoesNotContain("Quimby", File.ReadAllText(ls_File))
  End Sub

  <Fact>
  Public Sub ImportsATimesheetFileMadeByHand()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Sorrel Bike Repair")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "timesheet.xml")
    File.WriteAllText(ls_File, "<?xml version=""1.0""?><Timesheet><MetaData><Version>1.0</Version></MetaData>" & _
      "<Timesheet_Record><Employee_SSAN>123-45-6789</Employee_SSAN>" & _
      "<Timesheet_HoursOnly><Date>07/10/2006</Date><Hours>7.5</Hours></Timesheet_HoursOnly>" & _
      "<Timesheet_HoursOnly><Date>07/11/2006</Date><Hours>lots</Hours></Timesheet_HoursOnly></Timesheet_Record></Timesheet>")

    Using lo_Watch As New DialogWatch
      Dim lo_Form As New RenbeTix.frmIm_Timesheet
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = ls_File
      lo_Form.btnImport.PerformClick()
      Application.DoEvents()
    End Using

    ' The day with hours is a timesheet record; the day with no number is not.
    Dim lo_Cmd As New System.Data.OleDb.OleDbCommand("SELECT PunchIn, Hours FROM aTm", RenbeTix.modMain.go_Company.Connection)
    Dim lo_Table As New DataTable
    lo_Table.Load(lo_Cmd.ExecuteReader())
    Assert.Equal(1, lo_Table.Rows.Count)
    Assert.Equal(#7/10/2006#, CDate(lo_Table.Rows(0)("PunchIn")).Date)
    Assert.Equal(7.5D, CDec(lo_Table.Rows(0)("Hours")))
  End Sub

  <Fact>
  Public Sub ExportsAPayrollToTheGenericGLDetailFileWithItsAccountsAndAmounts()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Quarry Hill Books")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "gl.csv")

    Dim lo_Ex As New N06S.clsEx(cEnumB.ExIdentifier.GenericGLS_Detail)
    lo_Ex.FillAccounts(cEnumB.ExCategory.Py, cEnumB.ExModifier.Line)
    For Each lo_Account As N06S.clsExAccount In lo_Ex.PyAL
      If lo_Account.Title = "Regular Hourly Wages" Then lo_Account.Account = "5000 Wages"
      If lo_Account.Title = "Net Pay" Then lo_Account.Account = "1010 Payroll Clearing"
    Next
    lo_Ex.Save()

    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmExFile = OpenExport("Generic GLS - Detail")
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #6/20/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using

    ' Only the pay of 6/30 is in the range: wages debited, net pay credited to the clearing account.
    Dim la_Lines As String() = File.ReadAllLines(ls_File)
    Assert.Contains(la_Lines, Function(l) l.StartsWith("""5000 Wages"",""06/30/06"",""800.00"","""",""Regular Hourly Wages"",""0"",""Okafor, Ada"))
    Assert.Contains(la_Lines, Function(l) l.StartsWith("""1010 Payroll Clearing"",""06/30/06"","""",""615.51"",""Net Pay"",""0"",""Okafor, Ada"))
    Assert.DoesNotContain(la_Lines, Function(l) l.Contains("06/16/06"))
  End Sub

  <Fact>
  Public Sub ExportsAPayrollToQuickenWithItsAccountsAndAmounts()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Tamarack Tile")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "payroll.qif")

    Dim lo_Ex As New N06S.clsEx(cEnumB.ExIdentifier.Quicken)
    lo_Ex.FillAccounts(cEnumB.ExCategory.Py, cEnumB.ExModifier.FullAccountStructure)
    For Each lo_Account As N06S.clsExAccount In lo_Ex.PyAL
      If lo_Account.Title = "Regular Hourly Wages" Then lo_Account.Account = "Payroll:Wages"
    Next
    lo_Ex.Save()

    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmExFile = OpenExport("Quicken")
      ' The payroll checking account the pays were written on is the one offered.
      Assert.Equal("Payroll Checking Account", CType(lo_Form.cboCkAct.SelectedItem, RenbeTix.Support.cListItem).Display)
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #6/1/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using

    Dim la_Lines As String() = File.ReadAllLines(ls_File)
    Assert.Equal("!Type:Bank", la_Lines(0))
    ' Two checks of the net pay, each split to the wages account.
    Assert.Equal(2, la_Lines.Count(Function(l) l = "T-615.51"))
    Assert.Equal(2, la_Lines.Count(Function(l) l = "SPayroll:Wages"))
    Assert.Equal(2, la_Lines.Count(Function(l) l = "$-800.00"))
  End Sub

  ''' <summary>
  ''' Quicken QFX writes one bank transaction a pay of the period: its date, net pay and employee.
  ''' </summary>
  <Fact>
  Public Sub ExportsTwoPaysToQuickenQFXWithEachEmployeesNetPayAndDate()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Larch Street Bakery")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "payroll.qfx")
    ' A second employee paid on the second pay date.
    Dim lo_Em As New PrivaDex.Employee()
    lo_Em.FirstName = "Ben"
    lo_Em.LastName = "Ito"
    lo_Em.SSAN = "987654321"
    lo_Em.Save()
    Assert.True(CBool(PrivaDex.Payroll.PayEmployees(PrivaDexTests.EmployeeHours("987-65-4321", "30", "20"), #6/30/2006#, #6/17/2006#, #6/30/2006#, _
      PrivaDex.ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))

    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmExFile = OpenExport("Quicken QFX")
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #6/17/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using

    Dim ls_Text As String = File.ReadAllText(ls_File)
    Dim la_Pays As String() = ls_Text.Split({"<STMTTRN>"}, StringSplitOptions.None).Skip(1).ToArray()
    Assert.Equal(2, la_Pays.Length)
    Assert.All(la_Pays, Sub(p) Assert.Contains("<DTPOSTED>20060630120000", p))
    Assert.Contains(la_Pays, Function(p) p.Contains("<TRNAMT>-615.51") And p.Contains("<NAME>Ada Okafor"))
    Assert.Contains(la_Pays, Function(p) p.Contains("<TRNAMT>-478.81") And p.Contains("<NAME>Ben Ito"))
  End Sub

  ''' <summary>
  ''' The other file formats frmExFile writes, each run as the menu runs it with all items and no
  ''' account set up but Money Manager's (which writes nothing while an account is missing); each
  ''' export's log goes to the log report the preview shows.
  ''' </summary>
  <Fact>
  Public Sub ExportsAPayrollToTheOtherFileFormatsWithItsNetPay()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Hazel Row Pottery")
    Dim lo_MoneyManager As New N06S.clsEx(cEnumB.ExIdentifier.MoneyManager)
    lo_MoneyManager.FillAccounts(cEnumB.ExCategory.Py, cEnumB.ExModifier.Line)
    For Each lo_Account As N06S.clsExAccount In lo_MoneyManager.PyAL
      lo_Account.Account = "Payroll:" & lo_Account.Title
    Next
    lo_MoneyManager.Save()

    ' The net pay is the wages less the federal taxes a new employee starts with (in PeachTree eleven lines a
    ' pay: the wages, the employer's three taxes, the net pay and the six deductions).
    Dim lo_Formats As New Dictionary(Of cEnumB.ExIdentifier, String) From {
      {cEnumB.ExIdentifier.Peachtree, "06/30/06,Payroll 06/30/06,,11,,Net Pay,-615.51,,,,"},
      {cEnumB.ExIdentifier.Juris, """"",""06/30/2006"",,,,""0"",""-615.51"",""N"",""N"",""Net Pay"""},
      {cEnumB.ExIdentifier.P21_Acclaim, "-00000000615.51 06/30/2006"},
      {cEnumB.ExIdentifier.SoftwareTechnology, """"",""06/30/06"","""",""615.51"",""Net Pay"""},
      {cEnumB.ExIdentifier.Custom, """"",""06/30/2006"","""",""615.51"",""Net Pay"""},
      {cEnumB.ExIdentifier.GenericGLS_Summary, """"",""06/30/06"","""",""615.51"",""Net Pay"""},
      {cEnumB.ExIdentifier.MoneyManager, "T-615.51"},
      {cEnumB.ExIdentifier.Business, "06/30/2006" & vbTab & "Okafor, Ada " & vbTab & "615.51"},
      {cEnumB.ExIdentifier.CMiSolutions, """06/30/2006"","""",""615.51"",""Net Pay"""},
      {cEnumB.ExIdentifier.CompUFloor, "06/30/2006" & Space(15) & "0000615.51"}}
    Dim lo_Missing As New List(Of String)
    For Each lo_Format In lo_Formats
      Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), lo_Format.Key.ToString() & ".txt")
      Using lo_Watch As New DialogWatch
        Dim lo_Form As New RenbeTix.frmExFile(lo_Format.Key)
        lo_Form.Show()
        Application.DoEvents()
        lo_Form.txtFile.Text = ls_File
        lo_Form.txtBusiness_CheckData.Text = ls_File
        lo_Form.txtBusiness_GLData.Text = ls_File & ".gl"
        lo_Form.rdoItemsAll.Checked = True
        lo_Form.dtpStart.Value = #6/1/2006#
        lo_Form.dtpEnd.Value = #6/30/2006#
        lo_Form.btnCreate.PerformClick()
        Application.DoEvents()
      End Using
      ' The export log the preview shows is this export's.
      Dim lo_Log = GetType(RenbeTix.clsRpMC_ExLog).GetField("mu_ExLog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
      Dim ls_Logged As String = CStr(lo_Log.GetType().GetField("ExportName").GetValue(lo_Log))
      SetupMenuTests.CloseWindows()
      If ls_Logged <> "Export to: " & New N06S.clsEx(lo_Format.Key).Title Then lo_Missing.Add(lo_Format.Key.ToString() & " log: " & ls_Logged)
      If Not File.Exists(ls_File) OrElse Not File.ReadAllLines(ls_File).Any(Function(l) l.Contains(lo_Format.Value)) Then lo_Missing.Add(lo_Format.Key.ToString())
    Next
    Assert.Empty(lo_Missing)
    ' GLS Summary debits each pay date the employer's social security, Medicare and FUTA beside the
    ' wages, so its debits (third field) equal its credits (fourth).
    Dim la_Gls = File.ReadAllLines(Path.Combine(Path.GetDirectoryName(ls_Company), cEnumB.ExIdentifier.GenericGLS_Summary.ToString() & ".txt")) _
      .Select(Function(l) l.Split(","c).Select(Function(f) f.Trim(""""c)).ToArray()).Where(Function(r) r(1) = "06/30/06").ToList()
    Assert.Equal({"800.00", "49.60", "11.60", "6.40"}, la_Gls.Where(Function(r) r(2) <> "").Select(Function(r) r(2)).ToArray())
    Assert.Equal({"Regular Hourly Wages", "Social Security - Company", "Medicare - Company", "Federal Unemployment Insurance"}, la_Gls.Where(Function(r) r(2) <> "").Select(Function(r) r(4)).ToArray())
    Assert.Equal(la_Gls.Sum(Function(r) Val(r(2))), la_Gls.Sum(Function(r) Val(r(3))), 2)
  End Sub

  ''' <summary>
  ''' Charter writes nothing while an account is missing and logs the missing ones; once every row
  ''' its Setup Accounts lists (File > Export > Payroll Data > Setup) is filled, the export writes
  ''' the pay's journal with the wages, the employer's taxes and the net pay.
  ''' </summary>
  <Fact>
  Public Sub ExportsAPayrollToCharterOnceItsSetupAccountsAreFilled()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Linden Yard Supply")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "charter.txt")
    Dim lo_Titles As New List(Of String)
    Dim lo_Types As New List(Of String)
    For li_Run As Integer = 1 To 2
      Using lo_Watch As New DialogWatch
        Dim lo_Form As RenbeTix.frmExFile = OpenExport("Charter Software")
        lo_Form.txtFile.Text = ls_File
        lo_Form.dtpStart.Value = #6/20/2006#
        lo_Form.dtpEnd.Value = #6/30/2006#
        lo_Form.btnCreate.PerformClick()
        Application.DoEvents()
      End Using
      If li_Run = 1 Then
        Assert.NotEmpty(ExportLogMissing())
        ' The log the preview shows lists the missing accounts on its page.
        Assert.True(ReportsTests.Inked(ReportsTests.DrawPages(RenbeTix.modMain.go_RpController)(0)))
      End If
      SetupMenuTests.CloseWindows()
      If li_Run = 1 Then
        Assert.False(File.Exists(ls_File))
        RenbeTix.modMain.fMain.mnuExportPayroll.PerformClick()
        Application.DoEvents()
        Dim lo_Sel As RenbeTix.frmExSel = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmExSel)().Single()
        lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Charter Software")
        Dim lo_Failures As New List(Of Exception)
        CheckTests.WhenShown(Of RenbeTix.frmExSetup)(
          Sub(f)
            CheckTests.WhenShown(Of RenbeTix.frmExAccounts)(
              Sub(a)
                For li_Row As Integer = 0 To a.grd.Rows - 1
                  lo_Titles.Add(a.grd.Row(li_Row).Cell(1).Text)
                  lo_Types.Add(a.grd.Row(li_Row).Cell(2).Text)
                  a.grd.Row(li_Row).Cell(3).Text = "GL" & (li_Row + 1)
                Next
                a.btnOK.PerformClick()
              End Sub, lo_Failures)
            f.btnPy.PerformClick()
            f.btnOK.PerformClick()
          End Sub, lo_Failures)
        lo_Sel.btnSetup.PerformClick()
        Assert.Empty(lo_Failures)
        SetupMenuTests.CloseWindows()
      End If
    Next
    ' The company-paid rows, before Net Pay, are the employer's expenses.
    Assert.Superset(New HashSet(Of String) From {"Social Security - Company", "Medicare - Company", "Federal Unemployment Insurance"},
                    New HashSet(Of String)(lo_Titles.TakeWhile(Function(t) t <> "Net Pay")))
    ' The list types the incomes and those expenses Debit, the net pay and the deductions Credit.
    Dim li_Net As Integer = lo_Titles.IndexOf("Net Pay")
    Assert.Equal(lo_Titles.Select(Function(t, i) If(i < li_Net, "Debit", "Credit")), lo_Types)
    Dim la_Lines As String() = File.ReadAllLines(ls_File)
    Assert.Equal({"PCPGL", "Payroll for 06-30-2006", "06-30-06"}, la_Lines.Take(3).ToArray())
    ' Account and amount pairs: wages and the employer's social security, Medicare and FUTA
    ' debited; net pay, the taxes withheld and the employer's taxes credited.
    Dim la_Amounts As Decimal() = Enumerable.Range(0, CInt(la_Lines(3))).Select(Function(i) CDec(la_Lines(5 + 2 * i))).ToArray()
    Assert.Equal({800D, 49.6D, 11.6D, 6.4D, -615.51D, -49.6D, -11.6D, -123.29D, -49.6D, -11.6D, -6.4D}, la_Amounts)
  End Sub

  ''' <summary>
  ''' Universal Export, from File > Export > Payroll Data with its default layout, writes a row for
  ''' each item of each pay with its amount in the Debit or Credit column.
  ''' </summary>
  <Fact>
  Public Sub ExportsAPayrollToUniversalExportWithEachItemsAmount()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Aspen Court Bakery")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "payroll.dat")
    Using lo_Watch As New DialogWatch
      ' File > Export > Payroll Data lists it in the Body and Enterprise editions.
      Dim lo_Form As New RenbeTix.frmExFile(cEnumB.ExIdentifier.Expand)
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #6/1/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    ' Columns: job code, account, pay date (the layout's default MM/DD/YYYY), debit, credit, payroll item, check number, name.
    Dim la_Rows = File.ReadAllLines(ls_File).Select(Function(l) l.Split(","c).Select(Function(f) f.Trim(""""c)).ToArray()).ToList()
    For Each ls_Date As String In {"06/16/2006", "06/30/2006"}
      Dim la_Pay = la_Rows.Where(Function(r) r(2) = ls_Date).ToList()
      Assert.Contains(la_Pay, Function(r) r(3) = "800.00" And r(5) = "Regular Hourly Wages")
      Assert.Contains(la_Pay, Function(r) r(3) = "49.60" And r(5) = "Social Security - Company")
      Assert.Contains(la_Pay, Function(r) r(4) = "123.29" And r(5) = "Federal Income Tax")
      Assert.Contains(la_Pay, Function(r) r(4) = "615.51" And r(5) = "Net Pay")
      Assert.Equal(la_Pay.Sum(Function(r) Val(r(3))), la_Pay.Sum(Function(r) Val(r(4))), 2)
    Next
  End Sub

  ''' <summary>
  ''' Universal Export's File Format Setup (Setup > File Format) saves the delimiter, the date format,
  ''' the name format and the text for checks with no job chosen in it, and the export writes its
  ''' file in them.
  ''' </summary>
  <Fact>
  Public Sub ExportsAPayrollToUniversalExportInTheFileFormatItsSetupSaves()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Alder Row Press")), "payroll.dat")
    Using lo_Watch As New DialogWatch
      Dim lo_Format As New RenbeTix.frmExFileFormat_Expand(cEnumB.ExCategory.Payroll, New N06S.clsEx(cEnumB.ExIdentifier.Expand), System.Drawing.Point.Empty)
      lo_Format.Show()
      Application.DoEvents()
      lo_Format.cboDelimiter.SelectedItem = lo_Format.cboDelimiter.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Semicolon")
      lo_Format.cboPayDate.SelectedItem = "YYYY/MM/DD"
      lo_Format.cboFullName.SelectedItem = lo_Format.cboFullName.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Last First M.")
      lo_Format.cmbNoJobs.SelectedItem = lo_Format.cmbNoJobs.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Export As:")
      lo_Format.txtNoJobs.Text = "NO JOB"
      lo_Format.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Form As New RenbeTix.frmExFile(cEnumB.ExIdentifier.Expand)
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #6/1/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Dim la_Rows = File.ReadAllLines(ls_File).Select(Function(l) l.Split(";"c).Select(Function(f) f.Trim(""""c)).ToArray()).ToList()
    Assert.Contains(la_Rows, Function(r) r(0) = "NO JOB" And r(2) = "2006/06/30" And r(3) = "800.00" And r(5) = "Regular Hourly Wages" And r(7) = "Okafor Ada .")
  End Sub

  ''' <summary>
  ''' Universal Export's Setup lists its breakouts by name: it opens on the one it seeds, "Job Code",
  ''' which the available list then leaves out; removed, Job Code is offered again, and added back it
  ''' shows as "Job Code" once more.
  ''' </summary>
  <Fact>
  Public Sub UniversalExportSetupListsTheJobCodeBreakoutItSeedsAndItsAddedBack()
    UtilitiesMenuTests.PaidCompany("Rowan Hill Press")
    Using lo_Watch As New DialogWatch
      Dim lo_Setup As New RenbeTix.frmExSetup(cEnumB.ExIdentifier.Expand)
      lo_Setup.Show()
      Application.DoEvents()
      Assert.Equal({"Job Code"}, lo_Setup.lstBreakout.Items.Cast(Of RenbeTix.clsRpBreakout)().Select(Function(b) b.TabTitle.Trim()).ToArray())
      Assert.DoesNotContain("Job Code", lo_Setup.lstAvailable.Items.Cast(Of cListItem)().Select(Function(i) i.Display))
      lo_Setup.btnRemove.PerformClick()
      lo_Setup.lstAvailable.SelectedItem = lo_Setup.lstAvailable.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Job Code")
      lo_Setup.btnAdd.PerformClick()
      Assert.Equal({"Job Code"}, lo_Setup.lstBreakout.Items.Cast(Of RenbeTix.clsRpBreakout)().Select(Function(b) b.TabTitle.Trim()).ToArray())
      Assert.DoesNotContain("Job Code", lo_Setup.lstAvailable.Items.Cast(Of cListItem)().Select(Function(i) i.Display))
      lo_Setup.Close()
    End Using
  End Sub

  ''' <summary>The missing accounts the last export logged.</summary>
  Private Shared Function ExportLogMissing() As ArrayList
    Dim lo_Log = GetType(RenbeTix.clsRpMC_ExLog).GetField("mu_ExLog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
    Return CType(lo_Log.GetType().GetField("MissingAL").GetValue(lo_Log), ArrayList)
  End Function

  ''' <summary>
  ''' A second department, Shipping (SHIP), and Ben Ito's 450.00 pay of 6/23/2006 in it.
  ''' </summary>
  Private Shared Function PayInShipping() As PrivaDex.Department
    Dim lo_Dp As New PrivaDex.Department()
    lo_Dp.Title = "Shipping"
    lo_Dp.Abbreviation = "SHIP"
    lo_Dp.Save()
    Dim lo_Em As New PrivaDex.Employee()
    lo_Em.FirstName = "Ben"
    lo_Em.LastName = "Ito"
    lo_Em.SSAN = "987654321"
    lo_Em.Save()
    Dim lo_Doc As System.Xml.XmlDocument = PrivaDexTests.EmployeeHours("987-65-4321", "30", "15")
    lo_Doc.SelectSingleNode("//Payroll_Record").AppendChild(lo_Doc.CreateElement("Department_Abbreviation")).InnerText = "SHIP"
    Assert.True(CBool(PrivaDex.Payroll.PayEmployees(lo_Doc, #6/23/2006#, #6/10/2006#, #6/23/2006#, _
      PrivaDex.ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))
    Return lo_Dp
  End Function

  ''' <summary>
  ''' Universal Export with a Department breakout added in its Setup writes each department's wages
  ''' to the account set up for that department: the June pays in the first department to 5000, a
  ''' pay in a second department, Shipping, to 5100.
  ''' </summary>
  <Fact>
  Public Sub ExportsEachDepartmentsWagesToItsAccountWithADepartmentBreakout()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Hazel Dock Supply")), "payroll.dat")
    Dim lo_Dp As PrivaDex.Department = PayInShipping()
    Dim lo_Cmd As New System.Data.OleDb.OleDbCommand("SELECT Id FROM aCoInc WHERE Title = ?", N06S.modMain.go_Company.Connection)
    lo_Cmd.Parameters.AddWithValue("@Title", "Regular Hourly Wages")
    Dim li_IdCoInc As Integer = CInt(lo_Cmd.ExecuteScalar())
    Using lo_Watch As New DialogWatch
      Dim lo_Setup As New RenbeTix.frmExSetup(cEnumB.ExIdentifier.Expand)
      lo_Setup.Show()
      Application.DoEvents()
      lo_Setup.lstAvailable.SelectedItem = lo_Setup.lstAvailable.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Department")
      lo_Setup.btnAdd.PerformClick()
      lo_Setup.btnOK.PerformClick()
      Application.DoEvents()
      ' The wages' account for each department, as the Setup's payroll account window saves it.
      For Each lo_Account In {New With {.IdDp = 1, .Account = "5000"}, New With {.IdDp = lo_Dp.Id, .Account = "5100"}}
        Dim lo_ExAccount As New N06S.clsExAccount(cEnumB.ExIdentifier.Expand, cEnumB.ExCategory.Payroll, cEnum.ExFamily.Income, li_IdCoInc, "", lo_Account.IdDp, 1, 1, 1)
        lo_ExAccount.Account = lo_Account.Account
        lo_ExAccount.Save()
      Next
      Dim lo_Form As New RenbeTix.frmExFile(cEnumB.ExIdentifier.Expand)
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #6/1/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Dim la_Wages As String() = File.ReadAllLines(ls_File).Select(Function(l) l.Split(","c).Select(Function(f) f.Trim(""""c)).ToArray()) _
      .Where(Function(r) r(5) = "Regular Hourly Wages").Select(Function(r) r(2) & " " & r(1) & " " & r(3)).OrderBy(Function(s) s).ToArray()
    Assert.Equal({"06/16/2006 5000 800.00", "06/23/2006 5100 450.00", "06/30/2006 5000 800.00"}, la_Wages)
  End Sub

  ''' <summary>
  ''' Universal Export, with a Department breakout added in its Setup and each item's account saved as
  ''' the Setup's payroll account window saves it, writes every line of an 800.00 pay on its account,
  ''' the taxes' and deductions' credits too (saved under EmployeeDeduction), balanced.
  ''' </summary>
  <Fact>
  Public Sub ExportsAPayrollsDeductionCreditsToUniversalExportOnTheAccountsItsSetupSaves()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Spruce Bend Tile")), "payroll.dat")
    Using lo_Watch As New DialogWatch
      Dim lo_Setup As New RenbeTix.frmExSetup(cEnumB.ExIdentifier.Expand)
      lo_Setup.Show()
      Application.DoEvents()
      lo_Setup.lstAvailable.SelectedItem = lo_Setup.lstAvailable.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Department")
      lo_Setup.btnAdd.PerformClick()
      lo_Setup.btnOK.PerformClick()
      Application.DoEvents()
      ' Each item's account in the first department, under the family the Setup's payroll account
      ' window lists it in: its side and title, e.g. "C Federal Income Tax".
      Dim lo_Items As New List(Of Tuple(Of cEnum.ExFamily, Integer, String))
      lo_Items.Add(Tuple.Create(cEnum.ExFamily.NetPay, 1, "C Net Pay"))
      For Each lo_List In {Tuple.Create(cEnum.ExFamily.Income, "D ", "SELECT Id, Title FROM aCoInc"),
                           Tuple.Create(cEnum.ExFamily.CompanyDeduction, "D ", "SELECT Id, Title FROM aCoDed WHERE Payer = " & CInt(cEnum.DedPayer.Company)),
                           Tuple.Create(cEnum.ExFamily.EmployeeDeduction, "C ", "SELECT Id, Title FROM aCoDed")}
        Using lo_Reader = New System.Data.OleDb.OleDbCommand(lo_List.Item3, N06S.modMain.go_Company.Connection).ExecuteReader()
          While lo_Reader.Read()
            lo_Items.Add(Tuple.Create(lo_List.Item1, CInt(lo_Reader("Id")), lo_List.Item2 & CStr(lo_Reader("Title"))))
          End While
        End Using
      Next
      For Each lo_Item In lo_Items
        Dim lo_ExAccount As New N06S.clsExAccount(cEnumB.ExIdentifier.Expand, cEnumB.ExCategory.Payroll, lo_Item.Item1, lo_Item.Item2, "", 1, 1, 1, 1)
        lo_ExAccount.Account = lo_Item.Item3
        lo_ExAccount.Save()
      Next
      Dim lo_Form As New RenbeTix.frmExFile(cEnumB.ExIdentifier.Expand)
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #6/20/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    ' Job, account, date, debit, credit, title, check, name: each line on its side's account.
    Dim la_Rows = File.ReadAllLines(ls_File).Select(Function(l) l.Split(","c).Select(Function(x) x.Trim(""""c)).ToArray()).ToList()
    Assert.Contains(la_Rows, Function(r) r(1) = "C Federal Income Tax" And r(4) = "123.29")
    Assert.All(la_Rows, Sub(r) Assert.Equal(If(r(3) <> "", "D ", "C ") & r(5), r(1)))
    Assert.Equal(la_Rows.Sum(Function(r) Val(r(3))), la_Rows.Sum(Function(r) Val(r(4))), 2)
  End Sub

  ''' <summary>
  ''' Universal Export writes the employer's Medicare the pay holds, 6.53 on 450.00 of wages (1.45 %),
  ''' and the pay balances at its gross and the employer's taxes.
  ''' </summary>
  <Fact>
  Public Sub ExportsTheEmployersMedicareAsThePayHoldsItToUniversalExport()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Birch Lane Framing")), "payroll.dat")
    Dim lo_Em As New PrivaDex.Employee()
    lo_Em.FirstName = "Ben"
    lo_Em.LastName = "Ito"
    lo_Em.SSAN = "987654321"
    lo_Em.Save()
    Assert.True(CBool(PrivaDex.Payroll.PayEmployees(PrivaDexTests.EmployeeHours("987-65-4321", "30", "15"), #7/14/2006#, #7/1/2006#, #7/14/2006#, _
      PrivaDex.ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))
    Using lo_Watch As New DialogWatch
      Dim lo_Form As New RenbeTix.frmExFile(cEnumB.ExIdentifier.Expand)
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #7/1/2006#
      lo_Form.dtpEnd.Value = #7/31/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Dim la_Pay = File.ReadAllLines(ls_File).Select(Function(l) l.Split(","c).Select(Function(f) f.Trim(""""c)).ToArray()).ToList()
    Assert.Equal({"6.53", "6.53"}, la_Pay.Where(Function(r) r(5) = "Medicare - Company").Select(Function(r) r(3) & r(4)).ToArray())
    ' Debits: the wages and the employer's social security, Medicare and FUTA.
    Assert.Equal(450D + 27.9D + 6.53D + 3.6D, CDec(la_Pay.Sum(Function(r) Val(r(3)))))
    Assert.Equal(la_Pay.Sum(Function(r) Val(r(3))), la_Pay.Sum(Function(r) Val(r(4))), 2)
  End Sub

  ''' <summary>
  ''' File > Export > Payroll Data > Setup > Print prints the setup's payroll and Form 1099 accounts as
  ''' they are saved.
  ''' </summary>
  <Fact>
  Public Sub PrintsTheExportSetupWithItsPayrollAndForm1099Accounts()
    UtilitiesMenuTests.PaidCompany("Cedar Gap Roofing")
    Dim lo_Ex As New N06S.clsEx(cEnumB.ExIdentifier.GenericGLS_Detail)
    lo_Ex.FillAccounts(cEnumB.ExCategory.Py, cEnumB.ExModifier.Line)
    lo_Ex.FillAccounts(cEnumB.ExCategory.Pa, cEnumB.ExModifier.Line)
    For Each lo_Account As N06S.clsExAccount In lo_Ex.PyAL
      If lo_Account.Title = "Regular Hourly Wages" Then lo_Account.Account = "5000 Wages"
    Next
    For Each lo_Account As N06S.clsExAccount In lo_Ex.PaAL
      lo_Account.Account = "6000 " & lo_Account.Title
    Next
    lo_Ex.Save()
    lo_Ex.SaveSetting("Include Form 1099", "1")

    ' The Print button's report, on the export as a new Setup window holds it.
    RenbeTix.modMain.go_RpController = New RenbeTix.clsRpController(cEnumR.RpIdentifier.Export, "**", 0, Nothing)
    RenbeTix.modMain.go_RpController.Generate(New N06S.clsEx(cEnumB.ExIdentifier.GenericGLS_Detail))
    ReportsTests.DrawPages(RenbeTix.modMain.go_RpController)
    Dim lo_Printed As N06S.clsEx = TaxReportsTests.ReportField(Of N06S.clsEx)(GetType(RenbeTix.clsRpMC_ExSetup), "mo_Ex")
    Assert.Contains(lo_Printed.PyAL.Cast(Of N06S.clsExAccount)(), Function(a) a.Account = "5000 Wages")
    Assert.NotEmpty(lo_Printed.PaAL)
    Assert.All(lo_Printed.PaAL.Cast(Of N06S.clsExAccount)(), Sub(a) Assert.Equal("6000 " & a.Title, a.Account))
  End Sub

  ''' <summary>
  ''' A Form 941 deposit entered through Activities > Enter Deposit and Payment Data, exported with
  ''' tax deposits included once each row of its Setup's tax deposit accounts (File > Export >
  ''' Payroll Data > Setup) is filled: Charter, and GLS Detail, write the deposit's journal, its
  ''' line debited and the deposit amount credited; Business writes the deposit's check to its check file,
  ''' Peachtree the deposit's journal entry.
  ''' </summary>
  <Fact>
  Public Sub ExportsATaxDepositToCharterOnceItsSetupAccountsAreFilled()
    Dim ls_Folder As String = Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Hawthorn Tile Works"))
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataDpo)
      Dim lo_Type As New RenbeTix.frmPmtTypeSel(Application.OpenForms.OfType(Of RenbeTix.frmPmtSel)().Single())
      lo_Type.Show()
      Application.DoEvents()
      lo_Type.lst.SelectedItem = lo_Type.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Form 941 Taxes")
      lo_Type.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPmtMod = Application.OpenForms.OfType(Of RenbeTix.frmPmtMod)().Single()
      lo_Mod.dtp.Value = #6/30/2006#
      lo_Mod.grd.Row(0).Cell(1).Text = "250.75"
      lo_Mod.GetType().GetMethod("grd_EditComplete", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_Mod, New Object() {0, 1})
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      SetupMenuTests.CloseWindows()

      ' Setup: payroll left out, tax deposits in, every editable row of their accounts filled.
      For Each ls_Title As String In {"Charter Software", "Generic GLS - Detail"}
        CheckTests.WhenShown(Of RenbeTix.frmExSetup)(
          Sub(f)
            CheckTests.WhenShown(Of RenbeTix.frmExAccounts)(
              Sub(a)
                For li_Row As Integer = 0 To a.grd.Rows - 1
                  If a.grd.Row(li_Row).Cell(3).EditStatus <> cEnumB.EditStatus.NotEditable Then a.grd.Row(li_Row).Cell(3).Text = "GL" & (li_Row + 1)
                Next
                a.btnOK.PerformClick()
              End Sub, lo_Failures)
            f.chkPy.Checked = False
            f.chkDpoTax.Checked = True
            f.btnDpoTax.PerformClick()
            f.btnOK.PerformClick()
          End Sub, lo_Failures)
        RenbeTix.modMain.fMain.mnuExportPayroll.PerformClick()
        Application.DoEvents()
        Dim lo_Sel As RenbeTix.frmExSel = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmExSel)().Single()
        lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = ls_Title)
        lo_Sel.btnSetup.PerformClick()
        SetupMenuTests.CloseWindows()
        Dim lo_Form As RenbeTix.frmExFile = OpenExport(ls_Title)
        lo_Form.txtFile.Text = Path.Combine(ls_Folder, ls_Title & ".txt")
        lo_Form.dtpStart.Value = #6/1/2006#
        lo_Form.dtpEnd.Value = #6/30/2006#
        lo_Form.btnCreate.PerformClick()
        Application.DoEvents()
        SetupMenuTests.CloseWindows()
      Next
      ' Business with tax deposits in: its check file, which needs no accounts.
      Dim lo_Business As New N06S.clsEx(cEnumB.ExIdentifier.Business)
      lo_Business.SaveSetting("Include Tax Deposits", "1")
      lo_Business.SaveSetting("Include GL Data", "0")
      Dim lo_File As New RenbeTix.frmExFile(cEnumB.ExIdentifier.Business)
      lo_File.Show()
      Application.DoEvents()
      lo_File.txtBusiness_CheckData.Text = Path.Combine(ls_Folder, "business-ck.txt")
      lo_File.dtpStart.Value = #6/1/2006#
      lo_File.dtpEnd.Value = #6/30/2006#
      lo_File.btnCreate.PerformClick()
      Application.DoEvents()
      SetupMenuTests.CloseWindows()
      ' Peachtree with tax deposits in and payroll left out.
      Dim lo_Peachtree As New N06S.clsEx(cEnumB.ExIdentifier.Peachtree)
      lo_Peachtree.SaveSetting("Include Tax Deposits", "1")
      lo_Peachtree.SaveSetting("Include Payroll", "0")
      lo_File = New RenbeTix.frmExFile(cEnumB.ExIdentifier.Peachtree)
      lo_File.Show()
      Application.DoEvents()
      lo_File.txtFile.Text = Path.Combine(ls_Folder, "peachtree.csv")
      lo_File.dtpStart.Value = #6/1/2006#
      lo_File.dtpEnd.Value = #6/30/2006#
      lo_File.btnCreate.PerformClick()
      Application.DoEvents()
      SetupMenuTests.CloseWindows()
    End Using
    Assert.Empty(lo_Failures)
    ' Peachtree's journal entry for the deposit: its amount credited.
    Assert.Contains("06/30/06,Form 941 Taxes,,2,,Deposit Amount,-250.75,,,,", File.ReadAllLines(Path.Combine(ls_Folder, "peachtree.csv")))
    ' Business' check register holds, beside the pays', the deposit's check (no number) to its payee, the deposit's title.
    Assert.Contains("None" & vbTab & "06/30/2006" & vbTab & "[Form 941 Taxes]" & vbTab & "250.75", File.ReadAllLines(Path.Combine(ls_Folder, "business-ck.txt")))
    ' Grouping code, title, date, two entries: the deposit line debited, the deposit amount credited.
    Dim la_Lines As String() = File.ReadAllLines(Path.Combine(ls_Folder, "Charter Software.txt"))
    Assert.Equal({"PCPGL", "Tax Deposits for 06-30-2006", "06-30-06", "2"}, la_Lines.Take(4).ToArray())
    Assert.Equal({"250.75", "-250.75"}, {la_Lines(5), la_Lines(7)})
    Assert.All({la_Lines(4), la_Lines(6)}, Sub(a) Assert.StartsWith("GL", a))
    ' GLS Detail: the same debit and credit rows, each on its Setup account.
    Dim la_Gls As String() = File.ReadAllLines(Path.Combine(ls_Folder, "Generic GLS - Detail.txt"))
    Assert.Equal({"""06/30/06"",""250.75"",""""", """06/30/06"","""",""250.75"""}, la_Gls.Select(Function(l) String.Join(",", l.Split(","c).Skip(1).Take(3))).ToArray())
    Assert.All(la_Gls, Sub(l) Assert.StartsWith("""GL", l))
  End Sub

  ''' <summary>
  ''' File > Export > Payroll Data, Peachtree with Form 1099 data in and payroll left out: the 1,500.00
  ''' payment saved in 1099 mode on June 30 is written as its journal entry.
  ''' </summary>
  <Fact>
  Public Sub PeachtreeExportsTheSavedForm1099Payment()
    TaxReportsTests.StartWithCompany("Juniper Orchards")
    TaxReportsTests.PayRecipientIn1099Mode("Castillo", "212-45-6789")
    Dim ls_File As String = Path.Combine(DatabaseTests.NewFolder(), "peachtree.csv")
    Dim lo_Peachtree As New N06S.clsEx(cEnumB.ExIdentifier.Peachtree)
    lo_Peachtree.SaveSetting("Include Form 1099", "1")
    lo_Peachtree.SaveSetting("Include Payroll", "0")
    Using lo_Watch As New DialogWatch
      Dim lo_File As New RenbeTix.frmExFile(cEnumB.ExIdentifier.Peachtree)
      lo_File.Show()
      Application.DoEvents()
      lo_File.txtFile.Text = ls_File
      lo_File.dtpStart.Value = #6/1/2006#
      lo_File.dtpEnd.Value = #6/30/2006#
      lo_File.btnCreate.PerformClick()
      Application.DoEvents()
      SetupMenuTests.CloseWindows()
    End Using
    Assert.Contains(File.ReadAllLines(ls_File), Function(l) l.StartsWith("06/30/06,Form 1099 06/30/06,") AndAlso l.Contains(",-1500.00,"))
  End Sub

  ''' <summary>
  ''' C-Store Books' Setup, from File > Export > Payroll Data, opens on its own settings; the name
  ''' format chosen there is the one its export writes.
  ''' </summary>
  <Fact>
  Public Sub ExportsAPayrollToCStoreBooksWithTheNameFormatItsSetupSaves()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Birch Lane Market")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "glexport.txt")
    RenbeTix.modMain.fMain.mnuExportPayroll.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmExSel = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmExSel)().Single()
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "C-Store Books")
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmExSetup)(Sub(f)
                                                   Assert.True(f.grpCMiSolutions.Visible And Not f.grpExpand.Visible)
                                                   f.cboCMi_Name.SelectedItem = f.cboCMi_Name.Items.Cast(Of cListItem)().Single(Function(i) i.Id = cEnum.FormatName.FLast)
                                                   f.btnOK.PerformClick()
                                                 End Sub, lo_Failures)
    lo_Sel.btnSetup.PerformClick()
    Assert.Empty(lo_Failures)

    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmExFile = OpenExport("C-Store Books")
      lo_Form.txtFile.Text = ls_File
      lo_Form.rdoItemsAll.Checked = True
      lo_Form.dtpStart.Value = #6/20/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    Assert.Contains(File.ReadAllLines(ls_File), Function(l) l.Contains("""615.51"",""Net Pay""") And l.EndsWith(",""A. Okafor"""))
  End Sub

  ''' <summary>
  ''' Fills every row of a Setup's payroll account window (C-Store Books' or Universal Export's, as
  ''' as_Title names it) through the dialog its Accounts button opens: each row's account is its side
  ''' and title, e.g. "C Social Security", with " SHIP" for a Shipping department. With
  ''' ab_JobCodeLevel, the rows other than net pay and rounding reach that dialog through the "Job
  ''' Codes:" list, from job code 1.
  ''' </summary>
  Private Shared Sub FillEveryAccount(ByVal ao_Window As RenbeTix.frmExAccountSetup_CMi, ByVal as_Title As String, ByVal ao_Failures As List(Of Exception), Optional ByVal ab_JobCodeLevel As Boolean = False)
    For Each lo_Item As ListViewItem In ao_Window.lsv.Items
      lo_Item.Selected = True
      Dim ls_Account As String = lo_Item.SubItems(4).Text.Substring(0, 1) & " " & lo_Item.SubItems(3).Text
      If {cEnum.ExFamily.NetPay, cEnum.ExFamily.Adjustments, cEnum.ExFamily.ReverseAdjustments}.Contains(CType(CInt(lo_Item.SubItems(1).Text), cEnum.ExFamily)) Then
        CheckTests.WhenShown(Of RenbeTix.frmExAccountSetupOneJob_CMi)(Sub(d)
                                                                        Assert.StartsWith(as_Title, d.Text)
                                                                        d.txtAccount.Text = ls_Account
                                                                        d.btnOK.PerformClick()
                                                                      End Sub, ao_Failures)
      Else
        Dim lo_Final As Action = Sub() CheckTests.WhenShown(Of RenbeTix.frmExAccountSetupFinal_CMi)(Sub(d)
                                                                                                 Assert.StartsWith(as_Title, d.Text)
                                                                                                 For li_Row As Integer = 0 To d.grd.Rows - 1
                                                                                                   d.grd.Row(li_Row).Cell(1).Text = ls_Account & If(d.grd.Row(li_Row).Cell(0).Text = "Shipping", " SHIP", "")
                                                                                                 Next
                                                                                                 d.btnOK.PerformClick()
                                                                                               End Sub, ao_Failures)
        If ab_JobCodeLevel Then
          CheckTests.WhenShown(Of RenbeTix.frmExAccount2nd_Expand)(Sub(j)
                                                                     Assert.Equal("Job Codes:", j.lblList.Text)
                                                                     j.lst.SelectedItem = j.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Id = 1)
                                                                     lo_Final()
                                                                     j.btnAccounts.PerformClick()
                                                                     j.btnClose.PerformClick()
                                                                   End Sub, ao_Failures)
        Else
          lo_Final()
        End If
      End If
      ao_Window.btnAccounts.PerformClick()
    Next
    ao_Window.btnClose.PerformClick()
  End Sub

  ''' <summary>
  ''' C-Store Books' payroll accounts typed in its Setup's account window (each row through the C-Store
  ''' Books dialog its Accounts button opens) are the ones its export writes: the 800.00 pay's wages
  ''' and employer taxes debited, its withholding, employer taxes and net pay credited, balanced, none
  ''' missing.
  ''' </summary>
  <Fact>
  Public Sub ExportsAPayrollToCStoreBooksOnTheAccountsItsSetupSaves()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Cedar Gap Fuel")), "glexport.txt")
    RenbeTix.modMain.fMain.mnuExportPayroll.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmExSel = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmExSel)().Single()
    lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "C-Store Books")
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmExSetup)(
      Sub(f)
        CheckTests.WhenShown(Of RenbeTix.frmExAccountSetup_CMi)(Sub(a) FillEveryAccount(a, "C-Store Books", lo_Failures), lo_Failures)
        f.btnPy.PerformClick()
        f.btnOK.PerformClick()
      End Sub, lo_Failures)
    lo_Sel.btnSetup.PerformClick()
    Assert.Empty(lo_Failures)

    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmExFile = OpenExport("C-Store Books")
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #6/20/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    Assert.Empty(ExportLogMissing())
    ' Job, account, date, debit, credit, title, check, name: each line on its side's account.
    Dim la_Rows = File.ReadAllLines(ls_File).Select(Function(l) l.Split(","c).Select(Function(x) x.Trim(""""c)).ToArray()).ToList()
    Assert.Equal({"D Regular Hourly Wages", "D Social Security - Company", "D Medicare - Company", "D Federal Unemployment Insurance"},
                 la_Rows.Where(Function(r) r(3) <> "").Select(Function(r) r(1)).ToArray())
    Assert.All(la_Rows, Sub(r) Assert.Equal(If(r(3) <> "", "D ", "C ") & r(5), r(1)))
    Assert.Equal(867.6, la_Rows.Sum(Function(r) Val(r(3))), 2)
    Assert.Equal(867.6, la_Rows.Sum(Function(r) Val(r(4))), 2)
  End Sub

  ''' <summary>
  ''' The Fringe Benefits pay (800.00 of wages and 100.00 non-monetary) exported to C-Store Books and
  ''' to Universal Export (Department breakout) once every row of their Setup's payroll account window
  ''' is filled: the 100.00 credit goes on the account typed for the Fringe Benefits credit row,
  ''' balanced, with no rounding lines and no missing account.
  ''' </summary>
  <Fact>
  Public Sub ExportsTheFringeBenefitsCreditToCStoreBooksAndUniversalExportOnTheAccountsTheirSetupSaves()
    Dim ls_Folder As String = Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Maple Ford Fuel"))
    Dim lo_Em As New N06S.clsEm(CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aEm")))
    lo_Em.IncAL.Add(New N06S.clsEmInc(lo_Em.Id, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.FringeBenefits)))))
    lo_Em.Save()
    Dim lo_Doc As New Xml.XmlDocument
    lo_Doc.LoadXml("<Pay><MetaData><Version>1.0</Version></MetaData><Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN>" & _
      "<Income_Hourly><Income_Abbreviation>Rg Wages</Income_Abbreviation><Income_Hours>40</Income_Hours><Income_Rate>20</Income_Rate></Income_Hourly>" & _
      "<Income_Amount><Income_Abbreviation>Benefits</Income_Abbreviation><Income_Amount>100</Income_Amount></Income_Amount></Payroll_Record></Pay>")
    Assert.True(CBool(PrivaDex.Payroll.PayEmployees(lo_Doc, #7/14/2006#, #7/1/2006#, #7/14/2006#, _
      PrivaDex.ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))

    For Each lo_Format In {New With {.Id = cEnumB.ExIdentifier.CMiSolutions, .Title = "C-Store Books"},
                           New With {.Id = cEnumB.ExIdentifier.Expand, .Title = "Universal Export"}}
      Dim ls_File As String = Path.Combine(ls_Folder, lo_Format.Title & ".txt")
      Dim lo_Failures As New List(Of Exception)
      Using lo_Watch As New DialogWatch
        Dim lo_Setup As New RenbeTix.frmExSetup(lo_Format.Id)
        lo_Setup.Show()
        Application.DoEvents()
        If lo_Format.Id = cEnumB.ExIdentifier.Expand Then
          ' Its breakout list: the Job Code line it opens with removed, Department added.
          lo_Setup.btnRemove.PerformClick()
          lo_Setup.lstAvailable.SelectedItem = lo_Setup.lstAvailable.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Department")
          lo_Setup.btnAdd.PerformClick()
        End If
        CheckTests.WhenShown(Of RenbeTix.frmExAccountSetup_CMi)(Sub(a) FillEveryAccount(a, lo_Format.Title, lo_Failures), lo_Failures)
        lo_Setup.btnPy.PerformClick()
        lo_Setup.btnOK.PerformClick()
        Application.DoEvents()
        Dim lo_Form As New RenbeTix.frmExFile(lo_Format.Id)
        lo_Form.Show()
        Application.DoEvents()
        lo_Form.txtFile.Text = ls_File
        lo_Form.rdoItemsAll.Checked = True
        lo_Form.dtpStart.Value = #7/1/2006#
        lo_Form.dtpEnd.Value = #7/31/2006#
        lo_Form.btnCreate.PerformClick()
        Application.DoEvents()
      End Using
      Assert.Empty(lo_Failures)
      Assert.Empty(ExportLogMissing())
      SetupMenuTests.CloseWindows()
      ' Job, account, date, debit, credit, title, check, name: each line on its side's account.
      Dim la_Rows = File.ReadAllLines(ls_File).Select(Function(l) l.Split(","c).Select(Function(x) x.Trim(""""c)).ToArray()).ToList()
      Assert.Contains(la_Rows, Function(r) r(1) = "C Fringe Benefits" And r(4) = "100.00")
      Assert.DoesNotContain(la_Rows, Function(r) r(1).EndsWith("Adjustment for Rounding"))
      Assert.All(la_Rows, Sub(r) Assert.Equal(If(r(3) <> "", "D ", "C ") & r(5), r(1)))
      Assert.Equal(la_Rows.Sum(Function(r) Val(r(3))), la_Rows.Sum(Function(r) Val(r(4))), 2)
    Next
  End Sub

  ''' <summary>
  ''' A paid company (as_Company) with Ito's pay in Shipping (PayInShipping), exported to Universal
  ''' Export for June once its Setup has Department added beside its Job Code line and its payroll
  ''' account window has gone through ao_Accounts; returns the export file.
  ''' </summary>
  Private Shared Function ExportJuneByDepartment(ByVal as_Company As String, ByVal ao_Accounts As Action(Of RenbeTix.frmExAccountSetup_CMi, List(Of Exception))) As String
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany(as_Company)), "payroll.dat")
    PayInShipping()
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      Dim lo_Setup As New RenbeTix.frmExSetup(cEnumB.ExIdentifier.Expand)
      lo_Setup.Show()
      Application.DoEvents()
      lo_Setup.lstAvailable.SelectedItem = lo_Setup.lstAvailable.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Department")
      lo_Setup.btnAdd.PerformClick()
      CheckTests.WhenShown(Of RenbeTix.frmExAccountSetup_CMi)(Sub(a) ao_Accounts(a, lo_Failures), lo_Failures)
      lo_Setup.btnPy.PerformClick()
      lo_Setup.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Form As New RenbeTix.frmExFile(cEnumB.ExIdentifier.Expand)
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #6/1/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Assert.Empty(lo_Failures)
    Return ls_File
  End Function

  ''' <summary>
  ''' Universal Export with a Department breakout: the Net Pay account typed in its Setup's payroll
  ''' account window, in the one-job dialog that picks Shipping for it, carries the net pay of every
  ''' pay, Okafor's two in the first department and Ito's in Shipping.
  ''' </summary>
  <Fact>
  Public Sub ExportsEachDepartmentsNetPayOnTheNetPayAccountItsSetupSaves()
    Dim ls_File As String = ExportJuneByDepartment("Linden Quay Supply",
      Sub(a, ao_Failures)
        a.lsv.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(3).Text = "Net Pay").Selected = True
        CheckTests.WhenShown(Of RenbeTix.frmExAccountSetupOneJob_CMi)(Sub(d)
                                                                        d.cboUseJob.SelectedItem = d.cboUseJob.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Shipping")
                                                                        d.txtAccount.Text = "1010 Payroll Cash"
                                                                        d.btnOK.PerformClick()
                                                                      End Sub, ao_Failures)
        a.btnAccounts.PerformClick()
        a.btnClose.PerformClick()
      End Sub)
    Dim la_NetPay As String() = File.ReadAllLines(ls_File).Select(Function(l) l.Split(","c).Select(Function(f) f.Trim(""""c)).ToArray()) _
      .Where(Function(r) r(5) = "Net Pay").Select(Function(r) r(2) & " " & r(1)).OrderBy(Function(s) s).ToArray()
    Assert.Equal({"06/16/2006 1010 Payroll Cash", "06/23/2006 1010 Payroll Cash", "06/30/2006 1010 Payroll Cash"}, la_NetPay)
  End Sub

  ''' <summary>
  ''' Universal Export, with Department added beside the Job Code breakout its Setup seeds: each row
  ''' of its payroll account window is set through the "Job Codes:" list and then an account for each
  ''' department, and a pay in each of two departments exports on the accounts typed for its
  ''' department, balanced, with none missing.
  ''' </summary>
  <Fact>
  Public Sub ExportsEachDepartmentsLinesOnTheAccountsItsSetupSavesUnderTheSeededJobCodeBreakout()
    Dim ls_File As String = ExportJuneByDepartment("Alder Row Supply", Sub(a, ao_Failures) FillEveryAccount(a, "Universal Export", ao_Failures, True))
    Assert.Empty(ExportLogMissing())
    ' Job, account, date, debit, credit, title, check, name: each line on its side's account, Ito's in Shipping.
    Dim la_Rows = File.ReadAllLines(ls_File).Select(Function(l) l.Split(","c).Select(Function(x) x.Trim(""""c)).ToArray()).ToList()
    Assert.Contains(la_Rows, Function(r) r(1) = "D Regular Hourly Wages SHIP" And r(3) = "450.00")
    Assert.All(la_Rows, Sub(r) Assert.Equal(If(r(3) <> "", "D ", "C ") & r(5) & If(r(7).Contains("Ito") And r(5) <> "Net Pay", " SHIP", ""), r(1)))
    Assert.Equal(la_Rows.Sum(Function(r) Val(r(3))), la_Rows.Sum(Function(r) Val(r(4))), 2)
  End Sub

  ''' <summary>
  ''' Comp-U-Floor's and Juris's Setup, from File > Export > Payroll Data: Comp-U-Floor's closes on
  ''' OK with the company and store numbers typed in it, Juris's opens on its payroll accounts; each
  ''' shows what was typed in it when it opens again.
  ''' </summary>
  <Fact>
  Public Sub CompUFloorAndJurisSetupsSaveWhatIsTypedInThem()
    UtilitiesMenuTests.PaidCompany("Spruce Floor Center")
    RenbeTix.modMain.fMain.mnuExportPayroll.PerformClick()
    Application.DoEvents()
    Dim lo_Sel As RenbeTix.frmExSel = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmExSel)().Single()
    Dim lo_Failures As New List(Of Exception)
    Dim lo_Shown As New List(Of String)
    Using lo_Watch As New DialogWatch
      For Each ls_Typed As String In {"7", "8"}
        lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Comp-U-Floor")
        CheckTests.WhenShown(Of RenbeTix.frmExSetup)(Sub(f)
                                                       Dim lb_Closed As Boolean
                                                       AddHandler f.Closing, Sub() lb_Closed = True
                                                       lo_Shown.Add(f.txtCompUFloor_CompanyNumber.Text & "/" & f.txtCompUFloor_StoreNumber.Text)
                                                       f.txtCompUFloor_CompanyNumber.Text = ls_Typed
                                                       f.txtCompUFloor_StoreNumber.Text = ls_Typed & "0"
                                                       f.btnOK.PerformClick()
                                                       Assert.True(lb_Closed, "OK left the setup open")
                                                     End Sub, lo_Failures)
        lo_Sel.btnSetup.PerformClick()
        lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Juris")
        CheckTests.WhenShown(Of RenbeTix.frmExAccounts)(Sub(f)
                                                          Dim li_Row As Integer = Enumerable.Range(0, f.grd.Rows).Single(Function(r) f.grd.Row(r).Cell(1).Text = "Regular Hourly Wages")
                                                          lo_Shown.Add(f.grd.Row(li_Row).Cell(3).Text)
                                                          f.grd.Row(li_Row).Cell(3).Text = "Wages " & ls_Typed
                                                          f.GetType().GetMethod("grd_EditComplete", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {li_Row, 3})
                                                          f.btnOK.PerformClick()
                                                        End Sub, lo_Failures)
        lo_Sel.btnSetup.PerformClick()
      Next
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal({"1/1", "", "7/70", "Wages 7"}, lo_Shown)
  End Sub

  ''' <summary>What the last import of the given class logged, record by record (its log for its report).</summary>
  Private Shared Function ImportLog(ByVal at_Import As Type) As List(Of String)
    Dim lo_Log = CType(at_Import.GetField("mu_Log", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), RenbeTix.clsRpMC_ImLog.ImLogType)
    Dim lo_List As New List(Of String)
    If lo_Log.SimpleMsgOnly Then lo_List.Add(lo_Log.SimpleMsg)
    For Each lo_Entry As RenbeTix.clsRpMC_ImLog.ImLogMsgType In lo_Log.MsgAL
      lo_List.Add(lo_Entry.RecNum & ": " & lo_Entry.Verbiage)
    Next
    Return lo_List
  End Function

  ''' <summary>
  ''' File > Import > Legacy Imports > Payroll Data (Standard or Advanced) with a file of fixed
  ''' records made by hand; the pay date, period and file are typed in and Import is clicked.
  ''' </summary>
  Private Shared Sub ImportLegacyPayroll(ByVal ao_Menu As MenuItem, ByVal as_File As String, ByVal ad_PayDate As Date)
    Using lo_Watch As New DialogWatch
      ao_Menu.PerformClick()
      Application.DoEvents()
      Dim lo_Form As RenbeTix.frmIm_Legacy_Payroll = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmIm_Legacy_Payroll)().Single()
      lo_Form.txtFile.Text = as_File
      lo_Form.dtpPayDate.Value = ad_PayDate
      lo_Form.dtpBeginning.Value = ad_PayDate.AddDays(-13)
      lo_Form.dtpEnding.Value = ad_PayDate
      lo_Form.btnImport.PerformClick()
      Application.DoEvents()
    End Using
  End Sub

  <Fact>
  Public Sub ImportsALegacyStandardPayrollFileMadeByHandAndReportsItsBadRecord()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Cedar Point Marina")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "Payroll.dat")
    Dim ld_PayDate As Date = #7/14/2006#
    ' 96-byte records: status, SSN, regular hours and rate, overtime hours and rate, department,
    ' job, padding, CR LF.
    File.WriteAllText(ls_File, _
      "A" & "123-45-6789" & "10".PadRight(10) & "15".PadRight(10) & "2".PadRight(10) & "22.5".PadRight(10) & Space(8) & Space(8) & Space(26) & vbCrLf & _
      "A" & "555-12-3456" & "8".PadRight(10) & "15".PadRight(10) & Space(10) & Space(10) & Space(8) & Space(8) & Space(26) & vbCrLf)

    ImportLegacyPayroll(RenbeTix.modMain.fMain.mnuImPyStandard, ls_File, ld_PayDate)

    ' The good record is a pay on the date (10 regular hours at 15 and 2 overtime hours at 22.50);
    ' the second names no employee and is logged, not paid.
    Dim lo_Log As List(Of String) = ImportLog(GetType(RenbeTix.clsIm_Legacy_PyStandard))
    Dim lo_Records As DataTable = PrivaDex.Report.PayrollRecords(ld_PayDate, ld_PayDate).Tables(0)
    Assert.True(lo_Records.Rows.Count = 1, String.Join("|", lo_Log))
    Assert.Equal("Okafor", CStr(lo_Records.Rows(0)("LastName")))
    Assert.Equal(195D, CDec(ActivitiesMenuTests.Scalar("SELECT SUM(aPyInc.Amount) FROM aPy INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy WHERE aPy.PayDate = ?", ld_PayDate)))
    Assert.Contains("2: No employee found with social security number 555-12-3456", lo_Log)
    ' The record imported is marked processed in the file.
    Assert.StartsWith("P123-45-6789", File.ReadAllText(ls_File))
  End Sub

  <Fact>
  Public Sub ImportsALegacyAdvancedPayrollFileMadeByHandAndReportsItsBadRecord()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Heron Bay Kennels")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "Payroll.dat")
    Dim ld_PayDate As Date = #7/14/2006#
    ' 256-byte records: status, SSN, eight income slots of abbreviation, hours and rate,
    ' department, job, padding, CR LF.
    Dim ls_Empty As String = Space(8 + 10 + 10)
    File.WriteAllText(ls_File, _
      "A" & "123-45-6789" & "Rg Wages" & "12".PadRight(10) & "15".PadRight(10) & String.Concat(Enumerable.Repeat(ls_Empty, 7)) & Space(8) & Space(8) & Space(2) & vbCrLf & _
      "A" & "555-12-3456" & "Rg Wages" & "8".PadRight(10) & "15".PadRight(10) & String.Concat(Enumerable.Repeat(ls_Empty, 7)) & Space(8) & Space(8) & Space(2) & vbCrLf)

    ImportLegacyPayroll(RenbeTix.modMain.fMain.mnuImPyAdvanced, ls_File, ld_PayDate)

    ' The good record is a pay on the date (12 hours of the income it names at 15); the second
    ' names no employee and is logged, not paid.
    Dim lo_Log As List(Of String) = ImportLog(GetType(RenbeTix.clsIm_Legacy_PyAdvanced))
    Dim lo_Records As DataTable = PrivaDex.Report.PayrollRecords(ld_PayDate, ld_PayDate).Tables(0)
    Assert.True(lo_Records.Rows.Count = 1, String.Join("|", lo_Log))
    Assert.Equal("Okafor", CStr(lo_Records.Rows(0)("LastName")))
    Assert.Equal(180D, CDec(ActivitiesMenuTests.Scalar("SELECT SUM(aPyInc.Amount) FROM aPy INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy WHERE aPy.PayDate = ?", ld_PayDate)))
    Assert.Contains("2: No employee found with social security number 555-12-3456", lo_Log)
  End Sub

  ''' <summary>
  ''' File > Import > Legacy Imports > Employee Data - Limited Format adds two employees made from
  ''' the company's defaults, with its incomes and taxes: a legacy standard payroll file then pays
  ''' them both, their taxes withheld.
  ''' </summary>
  <Fact>
  Public Sub ImportsTwoLegacyEmployeesThatALegacyPayrollThenPays()
    MainProgramTests.StartMain()
    UtilitiesMenuTests.NewCompany("Poplar Ridge Hardware")
    Dim ls_Folder As String = Path.GetDirectoryName(RenbeTix.modMain.go_Company.Database)
    Dim ls_File As String = Path.Combine(ls_Folder, "Employee.Dat")
    Dim ld_PayDate As Date = #7/14/2006#
    ' Limited Format: record number, status, last, first, middle, SSN, number, street, city, state,
    ' postal code, two phones, sex, spouse, birth, badge, job title, hired, raise, terminated.
    File.WriteAllText(ls_File, _
      """1"",""A"",""Okafor"",""Ada"","""",""123-45-6789"",""1"",""1 Elm St"",""Dayton"",""OH"",""45402"","""","""",""F"","""",""3/1/1970"","""",""Clerk"",""1/2/2006"","""",""""" & vbCrLf & _
      """2"",""A"",""Moreau"",""Ben"","""",""234-56-7890"",""2"",""2 Oak St"",""Dayton"",""OH"",""45402"","""","""",""M"","""",""4/1/1975"","""",""Clerk"",""1/2/2006"","""",""""" & vbCrLf)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuImLegacyEmLimited)
      Dim lo_Import As RenbeTix.frmIm_Legacy_EmData = Application.OpenForms.OfType(Of RenbeTix.frmIm_Legacy_EmData)().Single()
      lo_Import.txtFile.Text = ls_File
      lo_Import.btnImport.PerformClick()
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("2 added, 0 updated, 0 skipped."))
      lo_Import.Close()
    End Using

    ls_File = Path.Combine(ls_Folder, "Payroll.dat")
    File.WriteAllText(ls_File, _
      "A" & "123-45-6789" & "10".PadRight(10) & "15".PadRight(10) & Space(10) & Space(10) & Space(8) & Space(8) & Space(26) & vbCrLf & _
      "A" & "234-56-7890" & "10".PadRight(10) & "15".PadRight(10) & Space(10) & Space(10) & Space(8) & Space(8) & Space(26) & vbCrLf)
    ImportLegacyPayroll(RenbeTix.modMain.fMain.mnuImPyStandard, ls_File, ld_PayDate)

    Dim lo_Records As DataTable = PrivaDex.Report.PayrollRecords(ld_PayDate, ld_PayDate).Tables(0)
    Assert.True(lo_Records.Rows.Count = 2, String.Join("|", ImportLog(GetType(RenbeTix.clsIm_Legacy_PyStandard))))
    Assert.Equal(300D, CDec(ActivitiesMenuTests.Scalar("SELECT SUM(aPyInc.Amount) FROM aPy INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy WHERE aPy.PayDate = ?", ld_PayDate)))
    Assert.All(lo_Records.Rows.Cast(Of DataRow)(), Sub(r) Assert.InRange(CDec(r("NetPay")), 1D, 149.99D))
  End Sub

  ''' <summary>
  ''' File > Import > Form 1099 Data in 1099 mode: a file made by hand becomes a payment to the
  ''' recipient its record names; a record naming no recipient is logged.
  ''' </summary>
  <Fact>
  Public Sub ImportsAForm1099FileMadeByHandAndReportsItsBadRecord()
    MainProgramTests.StartMain()
    UtilitiesMenuTests.NewCompany("Birch Hollow Studio")
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Assert.Equal(cEnum.ProgramMode.Form1099, RenbeTix.modMain.go_Program.ProgramMode)
    Dim lo_Rc As New N06S.clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.SSAN = "234-56-7890"
    lo_Rc.Save()
    Dim ls_Cmp As String = CStr(New System.Data.OleDb.OleDbCommand("SELECT Abbreviation FROM aCoCmp WHERE Status = 1 ORDER BY ListPosition", RenbeTix.modMain.go_Company.Connection).ExecuteScalar())
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(RenbeTix.modMain.go_Company.Database), "form1099.xml")
    Dim ld_PayDate As Date = #8/15/2006#
    File.WriteAllText(ls_File, "<?xml version=""1.0""?><Form1099><MetaData><Version>1.0</Version></MetaData>" & _
      "<Form1099_Record><Recipient_SSAN>234-56-7890</Recipient_SSAN><Compensation_Hourly><Compensation_Abbreviation>" & ls_Cmp & _
      "</Compensation_Abbreviation><Compensation_Hours>32</Compensation_Hours><Compensation_Rate>20</Compensation_Rate></Compensation_Hourly></Form1099_Record>" & _
      "<Form1099_Record><Recipient_SSAN>345-67-8901</Recipient_SSAN><Compensation_Hourly><Compensation_Abbreviation>" & ls_Cmp & _
      "</Compensation_Abbreviation><Compensation_Hours>4</Compensation_Hours><Compensation_Rate>20</Compensation_Rate></Compensation_Hourly></Form1099_Record></Form1099>")

    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuImForm1099.PerformClick()
      Application.DoEvents()
      Dim lo_Form As RenbeTix.frmIm_Form1099 = RenbeTix.frmIm_Form1099.DefInstance
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpPayDate.Value = ld_PayDate
      lo_Form.dtpBeginning.Value = ld_PayDate.AddDays(-30)
      lo_Form.dtpEnding.Value = ld_PayDate
      lo_Form.btnImport.PerformClick()
      Application.DoEvents()
    End Using

    Dim lo_Table As New DataTable
    lo_Table.Load(New System.Data.OleDb.OleDbCommand("SELECT IdRc, PayDate, NetPay FROM aPa", RenbeTix.modMain.go_Company.Connection).ExecuteReader())
    Assert.True(lo_Table.Rows.Count = 1, String.Join("|", ImportLog(GetType(RenbeTix.clsIm_Form1099))))
    Assert.Equal(lo_Rc.Id, CInt(lo_Table.Rows(0)("IdRc")))
    Assert.Equal(ld_PayDate, CDate(lo_Table.Rows(0)("PayDate")))
    Assert.Equal(640D, CDec(lo_Table.Rows(0)("NetPay")))
    Assert.Contains("2: Error: No recipient found with this social security number: 345-67-8901", ImportLog(GetType(RenbeTix.clsIm_Form1099)))
  End Sub

  ''' <summary>
  ''' File > Export > Legacy Exports > Employee Data - Complete Format writes the employees the list
  ''' selects; File > Import > Legacy Imports > Employee Data - Complete Format reads that file into
  ''' a second company.
  ''' </summary>
  <Fact>
  Public Sub ExportsTheEmployeesInTheLegacyCompleteFormatAndImportsThemIntoASecondCompany()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Willow Bend Bakery")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "Employee.Dat")
    ' The file name as the export's setup form saves it.
    RenbeTix.modMain.go_Company.SaveSetting("LegacyExportEmComp", "File Spec", ls_File)

    Using lo_Watch As New DialogWatch
      Dim lo_Export As New RenbeTix.frmEx_LegacyEmData(102)
      lo_Export.Show()
      Application.DoEvents()
      Assert.Equal(1, lo_Export.lst.Items.Count)
      lo_Export.lst.SetSelected(0, True)
      lo_Export.btnCreate.PerformClick()
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("File has been created successfully."))
    End Using
    Assert.Contains("""Okafor"",""Ada""", File.ReadAllText(ls_File))

    UtilitiesMenuTests.NewCompany("Willow Bend Cafe")
    Using lo_Watch As New DialogWatch
      Dim lo_Import As New RenbeTix.frmIm_Legacy_EmData(102)
      lo_Import.Show()
      Application.DoEvents()
      lo_Import.txtFile.Text = ls_File
      lo_Import.btnImport.PerformClick()
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("1 added, 0 updated, 0 skipped."))
    End Using

    Dim lo_Table As New DataTable
    lo_Table.Load(New System.Data.OleDb.OleDbCommand("SELECT LastName, FirstName, SSAN FROM aEm", RenbeTix.modMain.go_Company.Connection).ExecuteReader())
    Assert.Equal(1, lo_Table.Rows.Count)
    Assert.Equal({"Okafor", "Ada"}, {CStr(lo_Table.Rows(0)("LastName")), CStr(lo_Table.Rows(0)("FirstName"))})
    Assert.Equal("123456789", CStr(lo_Table.Rows(0)("SSAN")).Replace("-", ""))
  End Sub

  ''' <summary>
  ''' In 1099 mode, File > Export > Form 1099 Recipient Data and File > Import > Form 1099
  ''' Recipient Data carry the recipients into a second company.
  ''' </summary>
  <Fact>
  Public Sub ExportsTheRecipientsAndImportsThemIntoASecondCompanyIn1099Mode()
    MainProgramTests.StartMain()
    UtilitiesMenuTests.NewCompany("Aspen Gate Design")
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Dim lo_Rc As New N06S.clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.SSAN = "234-56-7890"
    lo_Rc.Save()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(RenbeTix.modMain.go_Company.Database), "recipients.xml")
    Call New N06S.clsEx(cEnumB.ExIdentifier.Recipient).SaveSetting("File Spec", ls_File)

    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuExRecipients.PerformClick()
      Application.DoEvents()
      Dim lo_Export As RenbeTix.frmEx_Employees = RenbeTix.frmEx_Employees.DefInstance
      lo_Export.lst.SetSelected(0, True)
      lo_Export.btnExport.PerformClick()
      Application.DoEvents()
      lo_Export.Close()
    End Using
    Assert.Contains("<LastName>Castillo</LastName>", File.ReadAllText(ls_File))

    UtilitiesMenuTests.NewCompany("Aspen Gate Print")
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuImRecipients.PerformClick()
      Application.DoEvents()
      Dim lo_Import As RenbeTix.frmIm_Employees = RenbeTix.frmIm_Employees.DefInstance
      lo_Import.txtFile.Text = ls_File
      lo_Import.btnImport.PerformClick()
      Application.DoEvents()
    End Using

    Dim lo_Table As New DataTable
    lo_Table.Load(New System.Data.OleDb.OleDbCommand("SELECT LastName, FirstName, SSAN FROM aRc", RenbeTix.modMain.go_Company.Connection).ExecuteReader())
    Assert.Equal(1, lo_Table.Rows.Count)
    Assert.Equal({"Castillo", "Rosa", "234-56-7890"}, {CStr(lo_Table.Rows(0)("LastName")), CStr(lo_Table.Rows(0)("FirstName")), CStr(lo_Table.Rows(0)("SSAN"))})
  End Sub

  ''' <summary>
  ''' File > Import > Legacy Imports > Payroll Data - Advanced Format on a file that still holds the
  ''' record an earlier run marked processed ("P") beside a new one ("A") for the same employee:
  ''' only the new record is paid.
  ''' </summary>
  ''' <remarks>
  ''' Without the fix: the last pass matched records by social security number alone, so the old
  ''' "P" record's 8 hours were added again (20 hours, 300.00 instead of 180.00).
  ''' </remarks>
  <Fact>
  Public Sub ALegacyAdvancedPayrollImportLeavesTheRecordsAlreadyProcessedOut()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Osprey Lane Kennels")
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), "Payroll.dat")
    Dim ld_PayDate As Date = #7/14/2006#
    Dim ls_Empty As String = Space(8 + 10 + 10)
    File.WriteAllText(ls_File, _
      "P" & "123-45-6789" & "Rg Wages" & "8".PadRight(10) & "15".PadRight(10) & String.Concat(Enumerable.Repeat(ls_Empty, 7)) & Space(8) & Space(8) & Space(2) & vbCrLf & _
      "A" & "123-45-6789" & "Rg Wages" & "12".PadRight(10) & "15".PadRight(10) & String.Concat(Enumerable.Repeat(ls_Empty, 7)) & Space(8) & Space(8) & Space(2) & vbCrLf)

    ImportLegacyPayroll(RenbeTix.modMain.fMain.mnuImPyAdvanced, ls_File, ld_PayDate)

    Dim lo_Log As List(Of String) = ImportLog(GetType(RenbeTix.clsIm_Legacy_PyAdvanced))
    Assert.True(PrivaDex.Report.PayrollRecords(ld_PayDate, ld_PayDate).Tables(0).Rows.Count = 1, String.Join("|", lo_Log))
    Assert.Equal(180D, CDec(ActivitiesMenuTests.Scalar("SELECT SUM(aPyInc.Amount) FROM aPy INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy WHERE aPy.PayDate = ?", ld_PayDate)))
  End Sub

  ''' <summary>
  ''' File > Import > Form 1099 Data in 1099 mode: a record giving the Nonemployee Compensation
  ''' (an amount the user enters, as the new company sets it up) an amount becomes a payment of
  ''' that amount.
  ''' </summary>
  ''' <remarks>
  ''' Without the fix: the amount check accepted only two calculation kinds no compensation is ever
  ''' set up with, so the record was logged "Compensation cannot accept an amount" and skipped.
  ''' </remarks>
  <Fact>
  Public Sub ImportsAForm1099FileThatGivesTheNonemployeeCompensationItsAmount()
    MainProgramTests.StartMain()
    UtilitiesMenuTests.NewCompany("Aspen Hollow Studio")
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Dim lo_Rc As New N06S.clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.SSAN = "234-56-7890"
    lo_Rc.Save()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(RenbeTix.modMain.go_Company.Database), "form1099.xml")
    Dim ld_PayDate As Date = #8/15/2006#
    File.WriteAllText(ls_File, "<?xml version=""1.0""?><Form1099><MetaData><Version>1.0</Version></MetaData>" & _
      "<Form1099_Record><Recipient_SSAN>234-56-7890</Recipient_SSAN><Compensation_Amount><Compensation_Abbreviation>Non Em" & _
      "</Compensation_Abbreviation><Compensation_Amount>500</Compensation_Amount></Compensation_Amount></Form1099_Record></Form1099>")

    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuImForm1099.PerformClick()
      Application.DoEvents()
      Dim lo_Form As RenbeTix.frmIm_Form1099 = RenbeTix.frmIm_Form1099.DefInstance
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpPayDate.Value = ld_PayDate
      lo_Form.dtpBeginning.Value = ld_PayDate.AddDays(-30)
      lo_Form.dtpEnding.Value = ld_PayDate
      lo_Form.btnImport.PerformClick()
      Application.DoEvents()
    End Using

    Dim lo_Table As New DataTable
    lo_Table.Load(New System.Data.OleDb.OleDbCommand("SELECT IdRc, NetPay FROM aPa", RenbeTix.modMain.go_Company.Connection).ExecuteReader())
    Assert.True(lo_Table.Rows.Count = 1, String.Join("|", ImportLog(GetType(RenbeTix.clsIm_Form1099))))
    Assert.Equal(lo_Rc.Id, CInt(lo_Table.Rows(0)("IdRc")))
    Assert.Equal(500D, CDec(lo_Table.Rows(0)("NetPay")))
  End Sub

  ''' <summary>
  ''' Generic GLS - Detail with new check numbers numbers a pay written on a bank account that has
  ''' since been made inactive (File > Export lists every bank account): the export writes the pay
  ''' and keeps the account's next check number.
  ''' </summary>
  <Fact>
  Public Sub ExportsAPayOnAnInactiveBankAccountToGenericGLDetailWithANewCheckNumber()
    ' Without the fix: the counters were sized to the active accounts only, so laNextCheck(IdCkAct)
    ' threw IndexOutOfRangeException at the first pay; no row was written and the next check
    ' number was not saved.
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Fern Gate Books")), "gl.csv")
    Dim li_IdCkAct As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT IdCkAct FROM aPy WHERE PayDate = ?", #6/30/2006#))
    ActivitiesMenuTests.Scalar("UPDATE aCkAct SET Status = ?", CInt(cEnum.Status.Inactive))
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmExFile = OpenExport("Generic GLS - Detail")
      lo_Form.txtFile.Text = ls_File
      lo_Form.rdoCkNewMulti.Checked = True
      lo_Form.dtpStart.Value = #6/20/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Assert.Contains(File.ReadAllLines(ls_File), Function(l) l.Contains("""615.51"",""Net Pay"",""0"""))
    Assert.Equal("1", New N06S.clsEx(cEnumB.ExIdentifier.GenericGLS_Detail).GetSetting("Next Check Number: " & li_IdCkAct, "0"))
  End Sub

  ''' <summary>
  ''' Quicken exporting by employee (its Setup's Export Data) marks the pays it writes, so a second
  ''' export of only the items not yet exported writes none of them again.
  ''' </summary>
  <Fact>
  Public Sub QuickenByEmployeeDoesNotExportAPayASecondTime()
    ' Without the fix: only the By Category mode flagged the pays as exported, so the second file
    ' held the check again.
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Sorrel Yard Tile")
    Dim lo_Ex As New N06S.clsEx(cEnumB.ExIdentifier.Quicken)
    lo_Ex.SaveSetting("Export Data", CStr(CInt(cEnumB.ExModifier.Byemployee)))
    For Each ls_Name As String In {"first.qif", "second.qif"}
      Using lo_Watch As New DialogWatch
        Dim lo_Form As RenbeTix.frmExFile = OpenExport("Quicken")
        lo_Form.txtFile.Text = Path.Combine(Path.GetDirectoryName(ls_Company), ls_Name)
        lo_Form.rdoItemsNotExported.Checked = True
        lo_Form.dtpStart.Value = #6/20/2006#
        lo_Form.dtpEnd.Value = #6/30/2006#
        lo_Form.btnCreate.PerformClick()
        Application.DoEvents()
      End Using
      SetupMenuTests.CloseWindows()
    Next
    Assert.Equal(1, File.ReadAllLines(Path.Combine(Path.GetDirectoryName(ls_Company), "first.qif")).Count(Function(l) l = "T-615.51"))
    Assert.DoesNotContain("T-615.51", File.ReadAllLines(Path.Combine(Path.GetDirectoryName(ls_Company), "second.qif")))
  End Sub

  ''' <summary>
  ''' Under a day-first culture (en-GB) the exports that need no account still find the pays of the
  ''' range: 6/10/2006 to 7/6/2006 holds the June 30 pay, whose net pay line each file writes.
  ''' </summary>
  <Fact>
  Public Sub ExportsFindTheRangesPaysUnderADayFirstCulture()
    ' Without the fix: Custom (and Juris, Business, C-Store Books) put CStr(date) into the SQL, "10/06/2006" and
    ' "06/07/2006", which the database reads month-first as October 6 to June 7: no pay is selected, no line written.
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Elm Tree Joinery")
    Dim lo_Formats As New Dictionary(Of cEnumB.ExIdentifier, String) From {
      {cEnumB.ExIdentifier.Custom, """"",""06/30/2006"","""",""615.51"",""Net Pay"""},
      {cEnumB.ExIdentifier.Juris, """"",""06/30/2006"",,,,""0"",""-615.51"",""N"",""N"",""Net Pay"""},
      {cEnumB.ExIdentifier.Business, "06/30/2006" & vbTab & "Okafor, Ada " & vbTab & "615.51"},
      {cEnumB.ExIdentifier.CMiSolutions, """06/30/2006"","""",""615.51"",""Net Pay"""}}
    Dim lo_Missing As New List(Of String)
    Dim lo_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    Try
      Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
      For Each lo_Format In lo_Formats
        Dim ls_File As String = Path.Combine(Path.GetDirectoryName(ls_Company), lo_Format.Key.ToString() & ".txt")
        Using lo_Watch As New DialogWatch
          Dim lo_Form As New RenbeTix.frmExFile(lo_Format.Key)
          lo_Form.Show()
          Application.DoEvents()
          lo_Form.txtFile.Text = ls_File
          lo_Form.txtBusiness_CheckData.Text = ls_File
          lo_Form.txtBusiness_GLData.Text = ls_File & ".gl"
          lo_Form.rdoItemsAll.Checked = True
          lo_Form.dtpStart.Value = #6/10/2006#
          lo_Form.dtpEnd.Value = #7/6/2006#
          lo_Form.btnCreate.PerformClick()
          Application.DoEvents()
        End Using
        SetupMenuTests.CloseWindows()
        If Not File.Exists(ls_File) OrElse Not File.ReadAllLines(ls_File).Any(Function(l) l.Contains(lo_Format.Value)) Then lo_Missing.Add(lo_Format.Key.ToString())
      Next
    Finally
      Threading.Thread.CurrentThread.CurrentCulture = lo_Culture
    End Try
    Assert.Empty(lo_Missing)
  End Sub

  ''' <summary>
  ''' Comp-U-Floor with a job code deleted (the job code Ids left with a gap) still writes the pays:
  ''' its journal holds the June 30 net pay.
  ''' </summary>
  <Fact>
  Public Sub CompUFloorExportsThePaysAfterAJobCodeIsDeleted()
    ' Without the fix: la_Job gets an object only at each job code's Id, the slot at the deleted Id stays Nothing,
    ' the per-pay reset of the job totals throws NullReferenceException and the export ends with its file empty.
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Oak Plank Floors")), "compufloor.txt")
    Dim lo_Jobs As New List(Of N06S.clsCoJob)
    For Each ls_Job As String In {"Cutting", "Sanding"}
      Dim lo_Job As New N06S.clsCoJob(cEnum.JobType.JobCode)
      lo_Job.Title = ls_Job
      lo_Job.Abbreviation = ls_Job.Substring(0, 3).ToUpper()
      lo_Job.Save()
      lo_Jobs.Add(lo_Job)
    Next
    Assert.True(lo_Jobs(0).Delete(True))
    Using lo_Watch As New DialogWatch
      Dim lo_Form As New RenbeTix.frmExFile(cEnumB.ExIdentifier.CompUFloor)
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = ls_File
      lo_Form.rdoItemsAll.Checked = True
      lo_Form.dtpStart.Value = #6/1/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Assert.Contains(File.ReadAllLines(ls_File), Function(l) l.Contains("06/30/2006" & Space(15) & "0000615.51"))
  End Sub

  ''' <summary>
  ''' Universal Export, with Department added in its Setup and its wages listed for the one-job
  ''' dialog (as Setup's Detail Options saves "OneJobPy"): the department picked for the wages in
  ''' that dialog, Shipping, is the one it shows when it opens again.
  ''' Fails on main: frmExAccountSetupOneJob_CMi saved the per-item key only for Expand_User, so for
  ''' Universal Export the pick is lost and the dialog reopens on the first department.
  ''' </summary>
  <Fact>
  Public Sub UniversalExportsOneJobDialogKeepsTheDepartmentPickedForAnItem()
    UtilitiesMenuTests.PaidCompany("Rowan Quay Supply")
    PayInShipping()
    Dim lo_Failures As New List(Of Exception)
    Dim ls_Shown As String = ""
    Using lo_Watch As New DialogWatch
      Dim lo_Setup As New RenbeTix.frmExSetup(cEnumB.ExIdentifier.Expand)
      lo_Setup.Show()
      Application.DoEvents()
      lo_Setup.lstAvailable.SelectedItem = lo_Setup.lstAvailable.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Department")
      lo_Setup.btnAdd.PerformClick()
      CheckTests.WhenShown(Of RenbeTix.frmExAccountSetup_CMi)(Sub(a)
        Dim lo_Row As ListViewItem = a.lsv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(3).Text = "Regular Hourly Wages")
        Call New N06S.clsEx(cEnumB.ExIdentifier.Expand).SaveSetting("OneJobPy", lo_Row.SubItems(1).Text & "," & lo_Row.SubItems(2).Text & ":")
        lo_Row.Selected = True
        CheckTests.WhenShown(Of RenbeTix.frmExAccountSetupOneJob_CMi)(Sub(d)
                                                                        d.cboUseJob.SelectedItem = d.cboUseJob.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Shipping")
                                                                        d.txtAccount.Text = "5100"
                                                                        d.btnOK.PerformClick()
                                                                      End Sub, lo_Failures)
        a.btnAccounts.PerformClick()
        CheckTests.WhenShown(Of RenbeTix.frmExAccountSetupOneJob_CMi)(Sub(d)
                                                                        ls_Shown = CType(d.cboUseJob.SelectedItem, cListItem).Display
                                                                        d.btnCancel.PerformClick()
                                                                      End Sub, lo_Failures)
        a.btnAccounts.PerformClick()
        a.btnClose.PerformClick()
      End Sub, lo_Failures)
      lo_Setup.btnPy.PerformClick()
      lo_Setup.btnOK.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Assert.Empty(lo_Failures)
    Assert.Equal("Shipping", ls_Shown)
  End Sub

  ''' <summary>
  ''' Universal Export's Form 1099 File Format Setup, opened on two columns, Federal Identification
  ''' Number then Form Type (as it saves them, "IdItem:width"), keeps both when OK is pressed.
  ''' Fails on main: the Form Type column was rebuilt with the FEIN's item 116, so OK saved
  ''' "116:0" twice and the export writes the FEIN in the Form Type column.
  ''' </summary>
  <Fact>
  Public Sub UniversalExportsForm1099FileFormatKeepsItsFormTypeColumn()
    UtilitiesMenuTests.NewCompany("Rowan Gate Press")
    Dim lo_Ex As New N06S.clsEx(cEnumB.ExIdentifier.Expand)
    lo_Ex.SaveSetting("Header CounterPa", "1")
    lo_Ex.SaveSetting("Header ItemPa0", "116:0")
    lo_Ex.SaveSetting("Header ItemPa1", "117:0")
    Using lo_Watch As New DialogWatch
      Dim lo_Format As New RenbeTix.frmExFileFormat_Expand(cEnumB.ExCategory.Form1099, lo_Ex, System.Drawing.Point.Empty)
      lo_Format.Show()
      Application.DoEvents()
      lo_Format.btnOK.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Assert.Equal({"116:0", "117:0"}, {lo_Ex.GetSetting("Header ItemPa0", ""), lo_Ex.GetSetting("Header ItemPa1", "")})
  End Sub

  ''' <summary>
  ''' Peachtree with Form 1099 data: a recipient's 500.00 compensation and 100.00 non-monetary prize,
  ''' 10% federal tax, post as one journal entry whose every row declares the rows it has, the prize's
  ''' -100.00 on its Setup Accounts row among them, balanced.
  ''' </summary>
  <Fact>
  Public Sub PeachtreeExportsAForm1099NonMonetaryPrizeInItsEntry()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Aspen Survey Co")), "peachtree.csv")
    Dim lo_Prize As New N06S.clsCoCmp(cEnum.Form1099Type.MISC)
    lo_Prize.Title = "Prize"
    lo_Prize.Abbreviation = "Prize"
    lo_Prize.ReportCode = cEnum.ReportCode.NonMonetary
    lo_Prize.Save()
    Dim lo_Rc As New N06S.clsRc(cEnum.Form1099Type.MISC, 0, "OH")
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.SSAN = "212-45-6789"
    lo_Rc.CmpAL.Add(New N06S.clsRcCmp(0, lo_Prize.Id))
    Dim lo_Tax As New N06S.clsRcTax(0, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoTax WHERE Anchor = ?", CInt(cEnum.TaxAnchor.Fed))), cEnum.Form1099Type.MISC)
    lo_Tax.Calculation = cEnum.TaxCalculation.Percent
    lo_Tax.Rate = 10D
    lo_Rc.TaxAL.Add(lo_Tax)
    lo_Rc.Save()
    Dim lo_Pa As New N06S.clsPa(#7/14/2006#, #7/1/2006#, #7/14/2006#, lo_Rc.Id)
    For Each lo_Cmp As N06S.clsPaCmp In lo_Pa.CmpAL
      lo_Cmp.Amount = If(lo_Cmp.Title = "Prize", 100D, If(lo_Cmp.Title = "Nonemployee Compensation", 500D, 0D))
    Next
    lo_Pa.Calculate(True)
    lo_Pa.Save()

    Dim lo_Ex As New N06S.clsEx(cEnumB.ExIdentifier.PeachTree)
    lo_Ex.FillAccounts(cEnumB.ExCategory.Pa, cEnumB.ExModifier.Line)
    For Each lo_Account As N06S.clsExAccount In lo_Ex.PaAL
      lo_Account.Account = If(lo_Account.Family = cEnum.ExFamily.Liability, "Prize Clearing", "GL " & lo_Account.Title)
    Next
    lo_Ex.Save()
    lo_Ex.SaveSetting("Include Payroll", "0")
    lo_Ex.SaveSetting("Include Form 1099", "1")
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmExFile = OpenExport("Peachtree Accounting")
      lo_Form.txtFile.Text = ls_File
      lo_Form.dtpStart.Value = #7/1/2006#
      lo_Form.dtpEnd.Value = #7/31/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Dim la_Rows = File.ReadAllLines(ls_File).Select(Function(l) l.Split(","c)).Where(Function(a) a(1) = "Form 1099 07/14/06").ToList()
    Assert.Contains(la_Rows, Function(a) a(4) = "Prize Clearing" AndAlso a(5) = "Prize" AndAlso a(6) = "-100.00")
    Assert.All(la_Rows, Sub(a) Assert.Equal(CStr(la_Rows.Count), a(3)))
    Assert.Equal(0, la_Rows.Sum(Function(a) Val(a(6))), 2)
  End Sub

  ''' <summary>
  ''' Comp-U-Floor Orders with Form 1099 data: a payee check paid by job, 12.50 hours at 40.00 for
  ''' 500.00, writes its hours in the hours field and its rate in the rate field.
  ''' </summary>
  <Fact>
  Public Sub CompUFloorOrdersExportsAPayeesJobHoursAndRate()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Elm Row Floors")), "orders.txt")
    Dim lo_Job As New N06S.clsCoJob(cEnum.JobType.JobCode)
    lo_Job.Title = "Cutting"
    lo_Job.Abbreviation = "CUT"
    lo_Job.Save()
    Dim lo_Rc As New N06S.clsRc(cEnum.Form1099Type.MISC, 0, "OH")
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.SSAN = "212-45-6789"
    lo_Rc.Save()
    Dim lo_Pa As New N06S.clsPa(#6/30/2006#, #6/17/2006#, #6/30/2006#, lo_Rc.Id)
    lo_Pa.PayByJob = True
    Dim lo_Jb As New N06S.clsPaJb(0, lo_Rc.Id)
    lo_Jb.IdJ1 = lo_Job.Id
    Dim lo_Cmp As N06S.clsPaJbCmp = CType(lo_Jb.JbCmpAL(0), N06S.clsPaJbCmp)
    lo_Cmp.Hours = 12.5D
    lo_Cmp.Rate = 40D
    lo_Cmp.Amount = 500D
    lo_Pa.JbAL.Add(lo_Jb)
    lo_Pa.Save()

    Dim lo_Ex As New N06S.clsEx(cEnumB.ExIdentifier.CompUFloor_Orders)
    lo_Ex.SaveSetting("Include Payroll", "0")
    lo_Ex.SaveSetting("Include Form 1099", "1")
    Using lo_Watch As New DialogWatch
      Dim lo_Form As New RenbeTix.frmExFile(cEnumB.ExIdentifier.CompUFloor_Orders)
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = ls_File
      lo_Form.rdoItemsAll.Checked = True
      lo_Form.dtpStart.Value = #6/1/2006#
      lo_Form.dtpEnd.Value = #6/30/2006#
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Dim ls_Line As String = File.ReadAllLines(ls_File).Single()
    Assert.Equal({" 12.50", "40.00".PadLeft(12), "500.00".PadLeft(12)}, {ls_Line.Substring(27, 6), ls_Line.Substring(33, 12), ls_Line.Substring(45, 12)})
  End Sub

  ''' <summary>
  ''' Runs Comp-U-Floor Orders from its window over a range with all items, and returns the log it
  ''' shows: the export's result and its count of pays.
  ''' </summary>
  Private Shared Function ExportCompUFloorOrders(ByVal as_Company As String, ByVal ad_Start As Date, ByVal ad_End As Date) As Object()
    Using lo_Watch As New DialogWatch
      Dim lo_Form As New RenbeTix.frmExFile(cEnumB.ExIdentifier.CompUFloor_Orders)
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.txtFile.Text = Path.Combine(Path.GetDirectoryName(as_Company), "orders.txt")
      lo_Form.rdoItemsAll.Checked = True
      lo_Form.dtpStart.Value = ad_Start
      lo_Form.dtpEnd.Value = ad_End
      lo_Form.btnCreate.PerformClick()
      Application.DoEvents()
    End Using
    SetupMenuTests.CloseWindows()
    Dim lo_Log = GetType(RenbeTix.clsRpMC_ExLog).GetField("mu_ExLog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
    Return {lo_Log.GetType().GetField("Result").GetValue(lo_Log), lo_Log.GetType().GetField("PyCount").GetValue(lo_Log)}
  End Function

  ''' <summary>
  ''' Comp-U-Floor Orders with a job code deleted (the job code Ids left with a gap) still exports
  ''' the two June pays, and its log says so.
  ''' </summary>
  <Fact>
  Public Sub CompUFloorOrdersExportsThePaysAfterAJobCodeIsDeleted()
    ' Without the fix: the slot at the deleted Id stays Nothing, the per-pay reset of the job totals
    ' throws NullReferenceException and the log shows a critical error.
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Oak Row Floors")
    Dim lo_Jobs As New List(Of N06S.clsCoJob)
    For Each ls_Job As String In {"Cutting", "Sanding"}
      Dim lo_Job As New N06S.clsCoJob(cEnum.JobType.JobCode)
      lo_Job.Title = ls_Job
      lo_Job.Abbreviation = ls_Job.Substring(0, 3).ToUpper()
      lo_Job.Save()
      lo_Jobs.Add(lo_Job)
    Next
    Assert.True(lo_Jobs(0).Delete(True))
    Assert.Equal(New Object() {cEnumB.ExResult.Successful, 2}, ExportCompUFloorOrders(ls_Company, #6/1/2006#, #6/30/2006#))
  End Sub

  ''' <summary>
  ''' Custom, C-Store Books and Universal Export with new check numbers number the two June pays from
  ''' the bank account's next check number and keep the number they reached for the next export
  ''' (Quicken its one next check number), so the next export does not give the same numbers again.
  ''' </summary>
  <Fact>
  Public Sub ExportsWithNewCheckNumbersKeepTheNextCheckNumberForTheNextExport()
    Dim ls_Company As String = UtilitiesMenuTests.PaidCompany("Quince Hill Mill")
    Dim li_IdCkAct As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT IdCkAct FROM aPy WHERE PayDate = ?", #6/30/2006#))
    Dim lo_Kept As New List(Of String)
    For Each le_Format As cEnumB.ExIdentifier In {cEnumB.ExIdentifier.Custom, cEnumB.ExIdentifier.CMiSolutions, cEnumB.ExIdentifier.Expand, cEnumB.ExIdentifier.Quicken}
      Using lo_Watch As New DialogWatch
        Dim lo_Form As New RenbeTix.frmExFile(le_Format)
        lo_Form.Show()
        Application.DoEvents()
        lo_Form.txtFile.Text = Path.Combine(Path.GetDirectoryName(ls_Company), le_Format.ToString() & ".txt")
        lo_Form.rdoItemsAll.Checked = True
        If le_Format = cEnumB.ExIdentifier.Quicken Then lo_Form.rdoCkNewSingle.Checked = True Else lo_Form.rdoCkNewMulti.Checked = True
        lo_Form.dtpStart.Value = #6/1/2006#
        lo_Form.dtpEnd.Value = #6/30/2006#
        lo_Form.btnCreate.PerformClick()
        Application.DoEvents()
      End Using
      SetupMenuTests.CloseWindows()
      Dim ls_Key As String = If(le_Format = cEnumB.ExIdentifier.Quicken, "Next Check Number", "Next Check Number: " & li_IdCkAct)
      lo_Kept.Add(New N06S.clsEx(le_Format).GetSetting(ls_Key, "0"))
    Next
    ' Custom, C-Store Books, Universal Export, Quicken
    Assert.Equal({"2", "2", "2", "2"}, lo_Kept)
  End Sub

End Class
