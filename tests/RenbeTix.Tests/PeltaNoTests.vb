Imports System.Data.OleDb
Imports System.Reflection
Imports System.Windows.Forms
Imports RenbeTix.Common
Imports RenbeTix.Company

''' <summary>
''' 013 PeltaNo, the invoicing module: a company's invoice items taken from master billing items, an
''' invoice created for a pay date with its counts and totals, saved and read back, shown in the invoice
''' preview, the company's invoice options and the invoice numbers report, through the module's own
''' classes over a company the way the main program opens it (behind the activation check).
''' </summary>
<Collection("N06S globals")>
Public Class PeltaNoTests

  Private Shared ReadOnly md_PayDate As Date = #3/13/2026#

  ''' <summary>
  ''' A new common database and company, opened and put in the globals as the main program does; one
  ''' employee with three pays: two on the pay date (one a check, one a direct deposit without a check
  ''' number) and one a week earlier.
  ''' </summary>
  Private Shared Function OpenCompany() As cCo
    Dim lo_Program As cProgram = Nothing
    Dim ls_File As String = CompanyTests.NewCompany(lo_Program, "Lakeside Invoicing")

    N06S.modMain.go_Program = lo_Program
    N06S.modMain.go_User = New cUser(1, lo_Program.Connection)
    N06S.modMain.go_FormStack = New cFormStack
    N06S.modMain.DTCHAR = "#"
    N06S.modMain.go_Company = New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)
    Assert.True(N06S.modMain.go_Company.Open(ls_File))
    If lo_Program.Connection.State = ConnectionState.Open Then lo_Program.Connection.Close()

    Dim lo_Em As New N06S.clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.Save()
    AddPay(lo_Em.Id, md_PayDate, 1001)
    AddPay(lo_Em.Id, md_PayDate, -1)
    AddPay(lo_Em.Id, md_PayDate.AddDays(-7), 1000)
    Return N06S.modMain.go_Company
  End Function

  Private Shared Sub AddPay(ByVal ai_IdEm As Integer, ByVal ad_PayDate As Date, ByVal ai_CheckNumber As Integer)
    Dim lo_Cmd As New OleDbCommand("INSERT INTO aPy (IdEm, Status, PayDate, CheckNumber, GrossPay, NetPay) VALUES (?, ?, ?, ?, ?, ?)",
        N06S.modMain.go_Company.Connection)
    lo_Cmd.Parameters.AddWithValue("IdEm", ai_IdEm)
    lo_Cmd.Parameters.AddWithValue("Status", CInt(cEnum.Status.Active))
    lo_Cmd.Parameters.AddWithValue("PayDate", ad_PayDate)
    lo_Cmd.Parameters.AddWithValue("CheckNumber", ai_CheckNumber)
    lo_Cmd.Parameters.AddWithValue("GrossPay", 500D)
    lo_Cmd.Parameters.AddWithValue("NetPay", 400D)
    lo_Cmd.ExecuteNonQuery()
  End Sub

  ''' <summary>
  ''' A master billing item written to the common database, then put on the company's invoice item list
  ''' (frmMastItmAdd, then frmCoItmAdd's Add).
  ''' </summary>
  Private Shared Function AddItem(ByVal as_Title As String, ByVal ae_Calc As cEnumB.InvCalc, ByVal ad_Rate As Decimal,
      Optional ByVal ad_FixedCount As Decimal = 0, Optional ByVal ab_ApplyNeg As Boolean = False,
      Optional ByVal ab_NoEffectTtl As Boolean = False) As Integer
    Dim lo_Mas As New N06S.clsMasInvItm
    lo_Mas.Title = as_Title
    lo_Mas.KeyWord = as_Title
    lo_Mas.Status = cEnum.Status.Active
    lo_Mas.Calc = ae_Calc
    lo_Mas.Rate = ad_Rate
    lo_Mas.FixedCount = ad_FixedCount
    lo_Mas.ApplyNeg = ab_ApplyNeg
    lo_Mas.NoEffectTtl = ab_NoEffectTtl
    lo_Mas.PrintCount = True
    lo_Mas.PrintRate = True
    lo_Mas.Save(N06S.modMain.go_Program.Connection)
    Assert.NotEqual(0, lo_Mas.Id)

    Dim lo_Co As New N06S.clsCoInvItm(New N06S.clsMasInvItm(N06S.modMain.go_Program.Connection, lo_Mas.Id))
    lo_Co.ListPosition = lo_Mas.Id
    lo_Co.Save(N06S.modMain.go_Company.Connection)
    Return lo_Co.Id
  End Function

  ''' <summary>
  ''' The invoice report controller as the invoice list makes it (its constructor is the module's own).
  ''' </summary>
  Private Shared Function NewController(ByVal ae_Identifier As cEnumB.InvIdentRL) As PeltaNo.clsRpInvCont
    PeltaNo.modMain.go_RpController = CType(Activator.CreateInstance(GetType(PeltaNo.clsRpInvCont),
        BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {ae_Identifier, 0}, Nothing), PeltaNo.clsRpInvCont)
    Return PeltaNo.modMain.go_RpController
  End Function

  ''' <summary>
  ''' frmInvList's Add: the period from frmInvDates, then a new invoice from the company's items.
  ''' </summary>
  Private Shared Function NewInvoice() As PeltaNo.clsInv
    Dim lo_Rp As PeltaNo.clsRpInvCont = NewController(cEnumB.InvIdentRL.Display)
    lo_Rp.DateStart = md_PayDate
    lo_Rp.DateEnd = md_PayDate
    Return New PeltaNo.clsInv(N06S.modMain.go_Company.Connection, 0D)
  End Function

  Private Shared Function Item(ByVal ao_Inv As PeltaNo.clsInv, ByVal as_Title As String) As PeltaNo.clsInvoiceItems
    For Each lo_Itm As PeltaNo.clsInvoiceItems In ao_Inv.ItmAL
      If lo_Itm.Title = as_Title Then Return lo_Itm
    Next
    Throw New Xunit.Sdk.XunitException("No invoice item " & as_Title)
  End Function

  <Fact>
  Public Sub CreatesAnInvoiceForAPayDateWithItsCountsAndTotalsAndReadsItBack()
    Using New DialogWatch()
      Dim lo_Co As cCo = OpenCompany()
      Try
        AddItem("Basic Service", cEnumB.InvCalc.FixedCount, 25D, 1D)
        AddItem("Payroll Records Processed", cEnumB.InvCalc.PayrollRecordsProcessed, 2.5D)
        AddItem("Payroll Checks Printed", cEnumB.InvCalc.PayrollChecksPrinted, 0.4D)

        Dim lo_Inv As PeltaNo.clsInv = NewInvoice()
        Assert.Equal(3, lo_Inv.ItmAL.Count)
        ' Only the pays of the pay date count; the direct deposit has no check.
        Assert.Equal(2.0, Item(lo_Inv, "Payroll Records Processed").QtyCount)
        Assert.Equal(1.0, Item(lo_Inv, "Payroll Checks Printed").QtyCount)
        Assert.Equal(1.0, Item(lo_Inv, "Basic Service").QtyCount)
        Assert.Equal(5D, Item(lo_Inv, "Payroll Records Processed").Amount)
        Assert.Equal(30.4D, lo_Inv.InvTotal)
        Assert.Equal(30.4D, lo_Inv.InvSubTotal)
        Assert.Equal(0D, lo_Inv.InvCredit)

        lo_Inv.InvoiceNumber = "1"
        lo_Inv.InvNumeric = 1
        lo_Inv.InvBeginDate = md_PayDate
        lo_Inv.InvEndDate = md_PayDate
        lo_Inv.Save(lo_Co.Connection)
        Assert.NotEqual(0, lo_Inv.Id)

        Dim lo_Again As New PeltaNo.clsInv(lo_Co.Connection, lo_Inv.Id)
        Assert.Equal("1", lo_Again.InvoiceNumber)
        Assert.Equal(3, lo_Again.ItmAL.Count)
        Assert.Equal(30.4D, lo_Again.InvTotal)
        ' The invoice list shows it (Status NewRec).
        Assert.Equal(1, CInt(DatabaseTests.Scalar(lo_Co.Connection, "SELECT COUNT(*) FROM aInvoice WHERE Status = " & CInt(cEnum.Status.NewRec))))
      Finally
        lo_Co.Close()
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub CreditItemsLowerTheTotalAndNoEffectItemsLeaveIt()
    Using New DialogWatch()
      Dim lo_Co As cCo = OpenCompany()
      Try
        AddItem("Basic Service", cEnumB.InvCalc.FixedCount, 40D, 1D)
        AddItem("Loyalty Credit", cEnumB.InvCalc.FixedCount, 7.5D, 1D, ab_ApplyNeg:=True)
        AddItem("Courtesy Review", cEnumB.InvCalc.FixedCount, 12D, 1D, ab_NoEffectTtl:=True)

        Dim lo_Inv As PeltaNo.clsInv = NewInvoice()
        Assert.Equal(40D, lo_Inv.InvSubTotal)
        Assert.Equal(7.5D, lo_Inv.InvCredit)
        Assert.Equal(32.5D, lo_Inv.InvTotal)

        ' The printed lines end with the three summary rows.
        Dim lo_Lines As ArrayList = PeltaNo.clsRpInv.GetInvLines(lo_Inv)
        Dim lo_Total As PeltaNo.clsRpInv.ItemLine = CType(lo_Lines(lo_Lines.Count - 1), PeltaNo.clsRpInv.ItemLine)
        Assert.Equal("32.50", lo_Total.Total)
      Finally
        lo_Co.Close()
      End Try
    End Using
  End Sub

  ''' <summary>
  ''' A fixed amount typed in the item's window (frmCoItmMod) keeps its price on the invoice, a fixed
  ''' quantity item bills its rate times its count and a per-record item its rate times the records; the
  ''' invoice window shows and saves their sum. Master items priced in Invoice Setup > Master Items... are
  ''' listed at their price, and a fixed quantity item billed at its fixed amount prints no rate.
  ''' </summary>
  <Fact>
  Public Sub FixedItemsKeepTheirPriceInTheInvoiceWindowAndItsSave()
    Using New DialogWatch()
      MainProgramTests.StartMain()
      Dim lo_Co As cCo = OpenCompany()
      Try
        Dim li_Basic As Integer = AddItem("Basic Service", cEnumB.InvCalc.BasicService, 0D)
        AddItem("Setup Hours", cEnumB.InvCalc.FixedCount, 45D, 2D)
        AddItem("Payroll Records Processed", cEnumB.InvCalc.PayrollRecordsProcessed, 3.75D)

        ' Invoice Setup > Modify: the fixed amount's price.
        Dim lo_Mod As New PeltaNo.frmCoItmMod(New N06S.clsCoInvItm(lo_Co.Connection, li_Basic))
        lo_Mod.Show()
        N06STests.Ctl(Of TextBox)(lo_Mod, "txtAmount").Text = "45.00"
        N06STests.Ctl(Of Button)(lo_Mod, "btnOK").PerformClick()
        Application.DoEvents()

        ' Invoice Setup > Master Items... > Add: a fixed amount and a fixed quantity at its fixed amount.
        N06STests.Ctl(Of Button)(Application.OpenForms.OfType(Of PeltaNo.frmCoInvSetup)().Last(), "btnMaster").PerformClick()
        For Each lo_New In {Tuple.Create("Filing Fee", cEnumB.InvCalc.Fixed, "20.00"), Tuple.Create("Review Hours", cEnumB.InvCalc.FixedCount, "30.00")}
          N06STests.Ctl(Of Button)(Application.OpenForms.OfType(Of PeltaNo.frmMastBillItmSetup)().Last(), "btnAdd").PerformClick()
          Dim lo_Mast As PeltaNo.frmMastItmAdd = Application.OpenForms.OfType(Of PeltaNo.frmMastItmAdd)().Last()
          N06STests.Ctl(Of TextBox)(lo_Mast, "txtTitle").Text = lo_New.Item1
          Dim lo_Calc As ComboBox = N06STests.Ctl(Of ComboBox)(lo_Mast, "cmbCalc")
          lo_Calc.SelectedItem = lo_Calc.Items.Cast(Of Object)().Single(Function(i) i.Id = lo_New.Item2)
          N06STests.Ctl(Of TextBox)(lo_Mast, "txtAmount").Text = lo_New.Item3
          N06STests.Ctl(Of TextBox)(lo_Mast, "txtFixedCount").Text = "1"
          N06STests.Ctl(Of CheckBox)(lo_Mast, "chkUseFixedAmt").Checked = (lo_New.Item2 = cEnumB.InvCalc.FixedCount)
          N06STests.Ctl(Of CheckBox)(lo_Mast, "chkPrintRate").Checked = True
          N06STests.Ctl(Of Button)(lo_Mast, "btnOK").PerformClick()
          Application.DoEvents()
        Next
        Dim lo_Master = N06STests.Ctl(Of ListView)(Application.OpenForms.OfType(Of PeltaNo.frmMastBillItmSetup)().Last(), "LvMst").Items.Cast(Of ListViewItem)().ToLookup(Function(r) r.Text, Function(r) r.SubItems)
        Assert.Equal("20.00", lo_Master("Filing Fee").Single()(1).Text)
        Assert.Equal("30.00", lo_Master("Review Hours").Single()(1).Text)
        Dim lo_Review As New N06S.clsCoInvItm(New N06S.clsMasInvItm(N06S.modMain.go_Program.Connection, CInt(lo_Master("Review Hours").Single()(2).Text)))
        lo_Review.ListPosition = 99
        lo_Review.Save(lo_Co.Connection)

        Dim lo_Inv As PeltaNo.clsInv = NewInvoice()
        Dim lo_Form As New PeltaNo.frmCoInvoice(lo_Inv, 0)
        lo_Form.Show()
        Application.DoEvents()
        Dim lo_Rows = N06STests.Ctl(Of ListView)(lo_Form, "Lsv").Items.Cast(Of ListViewItem)().ToDictionary(Function(r) r.Text, Function(r) r.SubItems(3).Text)
        Assert.Equal("45.00", lo_Rows("Basic Service"))
        Assert.Equal("90.00", lo_Rows("Setup Hours"))
        Assert.Equal("7.50", lo_Rows("Payroll Records Processed"))
        Assert.Equal("30.00", lo_Rows("Review Hours"))
        Assert.Equal("Total: 172.50", N06STests.Ctl(Of Label)(lo_Form, "lblTotal").Text)
        N06STests.Ctl(Of Button)(lo_Form, "btnSave").PerformClick()
        Assert.Equal(172.5D, New PeltaNo.clsInv(lo_Co.Connection, lo_Inv.Id).InvTotal)

        ' Print: the fixed amount's line has no rate.
        N06STests.Ctl(Of Button)(lo_Form, "btnPrint").PerformClick()
        Dim lo_Printed = CType(GetType(PeltaNo.clsRpInv_Paper).GetField("mo_RpDataAL", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), ArrayList).Cast(Of PeltaNo.clsRpInv.ItemLine)().Single(Function(l) l.Title = "Review Hours")
        Assert.Equal("", lo_Printed.Rate)
        Assert.Equal("30.00", lo_Printed.Amount)
      Finally
        SetupMenuTests.CloseWindows()
        lo_Co.Close()
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub ShowsTheSavedInvoiceInThePreview()
    Using lo_Watch As New DialogWatch()
      ' The main program started (its main window is the preview's MDI parent), then the company.
      MainProgramTests.StartMain()
      Dim lo_Co As cCo = OpenCompany()
      Try
        AddItem("Payroll Records Processed", cEnumB.InvCalc.PayrollRecordsProcessed, 3D)
        Dim lo_Inv As PeltaNo.clsInv = NewInvoice()
        lo_Inv.InvoiceNumber = "7"
        lo_Inv.Save(lo_Co.Connection)

        ' frmCoInvoice's Print.
        Dim lo_Rp As PeltaNo.clsRpInvCont = NewController(cEnumB.InvIdentRL.Display)
        lo_Rp.IdItem = lo_Inv.Id
        lo_Rp.Generate()
        Assert.True(lo_Rp.ItemsOK)
        lo_Rp.Display()
        Dim lo_Report As Form = Application.OpenForms.OfType(Of PeltaNo.frmInvReport)().Single()
        Try
          Dim ld_Until As Date = Date.Now.AddSeconds(20)
          Do While lo_Rp.TotalPages = 0 And Date.Now < ld_Until
            Application.DoEvents()
          Loop
          Assert.Equal(1, lo_Rp.TotalPages)
          Assert.Equal("Invoice", lo_Rp.Title)
        Finally
          lo_Report.Close()
        End Try
        Assert.Empty(lo_Watch.Messages)
      Finally
        lo_Co.Close()
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub SavesTheCompanyInvoiceOptions()
    Using New DialogWatch()
      Dim lo_Co As cCo = OpenCompany()
      Try
        Dim lo_Opt As New N06S.clsCoInOptions(lo_Co.Connection)
        ' The new company's options row (008): company numbering not chosen, sorted by invoice id.
        Assert.Equal(CInt(cEnumB.InvSort.Staff), lo_Opt.InvSort)
        lo_Opt.GlbNumUse = 101
        lo_Opt.InvSort = cEnum.Sort.Amount_Desc
        lo_Opt.EMail1 = "billing@lakeside.example"
        lo_Opt.ESubject = 3
        lo_Opt.UseMasterOnly = True
        lo_Opt.TrnNoteDate = md_PayDate
        lo_Opt.Save(lo_Co.Connection)

        Dim lo_Again As New N06S.clsCoInOptions(lo_Co.Connection)
        Assert.Equal(101, lo_Again.GlbNumUse)
        Assert.Equal(CInt(cEnum.Sort.Amount_Desc), lo_Again.InvSort)
        Assert.Equal("billing@lakeside.example", lo_Again.EMail1)
        Assert.Equal(3, lo_Again.ESubject)
        Assert.True(lo_Again.UseMasterOnly)
        Assert.Equal(md_PayDate, lo_Again.TrnNoteDate.Date)
        Assert.Equal(1, CInt(DatabaseTests.Scalar(lo_Co.Connection, "SELECT COUNT(*) FROM aCoInvOpt")))
      Finally
        lo_Co.Close()
      End Try
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Create Invoice > Options... > OK opens the company's Invoice Setup; a master item
  ''' added there (Add..., the item, Add, OK) is on the next invoice at its price.
  ''' </summary>
  <Fact>
  Public Sub TheInvoiceListsOptionsOpenTheInvoiceSetupWhoseNewItemIsInvoiced()
    Using New DialogWatch()
      MainProgramTests.StartMain()
      Dim lo_Co As cCo = OpenCompany()
      Try
        Dim lo_Mas As New N06S.clsMasInvItm
        lo_Mas.Title = "Quarterly Filing"
        lo_Mas.Status = cEnum.Status.Active
        lo_Mas.Calc = cEnumB.InvCalc.FixedCount
        lo_Mas.Rate = 30D
        lo_Mas.FixedCount = 1D
        lo_Mas.Save(N06S.modMain.go_Program.Connection)

        ' Activities > Create Invoice... (the main window loads the module from its own folder).
        Dim lo_List As New PeltaNo.frmInvList(0, 0)
        lo_List.Show()
        Application.DoEvents()
        Press(lo_List, "btnCoSetup")
        Press(Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Visible AndAlso (TypeOf f Is PeltaNo.frmCoInvOpt OrElse TypeOf f Is PeltaNo.frmCoOptUseDef)), "btnOK")
        Press(Application.OpenForms.OfType(Of PeltaNo.frmCoInvSetup)().Single(Function(f) f.Visible), "btnAdd")
        Dim lo_Add As PeltaNo.frmCoItmAdd = Application.OpenForms.OfType(Of PeltaNo.frmCoItmAdd)().Single(Function(f) f.Visible)
        N06STests.Ctl(Of ListView)(lo_Add, "LvMst").Items.Cast(Of ListViewItem)().Single(Function(r) r.Text = "Quarterly Filing").Selected = True
        Press(lo_Add, "btnAddR")
        Press(lo_Add, "btnOK")
        Dim lo_Setup As PeltaNo.frmCoInvSetup = Application.OpenForms.OfType(Of PeltaNo.frmCoInvSetup)().Single(Function(f) f.Visible)
        Assert.Contains("Quarterly Filing", N06STests.Ctl(Of ListView)(lo_Setup, "LvCo").Items.Cast(Of ListViewItem)().Select(Function(r) r.Text))

        Dim lo_Form As New PeltaNo.frmCoInvoice(NewInvoice(), 0)
        lo_Form.Show()
        Application.DoEvents()
        Assert.Equal("30.00", N06STests.Ctl(Of ListView)(lo_Form, "Lsv").Items.Cast(Of ListViewItem)().Single(Function(r) r.Text = "Quarterly Filing").SubItems(3).Text)
      Finally
        SetupMenuTests.CloseWindows()
        lo_Co.Close()
      End Try
    End Using
  End Sub

  Private Shared Sub Press(ByVal ao_Form As Form, ByVal as_Button As String)
    CType(ao_Form.GetType().GetProperty(as_Button, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(ao_Form), Button).PerformClick()
    Application.DoEvents()
  End Sub

  <Fact>
  Public Sub TheInvoiceNumbersReportListsTheCompanysInvoicesInTheChosenOrder()
    Using New DialogWatch()
      Dim lo_Co As cCo = OpenCompany()
      Try
        AddItem("Basic Service", cEnumB.InvCalc.FixedCount, 10D, 1D)
        For Each ls_Num As String In New String() {"12", "9"}
          Dim lo_Inv As PeltaNo.clsInv = NewInvoice()
          lo_Inv.InvoiceNumber = ls_Num
          lo_Inv.InvNumeric = CInt(ls_Num)
          lo_Inv.Save(lo_Co.Connection)
        Next

        ' frmPrintInvoices (company level), sorted by invoice number (numeric), active only.
        PeltaNo.modMain.go_CoInvActivitySort = cEnumB.InvSort.InvIdNumericAsc
        PeltaNo.modMain.go_InvActivity = cEnumB.InvActivity.Active
        Dim lo_Rp As PeltaNo.clsRpInvCont = NewController(cEnumB.InvIdentRL.CoInvActivity)
        lo_Rp.ReSet()
        lo_Rp.Generate()
        Assert.True(lo_Rp.ItemsOK)
        Dim lo_Rows As ArrayList = CType(GetType(PeltaNo.clsCoPrintInvNum).GetField("mo_RpDataAL",
            BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), ArrayList)
        Assert.Equal(2, lo_Rows.Count)
        Assert.Equal("9", CStr(lo_Rows(0).GetType().GetField("InvNum").GetValue(lo_Rows(0))))
      Finally
        lo_Co.Close()
      End Try
    End Using
  End Sub

  ''' <summary>
  ''' An employee-hours item counts the hours of every income line of the employee's pays in the
  ''' invoice period.
  ''' </summary>
  <Fact>
  Public Sub AnEmployeeHoursItemCountsTheHoursOfEveryPayInThePeriod()
    Using New DialogWatch()
      Dim lo_Co As cCo = OpenCompany()
      Try
        Dim li_IdEm As Integer = CInt(DatabaseTests.Scalar(lo_Co.Connection, "SELECT MIN(Id) FROM aEm"))
        ' Two pays of 35 hours in February, apart from the pays OpenCompany writes in March.
        For Each ld_PayDate As Date In {#2/13/2026#, #2/27/2026#}
          Dim lo_Py As New N06S.clsPy(ld_PayDate, ld_PayDate.AddDays(-13), ld_PayDate, li_IdEm)
          lo_Py.PayByJob = False
          lo_Py.IncAL.Cast(Of N06S.clsPyInc)().First(Function(i) i.Calculation = cEnum.IncCalculation.Hourly).Hours = 35D
          lo_Py.Calculate(True)
          lo_Py.Calculate(False)
          lo_Py.Save()
        Next
        Dim ld_Hours As Object = GetType(PeltaNo.clsInvoiceItems).GetMethod("GetEmRcHours", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(New PeltaNo.clsInvoiceItems(), New Object() {CStr(li_IdEm), CStr(#2/1/2026#), CStr(#2/28/2026#)})
        Assert.Equal(70D, CDec(ld_Hours))
      Finally
        lo_Co.Close()
      End Try
    End Using
  End Sub

  ''' <summary>
  ''' The invoice notes report of a company whose reminder note was never set (NULL) finds nothing to
  ''' print and says so by ItemsOK, without an error.
  ''' </summary>
  <Fact>
  Public Sub TheInvoiceNotesReportRunsWithoutAReminderNote()
    Using lo_Watch As New DialogWatch()
      Dim lo_Co As cCo = OpenCompany()
      Try
        Call New OleDbCommand("UPDATE aCoInvOpt SET ReminderNote = NULL", lo_Co.Connection).ExecuteNonQuery()
        Dim lo_Rp As PeltaNo.clsRpInvCont = NewController(cEnumB.InvIdentRL.BR)
        lo_Rp.ReSet()
        lo_Rp.Generate()
        Assert.False(lo_Rp.ItemsOK)
        Assert.Empty(lo_Watch.Messages)
      Finally
        lo_Co.Close()
      End Try
    End Using
  End Sub

  ''' <summary>
  ''' An item added in Invoice Setup's Add window and cancelled is not saved by the window's next OK.
  ''' </summary>
  <Fact>
  Public Sub AnItemCancelledInTheAddWindowIsNotSavedByItsNextOK()
    Using New DialogWatch()
      MainProgramTests.StartMain()
      Dim lo_Co As cCo = OpenCompany()
      Try
        AddItem("Basic Service", cEnumB.InvCalc.FixedCount, 25D, 1D)
        Dim lo_Mas As New N06S.clsMasInvItm
        lo_Mas.Title = "Quarterly Filing"
        lo_Mas.Status = cEnum.Status.Active
        lo_Mas.Calc = cEnumB.InvCalc.FixedCount
        lo_Mas.Rate = 30D
        lo_Mas.FixedCount = 1D
        lo_Mas.Save(N06S.modMain.go_Program.Connection)
        Dim lo_Add As New PeltaNo.frmCoItmAdd()
        lo_Add.Show()
        Application.DoEvents()
        N06STests.Ctl(Of ListView)(lo_Add, "LvMst").Items.Cast(Of ListViewItem)().Single(Function(r) r.Text = "Quarterly Filing").Selected = True
        Press(lo_Add, "btnAddR")
        Press(lo_Add, "btnCancel")
        Dim lo_Again As New PeltaNo.frmCoItmAdd()
        lo_Again.Show()
        Application.DoEvents()
        Press(lo_Again, "btnOK")
        Assert.Equal(1, CInt(DatabaseTests.Scalar(lo_Co.Connection, "SELECT COUNT(*) FROM aCoInvItemSetup")))
      Finally
        SetupMenuTests.CloseWindows()
        lo_Co.Close()
      End Try
    End Using
  End Sub

  ''' <summary>
  ''' Every item removed from the company's list in the Add window is deleted by its OK.
  ''' </summary>
  <Fact>
  Public Sub RemovingEveryItemInTheAddWindowDeletesThem()
    Using lo_Watch As New DialogWatch()
      MainProgramTests.StartMain()
      Dim lo_Co As cCo = OpenCompany()
      Try
        AddItem("Basic Service", cEnumB.InvCalc.FixedCount, 25D, 1D)
        lo_Watch.Answer = DialogResult.Yes
        Dim lo_Add As New PeltaNo.frmCoItmAdd()
        lo_Add.Show()
        Application.DoEvents()
        N06STests.Ctl(Of ListView)(lo_Add, "LvCo").Items(0).Selected = True
        Press(lo_Add, "btnDeleteL")
        Press(lo_Add, "btnOK")
        Assert.Equal(0, CInt(DatabaseTests.Scalar(lo_Co.Connection, "SELECT COUNT(*) FROM aCoInvItemSetup")))
      Finally
        SetupMenuTests.CloseWindows()
        lo_Co.Close()
      End Try
    End Using
  End Sub

  ''' <summary>
  ''' The suffix list's order changed with the arrows is saved when the close prompt is answered Yes.
  ''' </summary>
  <Fact>
  Public Sub TheSuffixListSavesItsOrderWhenClosingIsAnsweredYes()
    Using lo_Watch As New DialogWatch()
      Dim lo_Co As cCo = OpenCompany()
      Try
        Dim lo_Form As New PeltaNo.frmSuffix()
        lo_Form.Show()
        Application.DoEvents()
        Dim lo_List As ListBox = N06STests.Ctl(Of ListBox)(lo_Form, "lst")
        lo_List.SelectedIndex = 1
        Dim ls_Moved As String = CType(lo_List.Items(1), cListItem).Display
        GetType(PeltaNo.frmSuffix).GetMethod("rptUp_Fire", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Form, Nothing)
        lo_Watch.Answer = DialogResult.Yes
        lo_Form.Close()
        Application.DoEvents()
        Assert.Equal(ls_Moved.Trim(), CStr(DatabaseTests.Scalar(lo_Co.Connection, "SELECT TOP 1 SuffixItem FROM aAddSuffix ORDER BY ListPosition, Id")).Trim())
      Finally
        lo_Co.Close()
      End Try
    End Using
  End Sub

  ''' <summary>
  ''' The company's invoice options save when their stored sort is not one the window lists.
  ''' </summary>
  <Fact>
  Public Sub CompanyOptionsSaveWhenTheStoredSortIsNotListed()
    Using New DialogWatch()
      MainProgramTests.StartMain()
      Dim lo_Co As cCo = OpenCompany()
      Try
        Dim lo_Opt As New N06S.clsCoInOptions(lo_Co.Connection)
        lo_Opt.InvSort = CInt(cEnumB.InvSort.InvAmount)
        lo_Opt.CoStatus = cEnum.Status.Complete
        lo_Opt.Save(lo_Co.Connection)
        Dim lo_List As New PeltaNo.frmInvList(0, 0)
        lo_List.Show()
        Application.DoEvents()
        Press(lo_List, "btnCoSetup")
        Dim lo_Form As Form = Application.OpenForms.OfType(Of PeltaNo.frmCoInvOpt)().Single(Function(f) f.Visible)
        N06STests.Ctl(Of TextBox)(lo_Form, "txtEmail1").Text = "billing@lakeside.example"
        Press(lo_Form, "btnOK")
        Dim lo_Again As New N06S.clsCoInOptions(lo_Co.Connection)
        Assert.Equal("billing@lakeside.example", lo_Again.EMail1)
        Assert.Equal(CInt(cEnumB.InvSort.InvAmount), lo_Again.InvSort)
      Finally
        SetupMenuTests.CloseWindows()
        lo_Co.Close()
      End Try
    End Using
  End Sub

  ''' <summary>
  ''' A default invoice item, and a company invoice item, whose stored KeyWord is NULL are not loaded
  ''' as an item of defaults that a Save would write back over the row: the load says so.
  ''' </summary>
  <Fact>
  Public Sub AnItemWhoseKeyWordIsNullIsNotLoadedAsDefaults()
    Using New DialogWatch()
      Dim lo_Co As cCo = OpenCompany()
      Try
        Dim lo_CNN As OleDbConnection = N06S.modMain.go_Program.Connection
        Dim li_IdCo As Integer = AddItem("Basic Service", cEnumB.InvCalc.FixedCount, 25D, 1D)
        Dim lo_Def As New N06S.clsDefInvItm(New N06S.clsMasInvItm(lo_CNN, CInt(DatabaseTests.Scalar(lo_Co.Connection, "SELECT IdMaster FROM aCoInvItemSetup"))))
        lo_Def.Save(lo_CNN)
        lo_CNN.Open()
        DatabaseTests.Scalar(lo_CNN, "UPDATE aDefInvItmSetup SET KeyWord = NULL")
        lo_CNN.Close()
        DatabaseTests.Scalar(lo_Co.Connection, "UPDATE aCoInvItemSetup SET KeyWord = NULL")
        Assert.Throws(Of InvalidCastException)(Function() New N06S.clsDefInvItm(lo_CNN, lo_Def.Id))
        Assert.Throws(Of InvalidCastException)(Function() New N06S.clsCoInvItm(lo_Co.Connection, li_IdCo))
      Finally
        lo_Co.Close()
      End Try
    End Using
  End Sub

  ''' <summary>
  ''' The new invoice line window with employees offered: an employee whose id has five digits,
  ''' chosen and OK'd, is the employee, with her id after the 99999 prefix.
  ''' </summary>
  <Fact>
  Public Sub TheNewLineWindowTakesAnEmployeeWithAFiveDigitId()
    Using New DialogWatch()
      Dim lo_Co As cCo = OpenCompany()
      Try
        DatabaseTests.Scalar(lo_Co.Connection, "UPDATE sqlite_sequence SET seq = 12344 WHERE name = 'aEm'")
        Dim lo_Em As New N06S.clsEm("102", 0, "OH")
        lo_Em.Name.Last = "Marsh"
        lo_Em.Name.First = "Ida"
        lo_Em.Name.Middle = ""
        lo_Em.Save()
        lo_Co.SaveSetting("Invoice Options", "Em On The Fly", "1")
        N06S.modMain.go_Program.ProgramMode = cEnum.ProgramMode.ePayRoll
        Dim lo_Form As New PeltaNo.frmInvNewTitle(New ArrayList, md_PayDate, md_PayDate)
        Try
          lo_Form.Show()
          Application.DoEvents()
          Dim lo_List As ListBox = N06STests.Ctl(Of ListBox)(lo_Form, "lst")
          lo_List.SelectedItem = lo_List.Items.Cast(Of cListItem)().Single(Function(i) i.Display.Contains("Marsh"))
          Press(lo_Form, "btnOK")
          Assert.True(lo_Form.EmployeeSelected)
          Assert.Equal(9999912345L, lo_Form.IdMast)
        Finally
          lo_Form.Dispose()
        End Try
      Finally
        lo_Co.Close()
      End Try
    End Using
  End Sub

End Class
