Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Common

''' <summary>
''' 014 N06P, the main window's Setup menu: each item clicked in the running main window (behind the
''' activation check), the form it opens filled and saved through its own buttons, and the result
''' read back from the company database or the form opened again.
''' </summary>
Public Class SetupMenuTests
  Implements IDisposable

  ''' <summary>The main program started as MainProgramTests does, with a new Jet company open.</summary>
  Friend Shared Sub StartWithCompany(ByVal as_Name As String)
    CloseWindows()
    MainProgramTests.StartMain()
    Dim lo_New As New RenbeTix.frmCoNew_JET
    lo_New.MdiParent = RenbeTix.modMain.fMain
    RenbeTix.modMain.go_FormStack.Push(lo_New)
    lo_New.Show()
    Application.DoEvents()
    lo_New.txtName.Text = as_Name
    lo_New.btnOK.PerformClick()
    Application.DoEvents()
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
  End Sub

  ''' <summary>Windows other tests left open inside the shared main window are disposed.</summary>
  Friend Shared Sub CloseWindows()
    For Each lo_Form As Form In Application.OpenForms.Cast(Of Form)().ToList()
      If lo_Form IsNot RenbeTix.modMain.fMain AndAlso (lo_Form.IsMdiChild OrElse lo_Form.Modal) Then lo_Form.Dispose()
    Next
    For Each lo_Form As Form In RenbeTix.modMain.fMain.MdiChildren
      lo_Form.Dispose()
    Next
    RenbeTix.modMain.go_FormStack.Clear()
    Application.DoEvents()
  End Sub

  Public Sub New()
    CloseWindows()
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    CloseWindows()
  End Sub

  <Fact>
  Public Sub CompanySetupSavesTheAddressAndFederalAndStateSettings()
    StartWithCompany("Birch Hollow Dairy")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuSetupCoSetup.PerformClick()
      Application.DoEvents()
      Dim lo_Form As RenbeTix.frmCoMod = RenbeTix.frmCoMod.DefInstance
      Assert.True(lo_Form.Visible)
      lo_Form.tbs.SelectedTab = lo_Form.tabAddress
      Application.DoEvents()
      lo_Form.txtAddressStreet1.Text = "41 Quarry Lane"
      lo_Form.txtAddressCity.Text = "Montpelier"
      lo_Form.usrAddressState.Text = "VT"
      lo_Form.txtAddressPostalCode.Text = "05602"
      lo_Form.tbs.SelectedTab = lo_Form.tabFederal
      Application.DoEvents()
      lo_Form.txtFederalEIN.Text = "03-1234567"
      lo_Form.cboFederalType.SelectedIndex = 2
      lo_Form.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.False(lo_Form.Visible)
    End Using
    Assert.Equal("Montpelier", RenbeTix.modMain.go_Company.GetSetting("Address", "City", ""))
    Assert.Equal("03-1234567", RenbeTix.modMain.go_Company.GetSetting("Federal", "EIN", ""))

    RenbeTix.modMain.fMain.mnuSetupCoSetup.PerformClick()
    Application.DoEvents()
    Dim lo_Again As RenbeTix.frmCoMod = RenbeTix.frmCoMod.DefInstance
    lo_Again.tbs.SelectedTab = lo_Again.tabAddress
    lo_Again.tbs.SelectedTab = lo_Again.tabFederal
    Application.DoEvents()
    Assert.Equal("41 Quarry Lane", lo_Again.txtAddressStreet1.Text)
    Assert.Equal("VT", lo_Again.usrAddressState.Text)
    Assert.Equal("03-1234567", lo_Again.txtFederalEIN.Text)
    Assert.Equal(2, lo_Again.cboFederalType.SelectedIndex)
    lo_Again.btnCancel.PerformClick()
  End Sub

  ''' <summary>
  ''' Waits (on the window's timer, so also inside a modal loop) for a form of type T to be shown, then
  ''' runs the action on it once: how a test fills the modal forms the lists open.
  ''' </summary>
  Friend NotInheritable Class OnForm(Of T As Form)
    Implements IDisposable
    Private WithEvents mo_Timer As New Timer With {.Interval = 100}
    Private ReadOnly mo_Action As Action(Of T)
    Public Done As Boolean
    Public Failed As Boolean
    ''' <summary>What the action threw, kept here: thrown out of the modal loop it would close the main window.</summary>
    Public [Error] As Exception
    Public Sub New(ByVal ao_Action As Action(Of T))
      mo_Action = ao_Action
      mo_Timer.Start()
    End Sub
    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mo_Timer.Tick
      If Done Then Return
      For Each lo_Form As Form In Application.OpenForms.Cast(Of Form)().ToList()
        If TypeOf lo_Form Is T AndAlso lo_Form.Visible Then
          Done = True
          mo_Timer.Stop()
          ' Run after this tick, so message boxes the form shows are closed by DialogWatch's timer.
          Dim lo_Found As T = CType(lo_Form, T)
          lo_Form.BeginInvoke(New MethodInvoker(Sub()
                                                  Try
                                                    mo_Action(lo_Found)
                                                  Catch ex As Exception
                                                    [Error] = ex
                                                  Finally
                                                    ' A form its own OK left open (with no result to close on) is closed, so the test fails instead of waiting.
                                                    If lo_Found.Visible AndAlso lo_Found.DialogResult = DialogResult.None Then
                                                      Failed = True
                                                      lo_Found.DialogResult = DialogResult.Abort
                                                      lo_Found.Hide()
                                                    End If
                                                  End Try
                                                End Sub))
          Return
        End If
      Next
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
      mo_Timer.Stop()
      mo_Timer.Dispose()
    End Sub
  End Class

  <Fact>
  Public Sub IncomeTaxAndDeductionListsAddAnItemEach()
    StartWithCompany("Alder Street Bakery")
    Using lo_Watch As New DialogWatch
      ' Setup > Company > Income List: Add opens the income form with its title and calculation open
      ' to the user; OK saves it into the list. A second new income is added the same way.
      RenbeTix.modMain.fMain.mnuSetupInc.PerformClick()
      Application.DoEvents()
      Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.Income)
      Assert.True(lo_List.Visible)
      Dim li_Count As Integer = lo_List.lst.Items.Count
      For Each lo_Inc In {New With {.Title = "Harvest Bonus", .Calc = "Fixed Amount"}, New With {.Title = "Night Premium", .Calc = "Hourly Rate"}}
        Dim ls_Calc As String = lo_Inc.Calc, ls_Inc As String = lo_Inc.Title
        Using lo_Form As New OnForm(Of RenbeTix.frmCoIncMod)(Sub(f)
                                                               Assert.True(f.txtTitle.Enabled AndAlso f.cboCalculation.Enabled)
                                                               f.txtTitle.Text = ls_Inc
                                                               f.cboCalculation.SelectedItem = f.cboCalculation.Items.Cast(Of RenbeTix.Support.cListItem)().Single(Function(i) i.Display = ls_Calc)
                                                               ' A new income is subject to federal withholding, not to its fixed-rate pair.
                                                               For li_Item As Integer = 0 To f.lst.Items.Count - 1
                                                                 Dim ls_Tax As String = CType(f.lst.Items(li_Item), RenbeTix.Support.cListItem).Display
                                                                 If ls_Tax = "Federal Income Tax" Then Assert.True(f.lst.GetItemChecked(li_Item))
                                                                 If ls_Tax = "Federal Income Tax Fixed Rate" Then Assert.False(f.lst.GetItemChecked(li_Item))
                                                               Next
                                                               f.btnOK.PerformClick()
                                                             End Sub)
          lo_List.btnAdd.PerformClick()
          Assert.True(lo_Form.Done AndAlso Not lo_Form.Failed AndAlso lo_Form.Error Is Nothing, ls_Inc & ": " & String.Join(" | ", lo_Watch.Messages) & " " & CStr(lo_Form.Error?.Message))
        End Using
      Next
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(li_Count + 2, lo_List.lst.Items.Count)
      Assert.Equal(CInt(RenbeTix.Support.cEnum.IncCalculation.Fixed_Amount), CInt(ActivitiesMenuTests.Scalar("SELECT Calculation FROM aCoInc WHERE Title = 'Harvest Bonus'")))
      Assert.Equal(CInt(RenbeTix.Support.cEnum.IncCalculation.Hourly_Rate), CInt(ActivitiesMenuTests.Scalar("SELECT Calculation FROM aCoInc WHERE Title = 'Night Premium'")))
      ' An employee's income Add offers both.
      RenbeTix.modMain.fMain.mnuSetupEmSelection.PerformClick()
      Application.DoEvents()
      RenbeTix.frmEmSel.DefInstance.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_Em As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      lo_Em.tbs.SelectedTab = lo_Em.tabIncomes
      Application.DoEvents()
      Dim lo_Offered As New List(Of String)
      Using New OnForm(Of RenbeTix.frmEmFacSel)(Sub(f)
                                                  lo_Offered.AddRange(f.lst.Items.Cast(Of RenbeTix.Support.cListItem)().Select(Function(i) i.Display.Trim()))
                                                  f.btnCancel.PerformClick()
                                                End Sub)
        lo_Em.btnIncAdd.PerformClick()
      End Using
      Assert.Contains("Harvest Bonus", lo_Offered)
      Assert.Contains("Night Premium", lo_Offered)
      lo_Em.btnCancel.PerformClick()
      Application.DoEvents()

      ' Setup > Company > Tax List and Deduction List: Add opens the tax/deduction form.
      For Each lo_Item In {New With {.Menu = RenbeTix.modMain.fMain.mnuSetupTax, .Factor = RenbeTix.Support.cEnumB.PayrollFactor.Tax, .Title = "Township Levy", .Abbr = "TWPL"},
                           New With {.Menu = RenbeTix.modMain.fMain.mnuSetupDed, .Factor = RenbeTix.Support.cEnumB.PayrollFactor.Deduction, .Title = "Tool Rental", .Abbr = "TOOL"}}
        lo_Item.Menu.PerformClick()
        Application.DoEvents()
        lo_List = RenbeTix.frmCoFacSel.DefInstance(lo_Item.Factor)
        Assert.True(lo_List.Visible)
        li_Count = lo_List.lst.Items.Count
        Dim ls_Title As String = lo_Item.Title, ls_Abbr As String = lo_Item.Abbr
        Using New OnForm(Of RenbeTix.frmCoDedMod)(Sub(f)
                                                    f.txtTitle.Text = ls_Title
                                                    f.txtAbbreviation.Text = ls_Abbr
                                                    If f.cboCalculation.SelectedIndex < 0 Then f.cboCalculation.SelectedIndex = 0
                                                    f.txtRate.Text = "1.5"
                                                    f.btnOK.PerformClick()
                                                  End Sub)
          lo_List.btnAdd.PerformClick()
        End Using
        Assert.Equal(li_Count + 1, lo_List.lst.Items.Count)
        Assert.Equal("1 " & ls_Title, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aCoDed WHERE Title = '" & ls_Title & "'")) & " " & ls_Title)
      Next
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' Setup > Income List, Modify on the regular wages: "Count toward minimum wage" checked and OK
  ''' makes a pay's regular wages its minimum wage total, which the pay window checks on save
  ''' (32 h x 4.00), and leaves the hours straight time.
  ''' </summary>
  <Fact>
  Public Sub RegularWagesCheckedToCountTowardTheMinimumWageAreThePaysMinimumWageTotal()
    StartWithCompany("Cedar Mill Diner")
    ' A pre-defined income opens for change under tech support only.
    RenbeTix.modMain.go_Program.TechSupport = True
    Try
      Using lo_Watch As New DialogWatch
        RenbeTix.modMain.fMain.mnuSetupInc.PerformClick()
        Application.DoEvents()
        Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.Income)
        Dim ls_Title As String = CStr(ActivitiesMenuTests.Scalar("SELECT Title FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.RegularWages)))
        lo_List.lst.SelectedIndex = lo_List.lst.Items.Cast(Of RenbeTix.Support.cListItem)().ToList().FindIndex(Function(i) i.Display.Trim() = ls_Title)
        Using lo_On As New OnForm(Of RenbeTix.frmCoIncMod)(Sub(f)
                                                             f.chkMinWage.Checked = True
                                                             f.btnOK.PerformClick()
                                                           End Sub)
          lo_List.btnModify.PerformClick()
          Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "Inc: " & String.Join(" | ", lo_Watch.Messages) & " " & CStr(lo_On.Error?.Message))
        End Using
        Assert.Empty(lo_Watch.Messages)
      End Using
    Finally
      RenbeTix.modMain.go_Program.TechSupport = False
    End Try
    Dim lo_Em As N06S.clsEm = ActivitiesMenuTests.NewHourlyEmployee("32", "Okafor", 4D)
    Dim lo_Py As New N06S.clsPy(#1/6/2006#, #12/31/2005#, #1/6/2006#, lo_Em.Id)
    For Each lo_Inc As N06S.clsPyInc In lo_Py.IncAL
      If lo_Inc.Anchor = cEnum.IncAnchor.RegularWages Then lo_Inc.Hours = 32D
    Next
    lo_Py.Calculate(True)
    Assert.Equal(128D, lo_Py.MinWage)
    Assert.Equal(0D, lo_Py.OTHours)
  End Sub

  <Fact>
  Public Sub EmployeeSelectionAddsAnEmployeeAndRefusesAnEmptyLastName()
    StartWithCompany("Juniper Flats Nursery")
    Using lo_Watch As New DialogWatch
      ' Setup > Employees > Employee Selection, then Add: the employee form opens beside the list.
      RenbeTix.modMain.fMain.mnuSetupEmSelection.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmEmSel = RenbeTix.frmEmSel.DefInstance
      Assert.True(lo_Sel.Visible)
      lo_Sel.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()

      ' OK with no last name is refused with the form's message, and nothing is written.
      lo_Mod.txtFirstName.Text = "Odalys"
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Threading.Thread.Sleep(300)
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("You must enter at least a last name for the employee."))
      Assert.True(lo_Mod.Visible)
      Assert.Equal(0, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aEm WHERE FirstName = 'Odalys'")))

      lo_Mod.txtLastName.Text = "Verhoeven"
      lo_Watch.Messages.Clear()
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aEm WHERE LastName = 'Verhoeven' AND FirstName = 'Odalys'")))
    End Using
  End Sub

  ''' <summary>
  ''' The employee window's Incomes tab shows an hourly income's rate (the regular wages at the
  ''' company's 5.15), not its empty amount.
  ''' </summary>
  <Fact>
  Public Sub TheEmployeeWindowsIncomesShowTheRegularWagesRate()
    StartWithCompany("Juniper Flats Nursery")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuSetupEmSelection.PerformClick()
      Application.DoEvents()
      RenbeTix.frmEmSel.DefInstance.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      lo_Mod.tbs.SelectedTab = lo_Mod.tabIncomes
      Application.DoEvents()
      Dim lo_Item As ListViewItem = lo_Mod.lsvInc.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "Regular Hourly Wages")
      Assert.Equal("5.15", lo_Item.SubItems(1).Text)
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>Selects the one item of a pick list (frmEmFacSel, frmRcFacSel...) whose title is given, then OK.</summary>
  Private Shared Sub PickAndOK(ByVal ao_List As ListBox, ByVal ao_OK As Button, ByVal as_Title As String)
    ao_List.ClearSelected()
    For li_Item As Integer = 0 To ao_List.Items.Count - 1
      If CType(ao_List.Items(li_Item), RenbeTix.Support.cListItem).Display.Trim() = as_Title Then ao_List.SetSelected(li_Item, True)
    Next
    Assert.Equal(1, ao_List.SelectedItems.Count)
    ao_OK.PerformClick()
  End Sub

  ''' <summary>Employee window, Taxes, Delete on the federal income tax with "all employees": refused for an income tax, the others keep it.</summary>
  <Fact>
  Public Sub TheFederalIncomeTaxIsNotDeletedFromAllEmployeesAtOnce()
    StartWithCompany("Tamarack Lumber")
    TaxReportsTests.PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {})
    TaxReportsTests.PayEmployee("102", "Lindqvist", "234-56-7890", 15D, New Date() {})
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuSetupEmSelection.PerformClick()
      Application.DoEvents()
      RenbeTix.frmEmSel.DefInstance.lst.SelectedIndex = 0
      RenbeTix.frmEmSel.DefInstance.btnModify.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      lo_Mod.tbs.SelectedTab = lo_Mod.tabTaxes
      Application.DoEvents()
      lo_Mod.lsvTax.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "Federal Income Tax").Selected = True
      CheckTests.WhenShown(Of RenbeTix.frmEmFacDel)(Sub(f)
                                                      f.rdoAll.Checked = True
                                                      f.btnOK.PerformClick()
                                                    End Sub, lo_Failures)
      lo_Mod.btnTaxDelete.PerformClick()
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("Income taxes must be deleted from other employees individually"))
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal(2, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aEmDed INNER JOIN aCoDed ON aEmDed.IdCoDed = aCoDed.Id WHERE aCoDed.Title = 'Federal Income Tax'")))
  End Sub

  ''' <summary>A new company whose address state is Ohio, with Ohio's taxes added.</summary>
  Private Shared Sub StartWithOhioCompany()
    StartWithCompany("Sandusky Bay Marine")
    RenbeTix.modMain.go_Company.SaveSetting("Address", "State", "OH")
    RenbeTix.modMain.go_Company.AddState("OH")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "OH")
  End Sub

  ''' <summary>Setup > Employees > Add: the new employee's window, named Marisol Quintero, not yet saved.</summary>
  Private Shared Function AddEmployeeInWindow() As RenbeTix.frmEmMod
    RenbeTix.modMain.fMain.mnuSetupEmSelection.PerformClick()
    Application.DoEvents()
    RenbeTix.frmEmSel.DefInstance.btnAdd.PerformClick()
    Application.DoEvents()
    Dim lo_Mod As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
    lo_Mod.txtFirstName.Text = "Marisol"
    lo_Mod.txtLastName.Text = "Quintero"
    Return lo_Mod
  End Function

  ''' <summary>
  ''' Employee window, Modify: OH Income Tax deleted on the Taxes tab and Overtime Hourly Wages on the
  ''' Incomes tab (this employee only) are gone when she is opened again from the Archived list, as
  ''' Archived, and from her next pay.
  ''' </summary>
  <Fact>
  Public Sub ATaxAndAnIncomeDeletedOnTheirTabsAreGoneAndAnArchivedEmployeeReopensArchived()
    StartWithOhioCompany()
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      Dim lo_Mod As RenbeTix.frmEmMod = AddEmployeeInWindow()
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()

      RenbeTix.frmEmSel.DefInstance.lst.SelectedIndex = 0
      RenbeTix.frmEmSel.DefInstance.btnModify.PerformClick()
      Application.DoEvents()
      lo_Mod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      lo_Mod.tbs.SelectedTab = lo_Mod.tabTaxes
      Application.DoEvents()
      lo_Mod.lsvTax.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "OH Income Tax").Selected = True
      CheckTests.WhenShown(Of RenbeTix.frmEmFacDel)(Sub(f) f.btnOK.PerformClick(), lo_Failures)
      lo_Mod.btnTaxDelete.PerformClick()
      lo_Mod.tbs.SelectedTab = lo_Mod.tabIncomes
      Application.DoEvents()
      lo_Mod.lsvInc.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "Overtime Hourly Wages").Selected = True
      CheckTests.WhenShown(Of RenbeTix.frmEmFacDel)(Sub(f) f.btnOK.PerformClick(), lo_Failures)
      lo_Mod.btnIncDelete.PerformClick()
      lo_Mod.cboStatus.SelectedIndex = 2
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)

      RenbeTix.frmEmSel.DefInstance.btnArchive.PerformClick()
      Application.DoEvents()
      Dim lo_Archived As RenbeTix.frmEmSelInactive = Application.OpenForms.OfType(Of RenbeTix.frmEmSelInactive)().Single()
      Assert.Equal(1, lo_Archived.lst.Items.Count)
      lo_Archived.btnModify.PerformClick()
      Application.DoEvents()
      lo_Mod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      Assert.Equal("Archived", lo_Mod.cboStatus.Text)
      lo_Mod.tbs.SelectedTab = lo_Mod.tabTaxes
      lo_Mod.tbs.SelectedTab = lo_Mod.tabIncomes
      Application.DoEvents()
      Assert.DoesNotContain("OH Income Tax", lo_Mod.lsvTax.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.Trim()))
      Assert.DoesNotContain("Overtime Hourly Wages", lo_Mod.lsvInc.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.Trim()))
      lo_Mod.btnCancel.PerformClick()
      Application.DoEvents()
    End Using
    Assert.Empty(lo_Failures)
    Dim li_IdEm As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aEm WHERE LastName = 'Quintero'"))
    Dim lo_Py As New N06S.clsPy(PayrollTests.RunPay(li_IdEm, #1/13/2006#, 40D), True)
    Assert.DoesNotContain(lo_Py.DedAL.Cast(Of N06S.clsPyDed)(), Function(d) d.IdCoDed = ActivitiesMenuTests.CoDed("OH Income Tax"))
    Assert.DoesNotContain(lo_Py.IncAL.Cast(Of N06S.clsPyInc)(), Function(i) i.Anchor = cEnum.IncAnchor.Overtime)
  End Sub

  <Fact>
  Public Sub AnEmployeeWithIncomesTaxesDeductionsAndLeaveIsAddedFoundChangedAndSaved()
    StartWithCompany("Tamarack Lumber")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuSetupEmSelection.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmEmSel = RenbeTix.frmEmSel.DefInstance
      lo_Sel.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      lo_Mod.txtFirstName.Text = "Ingrid"
      lo_Mod.txtLastName.Text = "Sandoval"

      ' A new employee starts with the company's federal taxes (priority Always).
      lo_Mod.tbs.SelectedTab = lo_Mod.tabTaxes
      Application.DoEvents()
      Dim lo_Taxes = lo_Mod.lsvTax.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.Trim()).ToList()
      Assert.Contains("Federal Income Tax", lo_Taxes)
      Assert.Contains("Medicare - Employee", lo_Taxes)
      Assert.DoesNotContain("Federal Income Tax Additional", lo_Taxes)

      ' Incomes: Add picks "Bonus" from the company list, then the income form takes its amount.
      lo_Mod.tbs.SelectedTab = lo_Mod.tabIncomes
      Application.DoEvents()
      Using lo_Pick1 As New OnForm(Of RenbeTix.frmEmFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "Bonus")),
            lo_Inc As New OnForm(Of RenbeTix.frmEmIncMod)(Sub(f)
                                                             f.txtRate.Text = "250.00"
                                                             f.btnOK.PerformClick()
                                                           End Sub)
        lo_Mod.btnIncAdd.PerformClick()
        Assert.True(lo_Inc.Done AndAlso Not lo_Inc.Failed, "Inc: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      ' Mono validates every box of a closing form; the hidden second amount of a one-amount income is not checked.
      Assert.Empty(lo_Watch.Messages)
      ' Taxes, deductions and leave: each is picked from its company list.
      lo_Mod.tbs.SelectedTab = lo_Mod.tabTaxes
      Application.DoEvents()
      Using New OnForm(Of RenbeTix.frmEmFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "Federal Income Tax Additional"))
        lo_Mod.btnTaxAdd.PerformClick()
      End Using
      lo_Mod.tbs.SelectedTab = lo_Mod.tabDeductions
      Application.DoEvents()
      Using lo_Pick2 As New OnForm(Of RenbeTix.frmEmFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "Union Dues")),
            lo_Ded As New OnForm(Of RenbeTix.frmEmDedMod)(Sub(f)
                                                             ' The deduction window names its methods: Percent After Taxes takes a rate.
                                                             f.cboCalculation.SelectedItem = f.cboCalculation.Items.Cast(Of RenbeTix.Support.cListItem)().Single(Function(i) i.Display = "Percent After Taxes")
                                                             f.txtRate.Text = "2"
                                                             f.btnOK.PerformClick()
                                                           End Sub)
        lo_Mod.btnDedAdd.PerformClick()
        Assert.True(lo_Ded.Done AndAlso Not lo_Ded.Failed, "Ded: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      lo_Mod.tbs.SelectedTab = lo_Mod.tabLeave
      Application.DoEvents()
      Using lo_Pick3 As New OnForm(Of RenbeTix.frmEmFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "Vacation Leave")),
            lo_Lv As New OnForm(Of RenbeTix.frmEmLvMod)(Sub(f) f.btnOK.PerformClick())
        lo_Mod.btnLvAdd.PerformClick()
        Assert.True(lo_Lv.Done AndAlso Not lo_Lv.Failed, "Lv: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.False(lo_Mod.Visible)

      Dim li_IdEm As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aEm WHERE LastName = 'Sandoval'"))
      Assert.Equal(250D, CDec(ActivitiesMenuTests.Scalar("SELECT aEmInc.Rate + aEmInc.Basis FROM aEmInc INNER JOIN aCoInc ON aEmInc.IdCoInc = aCoInc.Id WHERE aCoInc.Title = 'Bonus' AND IdEm = " & li_IdEm)))
      For Each ls_Title As String In {"Federal Income Tax", "Social Security - Employee", "Federal Income Tax Additional", "Union Dues"}
        Assert.Equal(ls_Title & " 1", ls_Title & " " & CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aEmDed INNER JOIN aCoDed ON aEmDed.IdCoDed = aCoDed.Id WHERE aCoDed.Title = '" & ls_Title & "' AND IdEm = " & li_IdEm)))
      Next
      Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aEmLv INNER JOIN aCoLv ON aEmLv.IdCoLv = aCoLv.Id WHERE aCoLv.Title = 'Vacation Leave' AND IdEm = " & li_IdEm)))
      Assert.Equal(2D, CDec(ActivitiesMenuTests.Scalar("SELECT aEmDed.Rate FROM aEmDed INNER JOIN aCoDed ON aEmDed.IdCoDed = aCoDed.Id WHERE aCoDed.Title = 'Union Dues' AND aEmDed.Calculation = ? AND IdEm = " & li_IdEm, CInt(cEnum.DedCalculation.PercentAfterTax))))

      ' Employee Selection's Find: the search finds her, Modify opens her again; the change is saved.
      lo_Sel = RenbeTix.frmEmSel.DefInstance
      lo_Sel.btnFind.PerformClick()
      Application.DoEvents()
      Dim lo_Find As RenbeTix.frmEmFind = Application.OpenForms.OfType(Of RenbeTix.frmEmFind)().Single()
      lo_Find.txtSearch.Text = "Sandoval"
      lo_Find.btnSearch.PerformClick()
      Application.DoEvents()
      Assert.Equal(1, lo_Find.lsv.Items.Count)
      lo_Find.lsv.Items(0).Selected = True
      lo_Find.btnModify.PerformClick()
      Application.DoEvents()
      lo_Mod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      Assert.Equal("Ingrid", lo_Mod.txtFirstName.Text)
      lo_Mod.tbs.SelectedTab = lo_Mod.tabAddress
      Application.DoEvents()
      lo_Mod.txtAddressCity.Text = "Bemidji"
      lo_Mod.tbs.SelectedTab = lo_Mod.tabLeave
      Application.DoEvents()
      Assert.Equal(1, lo_Mod.lsvLv.Items.Cast(Of ListViewItem)().Count(Function(i) i.Text.Trim() = "Vacation Leave"))
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal("Bemidji", CStr(ActivitiesMenuTests.Scalar("SELECT City FROM aEm WHERE Id = " & li_IdEm)))
      Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aEmLv WHERE IdEm = " & li_IdEm)))
    End Using
  End Sub

  ''' <summary>A click on the recipient form's tab strip, which fills the page the tab shows (frmRcMod fills on Click).</summary>
  Private Shared Sub ClickTab(ByVal ao_Tabs As TabControl, ByVal ao_Page As TabPage)
    ao_Tabs.SelectedTab = ao_Page
    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ao_Tabs, {EventArgs.Empty})
    Application.DoEvents()
  End Sub

  ''' <summary>In 1099 mode, a 1099-R payee's Status tab: the exemptions typed for his state's income tax are saved with it.</summary>
  <Fact>
  Public Sub ARecipientsStateExemptionsAreSavedWithHisStateIncomeTax()
    StartWithCompany("Heron Bay Consulting")
    RenbeTix.modMain.go_Company.AddState("OH")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "OH")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuMode.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmRcMod = AddRecipient(3, "Achterberg")
      lo_Mod.txtFirstName.Text = "Wendell"
      ClickTab(lo_Mod.tbs, lo_Mod.tabTaxes)
      Using lo_Pick As New OnForm(Of RenbeTix.frmRcFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "OH Income Tax"))
        lo_Mod.btnTaxAdd.PerformClick()
        Assert.True(lo_Pick.Done AndAlso Not lo_Pick.Failed, "Tax: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      ' Status: Ohio's exemptions.
      ClickTab(lo_Mod.tbs, lo_Mod.tabStatus)
      Assert.Equal("OH", lo_Mod.lblStatusCurrentState.Text)
      lo_Mod.txtStatusExemptionsA.Text = "3"
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal(3, CInt(ActivitiesMenuTests.Scalar("SELECT ExemptionsA FROM aRcTax INNER JOIN aCoTax ON aRcTax.IdCoTax = aCoTax.Id WHERE aCoTax.Title = 'OH Income Tax'")))
  End Sub

  <Fact>
  Public Sub ARecipientWithACompensationAndATaxIsAddedFoundChangedAndSavedIn1099Mode()
    StartWithCompany("Heron Bay Consulting")
    Using lo_Watch As New DialogWatch
      ' Activities > Switch Mode: the 1099 mode's menus; Setup > Recipients > Recipient Selection.
      RenbeTix.modMain.fMain.mnuMode.PerformClick()
      Application.DoEvents()
      Assert.Equal(cEnum.ProgramMode.Rc, RenbeTix.modMain.go_Program.ProgramMode)
      RenbeTix.modMain.fMain.mnuSetupRcSelection.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmRcSel = RenbeTix.frmRcSel.DefInstance
      Assert.True(lo_Sel.Visible)
      lo_Sel.cboFormType.SelectedIndex = 0
      lo_Sel.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmRcMod = Application.OpenForms.OfType(Of RenbeTix.frmRcMod)().Single()

      ' OK without a last name is refused with the form's message.
      lo_Mod.txtFirstName.Text = "Wendell"
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Threading.Thread.Sleep(300)
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("At a minimum you must enter a last name for the recipient."))
      lo_Watch.Messages.Clear()
      lo_Mod.txtLastName.Text = "Achterberg"

      ' Compensations and taxes are picked from the company's lists. A new 1099-MISC recipient
      ' starts with the company's regular and nonemployee compensations; Rent is added.
      ClickTab(lo_Mod.tbs, lo_Mod.tabCompensations)
      Using lo_Pick As New OnForm(Of RenbeTix.frmRcFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "Rent"))
        lo_Mod.btnCmpAdd.PerformClick()
        Assert.True(lo_Pick.Done AndAlso Not lo_Pick.Failed, "Cmp: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      ClickTab(lo_Mod.tbs, lo_Mod.tabTaxes)
      Using lo_Pick As New OnForm(Of RenbeTix.frmRcFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "Federal Backup Income Tax"))
        lo_Mod.btnTaxAdd.PerformClick()
        Assert.True(lo_Pick.Done AndAlso Not lo_Pick.Failed, "Tax: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.False(lo_Mod.Visible)

      Dim li_IdRc As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aRc WHERE LastName = 'Achterberg' AND FirstName = 'Wendell'"))
      Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aRcCmp INNER JOIN aCoCmp ON aRcCmp.IdCoCmp = aCoCmp.Id WHERE aCoCmp.Title = 'Rent' AND IdRc = " & li_IdRc)))
      Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aRcTax INNER JOIN aCoTax ON aRcTax.IdCoTax = aCoTax.Id WHERE aCoTax.Title = 'Federal Backup Income Tax' AND IdRc = " & li_IdRc)))

      Dim li_Cmps As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aRcCmp WHERE IdRc = " & li_IdRc))

      ' Recipient Selection's Find opens him again; the changed city is saved.
      lo_Sel = RenbeTix.frmRcSel.DefInstance
      lo_Sel.btnFind.PerformClick()
      Application.DoEvents()
      Dim lo_Find As RenbeTix.frmRcFind = Application.OpenForms.OfType(Of RenbeTix.frmRcFind)().Single()
      lo_Find.txtSearch.Text = "Achterberg"
      lo_Find.btnSearch.PerformClick()
      Application.DoEvents()
      Assert.Equal(1, lo_Find.lsv.Items.Count)
      lo_Find.lsv.Items(0).Selected = True
      lo_Find.btnModify.PerformClick()
      Application.DoEvents()
      lo_Mod = Application.OpenForms.OfType(Of RenbeTix.frmRcMod)().Single()
      Assert.Equal("Wendell", lo_Mod.txtFirstName.Text)
      ClickTab(lo_Mod.tbs, lo_Mod.tabAddress)
      lo_Mod.txtAddressCity.Text = "Astoria"
      ClickTab(lo_Mod.tbs, lo_Mod.tabCompensations)
      Assert.Contains("Rent", lo_Mod.lsvCmp.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.Trim()))
      ' The Rate/Amount column shows the hourly regular compensation's rate.
      Assert.Equal("5.15", lo_Mod.lsvCmp.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "Regular Compensation").SubItems(1).Text)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal("Astoria", CStr(ActivitiesMenuTests.Scalar("SELECT City FROM aRc WHERE Id = " & li_IdRc)))
      Assert.Equal(li_Cmps, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aRcCmp WHERE IdRc = " & li_IdRc)))
    End Using
  End Sub

  ''' <summary>Setup > Recipients in 1099 mode: Recipient Selection's Add for the form type at the index, the recipient named.</summary>
  Private Shared Function AddRecipient(ByVal ai_FormType As Integer, ByVal as_Last As String) As RenbeTix.frmRcMod
    RenbeTix.modMain.fMain.mnuSetupRcSelection.PerformClick()
    Application.DoEvents()
    RenbeTix.frmRcSel.DefInstance.cboFormType.SelectedIndex = ai_FormType
    RenbeTix.frmRcSel.DefInstance.btnAdd.PerformClick()
    Application.DoEvents()
    Dim lo_Mod As RenbeTix.frmRcMod = Application.OpenForms.OfType(Of RenbeTix.frmRcMod)().Single()
    lo_Mod.txtLastName.Text = as_Last
    Return lo_Mod
  End Function

  ''' <summary>Recipient Selection's Find: the recipient of that last name opened again.</summary>
  Private Shared Function ReopenRecipient(ByVal as_Last As String) As RenbeTix.frmRcMod
    RenbeTix.frmRcSel.DefInstance.btnFind.PerformClick()
    Application.DoEvents()
    Dim lo_Find As RenbeTix.frmRcFind = Application.OpenForms.OfType(Of RenbeTix.frmRcFind)().Single()
    lo_Find.txtSearch.Text = as_Last
    lo_Find.btnSearch.PerformClick()
    Application.DoEvents()
    lo_Find.lsv.Items(0).Selected = True
    lo_Find.btnModify.PerformClick()
    Application.DoEvents()
    Return Application.OpenForms.OfType(Of RenbeTix.frmRcMod)().Single()
  End Function

  ''' <summary>
  ''' The recipient's Account tab: a 1099-MISC recipient's contract and a 1099-R recipient's
  ''' frequency and distribution code are typed in their panels, saved, and shown again reopened.
  ''' </summary>
  <Fact>
  Public Sub ARecipientsMiscContractAndRDistributionCodeAreSavedAndReopened()
    StartWithCompany("Gull Rock Leasing")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuMode.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmRcMod = AddRecipient(0, "Pellegrino")
      ClickTab(lo_Mod.tbs, lo_Mod.tabAccount)
      Assert.True(lo_Mod.pnlAccountMISC.Visible)
      lo_Mod.txtAccountTitle.Text = "Pier 4 Dredging"
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      lo_Mod = AddRecipient(3, "Halvorsen")
      ClickTab(lo_Mod.tbs, lo_Mod.tabAccount)
      Assert.True(lo_Mod.pnlAccountR.Visible)
      lo_Mod.cboAccountFrequency.SelectedIndex = lo_Mod.cboAccountFrequency.FindStringExact("Annually")
      lo_Mod.txtAccountDistributionCodes.Text = "7"
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal("Pier 4 Dredging", CStr(ActivitiesMenuTests.Scalar("SELECT Contract FROM aRc WHERE LastName = 'Pellegrino'")))
      Assert.Equal("7", CStr(ActivitiesMenuTests.Scalar("SELECT DistributionCodes FROM aRc WHERE LastName = 'Halvorsen'")))
      Assert.Equal(CInt(cEnum.Frequency.Annually), CInt(ActivitiesMenuTests.Scalar("SELECT Frequency FROM aRc WHERE LastName = 'Halvorsen'")))

      lo_Mod = ReopenRecipient("Pellegrino")
      ClickTab(lo_Mod.tbs, lo_Mod.tabAccount)
      Assert.Equal("Pier 4 Dredging", lo_Mod.txtAccountTitle.Text)
      lo_Mod.btnCancel.PerformClick()
      Application.DoEvents()
      lo_Mod = ReopenRecipient("Halvorsen")
      ClickTab(lo_Mod.tbs, lo_Mod.tabAccount)
      Assert.Equal("7", lo_Mod.txtAccountDistributionCodes.Text)
      Assert.Equal("Annually", lo_Mod.cboAccountFrequency.Text)
      lo_Mod.btnCancel.PerformClick()
    End Using
  End Sub

  ''' <summary>
  ''' A 1099-R recipient's Federal Income Tax (the company's 25 %): the Taxes tab shows its rate, the tax
  ''' window shows and edits it, and the Status tab's federal filing status and exemptions are saved.
  ''' </summary>
  <Fact>
  Public Sub ARecipientsFederalIncomeTaxRateAndFilingStatusAreShownEditedAndSaved()
    StartWithCompany("Tern Island Charters")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuMode.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmRcMod = AddRecipient(3, "Okonkwo")
      ClickTab(lo_Mod.tbs, lo_Mod.tabTaxes)
      Using lo_Pick As New OnForm(Of RenbeTix.frmRcFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "Federal Income Tax"))
        lo_Mod.btnTaxAdd.PerformClick()
        Assert.True(lo_Pick.Done AndAlso Not lo_Pick.Failed, "Tax: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      Dim lo_Row As ListViewItem = lo_Mod.lsvTax.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "Federal Income Tax")
      Assert.Equal("25.00%", lo_Row.SubItems(1).Text)
      lo_Row.Selected = True
      Dim ls_Shown As String = Nothing
      Using lo_Tax As New OnForm(Of RenbeTix.frmRcTaxMod)(Sub(f)
                                                             ls_Shown = CType(f.cboCalculation.SelectedItem, RenbeTix.Support.cListItem).Display & " " & f.txtRate.Text
                                                             f.txtRate.Text = "22"
                                                             f.btnOK.PerformClick()
                                                           End Sub)
        lo_Mod.btnTaxModify.PerformClick()
        Assert.True(lo_Tax.Done AndAlso Not lo_Tax.Failed, "Tax window: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      Assert.Equal("Percent of Compensation 25.00", ls_Shown)
      Assert.Equal("22.00%", lo_Mod.lsvTax.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "Federal Income Tax").SubItems(1).Text)
      ClickTab(lo_Mod.tbs, lo_Mod.tabStatus)
      Assert.True(lo_Mod.grpStatusFederal.Enabled)
      lo_Mod.cboStatusFedFiling.SelectedIndex = 1
      lo_Mod.txtStatusFedExemptions.Text = "2"
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Const ls_Tax As String = "SELECT aRcTax.{0} FROM (aRcTax INNER JOIN aCoTax ON aRcTax.IdCoTax = aCoTax.Id) INNER JOIN aRc ON aRcTax.IdRc = aRc.Id WHERE aCoTax.Title = 'Federal Income Tax' AND aRc.LastName = 'Okonkwo'"
    Assert.Equal(22D, CDec(ActivitiesMenuTests.Scalar(String.Format(ls_Tax, "Rate"))))
    Assert.Equal(0D, CDec(ActivitiesMenuTests.Scalar(String.Format(ls_Tax, "Basis"))))
    Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar(String.Format(ls_Tax, "MaritalStatus"))))
    Assert.Equal(2, CInt(ActivitiesMenuTests.Scalar(String.Format(ls_Tax, "ExemptionsA"))))
  End Sub

  ''' <summary>
  ''' A 1099-INT recipient's Deductions tab: Add lists the company's 1099-INT deductions, and the one
  ''' picked is saved with the recipient.
  ''' </summary>
  <Fact>
  Public Sub ARecipientsDeductionIsAddedFromTheCompanysDeductionList()
    StartWithCompany("Heron Bay Consulting")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuMode.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmRcMod = AddRecipient(2, "Achterberg")
      ClickTab(lo_Mod.tbs, lo_Mod.tabDeductions)
      Using lo_Pick As New OnForm(Of RenbeTix.frmRcFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "Investment Expense"))
        lo_Mod.btnDedAdd.PerformClick()
        Assert.True(lo_Pick.Done AndAlso Not lo_Pick.Failed AndAlso lo_Pick.Error Is Nothing, "Ded: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aRcTax INNER JOIN aCoTax ON aRcTax.IdCoTax = aCoTax.Id INNER JOIN aRc ON aRcTax.IdRc = aRc.Id WHERE aCoTax.Title = 'Investment Expense' AND aRc.LastName = 'Achterberg'")))
    End Using
  End Sub

  ''' <summary>A menu item whose handler shows a modal form: the action fills the form and presses its OK.</summary>
  Private Shared Sub ClickAndFill(Of T As Form)(ByVal ao_Menu As MenuItem, ByVal ao_Action As Action(Of T), ByVal ao_Watch As DialogWatch)
    Using lo_On As New OnForm(Of T)(ao_Action)
      ao_Menu.PerformClick()
      Application.DoEvents()
      Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, GetType(T).Name & ": " & String.Join(" | ", ao_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
    End Using
  End Sub

  <Fact>
  Public Sub DesigneePreparerPasswordsSubmitterAndOriginatorsOpenFromTheSetupMenuAndSave()
    StartWithCompany("Osprey Point Marina")
    Dim lo_Program = RenbeTix.modMain.go_Program
    Using lo_Watch As New DialogWatch
      ' Setup > Third Party Designee and Tax Form Preparer: the program's settings the tax forms print.
      ClickAndFill(Of RenbeTix.frmMain3rdPartyDesignee)(RenbeTix.modMain.fMain.mnuSetup3rdParty, Sub(f)
                                                                                                 f.txtName.Text = "Lucia Ferrante"
                                                                                                 f.txtPIN.Text = "40417"
                                                                                                 f.btnOK.PerformClick()
                                                                                               End Sub, lo_Watch)
      Assert.Equal("Lucia Ferrante", lo_Program.GetSetting("3rd Party Designee", "Name", ""))
      Assert.Equal("40417", lo_Program.GetSetting("3rd Party Designee", "PIN", ""))
      ClickAndFill(Of RenbeTix.frmMainPaidPreparer)(RenbeTix.modMain.fMain.mnuSetupTaxFormPreparer, Sub(f)
                                                                                                    f.txtName.Text = "Rowan Ekwueme"
                                                                                                    f.txtFirm.Text = "Ekwueme Tax Service"
                                                                                                    f.chkSelfEmployed.Checked = True
                                                                                                    f.btnOK.PerformClick()
                                                                                                  End Sub, lo_Watch)
      Assert.Equal("Ekwueme Tax Service", lo_Program.GetSetting("Paid Preparer", "Firm", ""))
      ClickAndFill(Of RenbeTix.frmMainPaidPreparer)(RenbeTix.modMain.fMain.mnuSetupTaxFormPreparer, Sub(f)
                                                                                                    Assert.Equal("Rowan Ekwueme", f.txtName.Text)
                                                                                                    Assert.True(f.chkSelfEmployed.Checked)
                                                                                                    f.btnCancel.PerformClick()
                                                                                                  End Sub, lo_Watch)

      ' Setup > Password > System: the first time sets a new password (kept scrambled), after that
      ' the menu offers the change form.
      ClickAndFill(Of RenbeTix.frmMainPasswordNew)(RenbeTix.modMain.fMain.mnuPasswordSystem, Sub(f)
                                                                                             f.txtPassword.Text = "heron"
                                                                                             f.txtVerify.Text = "HERON"
                                                                                             f.btnOK.PerformClick()
                                                                                           End Sub, lo_Watch)
      Dim ls_Lock As String = lo_Program.GetSetting("Program", "Control", "")
      Assert.NotEqual("", ls_Lock)
      Assert.DoesNotContain("HERON", ls_Lock)
      ClickAndFill(Of RenbeTix.frmMainPasswordChange)(RenbeTix.modMain.fMain.mnuPasswordSystem, Sub(f) f.btnCancel.PerformClick(), lo_Watch)

      ' Setup > Password > Company: kept in the company's settings.
      ClickAndFill(Of RenbeTix.frmMainPasswordNew)(RenbeTix.modMain.fMain.mnuPasswordCompany, Sub(f)
                                                                                              f.txtPassword.Text = "osprey"
                                                                                              f.txtVerify.Text = "osprey"
                                                                                              f.btnOK.PerformClick()
                                                                                            End Sub, lo_Watch)
      Assert.NotEqual("", RenbeTix.modMain.go_Company.GetSetting("Program", "Control", ""))

      ' Setup > Magnetic Media Submitter: the W-2 submitter in payroll mode, the 1099 transmitter in
      ' 1099 mode.
      ClickAndFill(Of RenbeTix.frmMMSubmitter)(RenbeTix.modMain.fMain.mnuSetupMMSubmitter, Sub(f)
                                                                                          f.txtName.Text = "Osprey Point Marina"
                                                                                          f.txtFEIN.Text = "41-2345678"
                                                                                          f.btnOK.PerformClick()
                                                                                        End Sub, lo_Watch)
      Assert.Equal("41-2345678", lo_Program.GetSetting("Mag Media Submitter", "FEIN", ""))
      RenbeTix.modMain.fMain.mnuMode.PerformClick()
      Application.DoEvents()
      ClickAndFill(Of RenbeTix.frmMM1099Transmitter)(RenbeTix.modMain.fMain.mnuSetupMMSubmitter, Sub(f)
                                                                                                f.txtTransmitterName.Text = "Osprey Point Marina"
                                                                                                f.txtTransmitterCode.Text = "12A34"
                                                                                                f.txtTransmitterTIN.Text = "41-2345678"
                                                                                                f.btnOK.PerformClick()
                                                                                              End Sub, lo_Watch)
      Assert.Equal("12A34", lo_Program.GetSetting("Form 1099 Mag Media Xmitter", "Control Code", ""))
      RenbeTix.modMain.fMain.mnuMode.PerformClick()
      Application.DoEvents()

      ' Setup > Direct Deposit Originators: Add opens the originator form; OK lists it.
      Using lo_Org As New OnForm(Of RenbeTix.frmDDOrgMod)(Sub(f)
                                                             f.txtOriginatorName.Text = "Osprey Point Marina"
                                                             f.txtOriginatorACH.Text = "091000019"
                                                             f.txtOriginatorFEIN.Text = "41-2345678"
                                                             f.txtDestinationName.Text = "Lakeside Bank"
                                                             f.txtDestinationACH.Text = "091000019"
                                                             f.btnOK.PerformClick()
                                                           End Sub)
        ClickAndFill(Of RenbeTix.frmDDOrgSel)(RenbeTix.modMain.fMain.mnuSetupDDOrg, Sub(f)
                                                                                     f.btnAdd.PerformClick()
                                                                                     Assert.Contains("Osprey Point Marina", f.lst.Items.Cast(Of RenbeTix.Support.cListItem)().Select(Function(i) i.Display))
                                                                                     f.btnClose.PerformClick()
                                                                                   End Sub, lo_Watch)
        Assert.True(lo_Org.Done AndAlso Not lo_Org.Failed AndAlso lo_Org.Error Is Nothing, "Org: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_Org.Error Is Nothing, "", lo_Org.Error.ToString()))
      End Using
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  <Fact>
  Public Sub DepositTypeListAndManageUsersAddAnItemEach()
    StartWithCompany("Kestrel Ridge Orchards")
    Dim lo_Main = RenbeTix.modMain.fMain
    Using lo_Watch As New DialogWatch
      ' Setup > Company > Deposit Type List: Add on the deduction payments tab.
      Using lo_Dpo As New OnForm(Of RenbeTix.frmCoDpoMod)(Sub(f)
                                                             f.txtTitle.Text = "Orchard Workers Union"
                                                             Assert.Equal("Payroll Checking Account", f.cboPayFrom.Text)
                                                             f.btnOK.PerformClick()
                                                           End Sub)
        ClickAndFill(Of RenbeTix.frmCoDpoSel)(lo_Main.mnuSetupCoDpoList, Sub(f)
                                                                           f.tbs.SelectedIndex = 1
                                                                           Dim li_Count As Integer = f.lstDed.Items.Count
                                                                           f.btnAdd.PerformClick()
                                                                           Assert.Equal(li_Count + 1, f.lstDed.Items.Count)
                                                                           f.btnOK.PerformClick()
                                                                         End Sub, lo_Watch)
        Assert.True(lo_Dpo.Done AndAlso Not lo_Dpo.Failed AndAlso lo_Dpo.Error Is Nothing, "Dpo: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aCoDpo WHERE Title = 'Orchard Workers Union'")))

      ' Setup > Manage Users: Add; a blank logon name is refused, then the user is saved.
      lo_Main.mnuSetupUsers.PerformClick()
      Application.DoEvents()
      Dim lo_Users As RenbeTix.frmUserSel = RenbeTix.frmUserSel.DefInstance
      Assert.True(lo_Users.Visible)
      Dim li_Users As Integer = lo_Users.lst.Items.Count
      lo_Users.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_User As RenbeTix.frmUserMod = Application.OpenForms.OfType(Of RenbeTix.frmUserMod)().Single()
      lo_User.txtLast.Text = "Nakagawa"
      lo_User.txtFirst.Text = "Emi"
      lo_User.btnOK.PerformClick()
      Application.DoEvents()
      Threading.Thread.Sleep(300)
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("Neither the user's last name, nor the logon name, can be blank."))
      lo_Watch.Messages.Clear()
      lo_User.txtLogon.Text = "enakagawa"
      lo_User.txtPassword.Text = "kestrel"
      lo_User.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.True(lo_Users.Visible)
      Assert.Equal(li_Users + 1, lo_Users.lst.Items.Count)
    End Using
  End Sub

  <Fact>
  Public Sub ADepositTypeTakesALineItemTheUserAdds()
    StartWithCompany("Tamarack Mill Supply")
    Dim lo_Main = RenbeTix.modMain.fMain
    Using lo_Watch As New DialogWatch
      ' Setup > Company > Deposit Type List: a new deduction payee, and Add on its line items.
      Using lo_Line As New OnForm(Of RenbeTix.frmCoDpoLineMod)(Sub(f)
                                                                  f.txtTitle.Text = "Union Dues"
                                                                  f.btnOK.PerformClick()
                                                                End Sub)
        Using lo_Dpo As New OnForm(Of RenbeTix.frmCoDpoMod)(Sub(f)
                                                               f.txtTitle.Text = "Millwrights Local 12"
                                                               ClickTab(f.tbs, f.tabLineItems)
                                                               f.btnAdd.PerformClick()
                                                               f.btnOK.PerformClick()
                                                             End Sub)
          ClickAndFill(Of RenbeTix.frmCoDpoSel)(lo_Main.mnuSetupCoDpoList, Sub(f)
                                                                             f.tbs.SelectedIndex = 1
                                                                             f.btnAdd.PerformClick()
                                                                             f.btnOK.PerformClick()
                                                                           End Sub, lo_Watch)
          Assert.True(lo_Dpo.Done AndAlso Not lo_Dpo.Failed AndAlso lo_Dpo.Error Is Nothing, "Dpo: " & String.Join(" | ", lo_Watch.Messages))
        End Using
        Assert.True(lo_Line.Done AndAlso Not lo_Line.Failed AndAlso lo_Line.Error Is Nothing, "Line: " & String.Join(" | ", lo_Watch.Messages))
      End Using
    End Using
    Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aCoDpoLine INNER JOIN aCoDpo ON aCoDpoLine.IdCoDpo = aCoDpo.Id WHERE aCoDpo.Title = 'Millwrights Local 12' AND aCoDpoLine.Title = 'Union Dues'")))
  End Sub

  ''' <summary>
  ''' Deposit Type List, Modify on the built-in FUTA Tax: its title changed and a line item added are
  ''' saved, and Modify opens them again.
  ''' </summary>
  <Fact>
  Public Sub ABuiltInDepositTypesTitleAndAddedLineItemAreSavedAndReopened()
    StartWithCompany("Tamarack Mill Supply")
    Dim lo_Main = RenbeTix.modMain.fMain
    Using lo_Watch As New DialogWatch
      Using lo_Line As New OnForm(Of RenbeTix.frmCoDpoLineMod)(Sub(f)
                                                                  f.txtTitle.Text = "FUTA Penalty"
                                                                  f.btnOK.PerformClick()
                                                                End Sub),
            lo_Dpo As New OnForm(Of RenbeTix.frmCoDpoMod)(Sub(f)
                                                             f.txtTitle.Text = "FUTA Tax Quarterly"
                                                             ClickTab(f.tbs, f.tabLineItems)
                                                             f.btnAdd.PerformClick()
                                                             f.btnOK.PerformClick()
                                                           End Sub)
        ClickAndFill(Of RenbeTix.frmCoDpoSel)(lo_Main.mnuSetupCoDpoList, Sub(f)
                                                                           ClickTab(f.tbs, f.tbsTax)
                                                                           f.lstTax.SelectedIndex = f.lstTax.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display = "FUTA Tax")
                                                                           f.btnModify.PerformClick()
                                                                           f.btnOK.PerformClick()
                                                                         End Sub, lo_Watch)
        Assert.True(lo_Dpo.Done AndAlso Not lo_Dpo.Failed AndAlso lo_Dpo.Error Is Nothing, "Dpo: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_Dpo.Error Is Nothing, "", lo_Dpo.Error.ToString()))
        Assert.True(lo_Line.Done AndAlso Not lo_Line.Failed AndAlso lo_Line.Error Is Nothing, "Line: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      Dim ls_Lines As String = Nothing
      Using lo_Again As New OnForm(Of RenbeTix.frmCoDpoMod)(Sub(f)
                                                               ClickTab(f.tbs, f.tabLineItems)
                                                               ls_Lines = String.Join("|", f.lsv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.Trim()))
                                                               f.btnCancel.PerformClick()
                                                             End Sub)
        ClickAndFill(Of RenbeTix.frmCoDpoSel)(lo_Main.mnuSetupCoDpoList, Sub(f)
                                                                           ClickTab(f.tbs, f.tbsTax)
                                                                           f.lstTax.SelectedIndex = f.lstTax.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display = "FUTA Tax Quarterly")
                                                                           f.btnModify.PerformClick()
                                                                           f.btnCancel.PerformClick()
                                                                         End Sub, lo_Watch)
        Assert.True(lo_Again.Done AndAlso lo_Again.Error Is Nothing)
      End Using
      Assert.Contains("FUTA Penalty", ls_Lines)
    End Using
  End Sub

  <Fact>
  Public Sub LeaveTypeAndForm1099CompensationListsAddAnItemWithTheirDefaultMethods()
    StartWithCompany("Larkspur Field Surveys")
    Dim lo_Main = RenbeTix.modMain.fMain
    Using lo_Watch As New DialogWatch
      ' Setup > Company > Leave Type List: a new leave type's default accrual and use methods are
      ' among those the form lists, so OK saves it untouched.
      lo_Main.mnuSetupLv.PerformClick()
      Application.DoEvents()
      Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.CoLv)
      Assert.True(lo_List.Visible)
      Dim li_Count As Integer = lo_List.lst.Items.Count
      Using lo_On As New OnForm(Of RenbeTix.frmCoLvMod)(Sub(f)
                                                          f.txtTitle.Text = "Jury Duty"
                                                          f.btnOK.PerformClick()
                                                        End Sub)
        lo_List.btnAdd.PerformClick()
        Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "Lv: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
      End Using
      Assert.Equal(li_Count + 1, lo_List.lst.Items.Count)
      Assert.Equal(CInt(RenbeTix.Support.cEnum.LvEarnCalculation.Hours), CInt(ActivitiesMenuTests.Scalar("SELECT EarnCalculation FROM aCoLv WHERE Title = 'Jury Duty'")))

      ' 1099 mode, Setup > Company > Form 1099 MISC Compensation List: likewise with the
      ' compensation's default calculation, the variable amount the payment window takes, its
      ' methods listed by name.
      lo_Main.mnuMode.PerformClick()
      Application.DoEvents()
      lo_Main.mnuSetup1099MISCCmp.PerformClick()
      Application.DoEvents()
      lo_List = RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.Co1099MISC)
      Assert.True(lo_List.Visible)
      li_Count = lo_List.lst.Items.Count
      Dim ls_Methods As String = ""
      Using lo_On As New OnForm(Of RenbeTix.frmCoCmpMod)(Sub(f)
                                                           ls_Methods = f.cboCalculation.Text & ": " & String.Join(", ", f.cboCalculation.Items.Cast(Of Object)().Select(Function(i) f.cboCalculation.GetItemText(i)))
                                                           f.txtTitle.Text = "Survey Stakes"
                                                           f.btnOK.PerformClick()
                                                         End Sub)
        lo_List.btnAdd.PerformClick()
        Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "Cmp: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
      End Using
      Assert.Equal(li_Count + 1, lo_List.lst.Items.Count)
      Assert.Equal("Variable Amount: Hourly Rate, Piece Rate, Variable Amount, Percent of Sales, Fixed Amount", ls_Methods)
      Assert.Equal(CInt(RenbeTix.Support.cEnum.CmpCalculation.Variable), CInt(ActivitiesMenuTests.Scalar("SELECT Calculation FROM aCoCmp WHERE Title = 'Survey Stakes'")))
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  <Fact>
  Public Sub EmployeeSettingsGroupsAndCustomFieldsAreSavedAndUsed()
    StartWithCompany("Wren Hollow Creamery")
    Dim lo_Main = RenbeTix.modMain.fMain
    Using lo_Watch As New DialogWatch
      ' Setup > Employees > Settings: numbers counted on from 41, padded to four digits.
      lo_Main.mnuSetupEmSettings.PerformClick()
      Application.DoEvents()
      Dim lo_Settings As RenbeTix.frmEmSettings = RenbeTix.frmEmSettings.DefInstance
      Assert.True(lo_Settings.Visible)
      lo_Settings.chkAutoIncrement.Checked = True
      lo_Settings.txtAutoIncrement.Text = "41"
      lo_Settings.chkAutoPad.Checked = True
      lo_Settings.nudAutoPad.Value = 4
      lo_Settings.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)

      ' Setup > Employees > Groups: the groups are used and the first one is named.
      lo_Main.mnuSetupEmGroups.PerformClick()
      Application.DoEvents()
      Dim lo_Groups As RenbeTix.frmEmGroups = RenbeTix.frmEmGroups.DefInstance
      Assert.True(lo_Groups.Visible)
      lo_Groups.chk.Checked = True
      lo_Groups.txtA.Text = "Milking Shed"
      lo_Groups.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal("Milking Shed", RenbeTix.modMain.go_Company.GetSetting("Em Groups", "Group 0", ""))

      ' Setup > Employees > Custom Fields: the first field is named; the list keeps it.
      lo_Main.mnuSetupEmCustom.PerformClick()
      Application.DoEvents()
      Dim lo_Custom As RenbeTix.frmEmCustom = RenbeTix.frmEmCustom.DefInstance(RenbeTix.Support.cEnumB.EmRc.EM)
      Assert.True(lo_Custom.Visible)
      lo_Custom.txtTitle0.Text = "Herd Certification"
      lo_Custom.txtAbbreviation0.Text = ""
      If lo_Custom.cbo0.SelectedIndex < 0 Then lo_Custom.cbo0.SelectedIndex = 0
      lo_Custom.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal("Herd Cer", CStr(ActivitiesMenuTests.Scalar("SELECT Abbreviation FROM aCoCustom WHERE Title = 'Herd Certification'")))

      ' A new employee takes the next number, padded, and the named group.
      lo_Main.mnuSetupEmSelection.PerformClick()
      Application.DoEvents()
      RenbeTix.frmEmSel.DefInstance.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      Assert.Equal("0041", lo_Mod.txtEmNumber.Text)
      Assert.Equal("Milking Shed", lo_Mod.chkGroupA.Text)
      lo_Mod.btnCancel.PerformClick()
    End Using
  End Sub

  <Fact>
  Public Sub CustomFieldsOpenWithTheCompanysFieldsAndATitleTypedThereIsTheEmployeesField()
    StartWithCompany("Alder Creek Freight")
    Dim lo_Main = RenbeTix.modMain.fMain
    Dim lo_Failures As New List(Of Exception)
    Dim lo_Classes As New List(Of String)
    Using lo_Watch As New DialogWatch
      ' Setup > Employees > Custom Fields: the new company's employee fields; the first is renamed.
      lo_Main.mnuSetupEmCustom.PerformClick()
      Application.DoEvents()
      Dim lo_Custom As RenbeTix.frmEmCustom = Application.OpenForms.OfType(Of RenbeTix.frmEmCustom)().Single()
      Assert.Equal(" Custom Fields: Employees", lo_Custom.Text)
      Assert.Equal("Custom 2", lo_Custom.txtTitle1.Text)
      lo_Custom.txtTitle0.Text = "Forklift Licence"
      lo_Custom.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)

      ' The employees' first field is offered by name as a certified project's work class.
      lo_Main.mnuRpTM_Certified.PerformClick()
      Application.DoEvents()
      Dim lo_Projects As RenbeTix.frmRpTM_Certified_ProjSel = Application.OpenForms.OfType(Of RenbeTix.frmRpTM_Certified_ProjSel)().Single()
      CheckTests.WhenShown(Of RenbeTix.frmRpTM_Certified_ProjSetup)(Sub(f)
                                                                       lo_Classes.AddRange(f.cboWorkClass.Items.Cast(Of RenbeTix.Support.cListItem)().Select(Function(c) c.Display))
                                                                       f.btnCancel.PerformClick()
                                                                     End Sub, lo_Failures)
      lo_Projects.btnAdd.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Contains("Use Forklift Licence", lo_Classes)

      ' Setup > Recipients > Custom Fields (1099 mode): the recipients' fields.
      lo_Main.mnuMode.PerformClick()
      Application.DoEvents()
      lo_Main.mnuSetupRcCustom.PerformClick()
      Application.DoEvents()
      lo_Custom = Application.OpenForms.OfType(Of RenbeTix.frmEmCustom)().Single()
      Assert.Equal(" Custom Fields: Form 1099 Recipients", lo_Custom.Text)
      Assert.Equal("Custom 1", lo_Custom.txtTitle0.Text)
      lo_Custom.btnCancel.PerformClick()
    End Using
  End Sub

  <Fact>
  Public Sub UserPermissionsGrantARightToEveryEmployeeGroupAndNoOther()
    StartWithCompany("Larkspur Dairy")
    Dim lo_Main = RenbeTix.modMain.fMain
    Using lo_Watch As New DialogWatch
      ' Setup > Manage Users > Add, then Permissions: View Employee Setup unchecked for all
      ' groups, Enter Payroll Data left as a new user has it (every right).
      lo_Main.mnuSetupUsers.PerformClick()
      Application.DoEvents()
      RenbeTix.frmUserSel.DefInstance.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_User As RenbeTix.frmUserMod = Application.OpenForms.OfType(Of RenbeTix.frmUserMod)().Single()
      lo_User.txtLast.Text = "Okafor"
      lo_User.txtLogon.Text = "cokafor"
      lo_User.txtPassword.Text = "larkspur"
      lo_User.btnPermissions.PerformClick()
      Application.DoEvents()
      Dim lo_Rights As RenbeTix.frmUserPermissions = Application.OpenForms.OfType(Of RenbeTix.frmUserPermissions)().Single()
      Assert.True(lo_Rights.chkPyEnterData.Checked)
      lo_Rights.chkPyViewEmployee.Checked = False
      lo_Rights.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Dim lo_Cnn = RenbeTix.modMain.go_Program.Connection
    lo_Cnn.Open()
    Dim li_IdUser As Integer = CInt(New OleDb.OleDbCommand("SELECT Id FROM aUser WHERE LogonName = 'cokafor'", lo_Cnn).ExecuteScalar())
    lo_Cnn.Close()
    Dim lo_Rights2 As New cPermissions(RenbeTix.modMain.go_Program.Connection, RenbeTix.modMain.go_Company.Id, li_IdUser)
    Dim lb_InGroupC() As Boolean = {False, False, True, False, False, False, False, False}
    Assert.True(RenbeTix.clsCMain.IsPermissionGranted(lo_Rights2, lb_InGroupC, Support.cEnumB.UserPermission.PY))
    Assert.False(RenbeTix.clsCMain.IsPermissionGranted(lo_Rights2, lb_InGroupC, Support.cEnumB.UserPermission.PyViewEmployee))
  End Sub

  <Fact>
  Public Sub UserPermissionsByGroupShowTheCompanysEmployeeGroups()
    StartWithCompany("Larkspur Dairy")
    ' The company uses employee groups (its setup's Employee Groups box).
    Dim lo_Cnn = RenbeTix.modMain.go_Program.Connection
    lo_Cnn.Open()
    Dim lo_Cmd As New OleDb.OleDbCommand("UPDATE aCompany SET UseEmGroups = ? WHERE Id = ?", lo_Cnn)
    lo_Cmd.Parameters.AddWithValue("@p0", True)
    lo_Cmd.Parameters.AddWithValue("@p1", RenbeTix.modMain.go_Company.Id)
    lo_Cmd.ExecuteNonQuery()
    lo_Cnn.Close()
    Dim lo_Failures As New List(Of Exception)
    Dim ls_Shown As String = ""
    Using lo_Watch As New DialogWatch
      ' Setup > Manage Users > Add, Permissions, View Employee Setup's By Group button (the open company).
      RenbeTix.modMain.fMain.mnuSetupUsers.PerformClick()
      Application.DoEvents()
      RenbeTix.frmUserSel.DefInstance.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_User As RenbeTix.frmUserMod = Application.OpenForms.OfType(Of RenbeTix.frmUserMod)().Single()
      lo_User.txtLast.Text = "Okafor"
      lo_User.txtLogon.Text = "cokafor"
      lo_User.txtPassword.Text = "larkspur"
      lo_User.btnPermissions.PerformClick()
      Application.DoEvents()
      CheckTests.WhenShown(Of RenbeTix.frmUserPermissionsGroup)(Sub(f)
                                                                 ls_Shown = f.grp.Text & ": " & f.chkGroupA.Text
                                                                 f.btnCancel.PerformClick()
                                                               End Sub, lo_Failures)
      Application.OpenForms.OfType(Of RenbeTix.frmUserPermissions)().Single().btnPyViewEmployee.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal("Employee Groups: " & RenbeTix.modMain.go_Company.EmpGroup(0), ls_Shown)
  End Sub

  <Fact>
  Public Sub TheEmployeeWindowsPayTabPaysFromThePayrollCheckingAccount()
    StartWithCompany("Quince Orchard")
    Using lo_Watch As New DialogWatch
      ' Setup > Employees > Employee Selection, Add, the Pay tab.
      RenbeTix.modMain.fMain.mnuSetupEmSelection.PerformClick()
      Application.DoEvents()
      RenbeTix.frmEmSel.DefInstance.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      lo_Mod.tbs.SelectedTab = lo_Mod.tabPay
      Application.DoEvents()
      Assert.Equal({"Payroll Checking Account"}, lo_Mod.cboPayPayFrom.Items.Cast(Of RenbeTix.Support.cListItem)().Select(Function(i) i.Display).ToArray())
      Assert.Equal(0, lo_Mod.cboPayPayFrom.SelectedIndex)
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  <Fact>
  Public Sub CheckingAccountListAddsAnAccountThatOpensAgainWithItsOffsetDebitCode()
    StartWithCompany("Sorrel Creek Grain")
    Using lo_Watch As New DialogWatch
      ' Setup > Company > Checking Account List: Add opens the account form; its default direct
      ' deposit code (the offset debit Process Direct Deposit writes for the account) is among
      ' those it lists, so OK saves the account.
      RenbeTix.modMain.fMain.mnuSetupCkAct.PerformClick()
      Application.DoEvents()
      Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.CoCkAct)
      Assert.True(lo_List.Visible)
      Dim li_Count As Integer = lo_List.lst.Items.Count
      Using lo_On As New OnForm(Of RenbeTix.frmCkActMod)(Sub(f)
                                                           f.txtTitle.Text = "Grain Elevator Account"
                                                           f.txtNextNumber.Text = "5001"
                                                           f.txtRoutingNumber.Text = "041000124"
                                                           f.txtAccountNumber.Text = "55501234"
                                                           f.btnOK.PerformClick()
                                                         End Sub)
        lo_List.btnAdd.PerformClick()
        Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "CkAct: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
      End Using
      Assert.Equal(li_Count + 1, lo_List.lst.Items.Count)
      Assert.Equal(27, CInt(ActivitiesMenuTests.Scalar("SELECT TransactionCode FROM aCkAct WHERE Title = 'Grain Elevator Account'")))
      Assert.Equal(5000, CInt(ActivitiesMenuTests.Scalar("SELECT LastCheckNumber FROM aCkAct WHERE Title = 'Grain Elevator Account'")))

      ' Modify on the new account shows it again as saved.
      Assert.Equal("Grain Elevator Account", CType(lo_List.lst.SelectedItem, RenbeTix.Support.cListItem).Display.Trim())
      Using lo_On As New OnForm(Of RenbeTix.frmCkActMod)(Sub(f)
                                                           Assert.Equal("5001", f.txtNextNumber.Text)
                                                           Assert.Equal("55501234", f.txtAccountNumber.Text)
                                                           Assert.Equal("Checking Payment (27)", f.cboDDTransactionCode.Text)
                                                           f.btnCancel.PerformClick()
                                                         End Sub)
        lo_List.btnModify.PerformClick()
        Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "CkAct: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
      End Using
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  <Fact>
  Public Sub Form1099DivIntAndRCompensationListsAddACompensationInTheirDefaultBox()
    StartWithCompany("Thistle Down Holdings")
    Dim lo_Main = RenbeTix.modMain.fMain
    lo_Main.mnuMode.PerformClick()
    Application.DoEvents()
    Using lo_Watch As New DialogWatch
      ' 1099 mode, Setup > Company > Form 1099 DIV / INT / R Compensation List: a new
      ' compensation's default box is among the boxes its form lists for that form type, so OK
      ' saves it untouched.
      For Each lo_Item In {New With {.Menu = lo_Main.mnuSetup1099DIVCmp, .Factor = RenbeTix.Support.cEnumB.PayrollFactor.Co1099DIV, .Type = RenbeTix.Support.cEnum.Form1099Type.DIV, .Title = "Fund Dividends"},
                           New With {.Menu = lo_Main.mnuSetup1099INTCmp, .Factor = RenbeTix.Support.cEnumB.PayrollFactor.Co1099INT, .Type = RenbeTix.Support.cEnum.Form1099Type.INT, .Title = "Note Interest"},
                           New With {.Menu = lo_Main.mnuSetup1099RCmp, .Factor = RenbeTix.Support.cEnumB.PayrollFactor.Co1099R, .Type = RenbeTix.Support.cEnum.Form1099Type.R, .Title = "Plan Distribution"}}
        lo_Item.Menu.PerformClick()
        Application.DoEvents()
        Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(lo_Item.Factor)
        Assert.True(lo_List.Visible)
        Dim li_Count As Integer = lo_List.lst.Items.Count
        Dim ls_Title As String = lo_Item.Title, li_Box As Integer = -1
        Using lo_On As New OnForm(Of RenbeTix.frmCoCmpMod)(Sub(f)
                                                             f.txtTitle.Text = ls_Title
                                                             li_Box = CType(f.cboBox.SelectedItem, RenbeTix.Support.cListItem).Id
                                                             f.btnOK.PerformClick()
                                                           End Sub)
          lo_List.btnAdd.PerformClick()
          Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, ls_Title & ": " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
        End Using
        Assert.Equal(li_Count + 1, lo_List.lst.Items.Count)
        Assert.Equal(CInt(New N06S.clsCoCmp(lo_Item.Type).Box), li_Box)
        Assert.Equal(li_Box, CInt(ActivitiesMenuTests.Scalar("SELECT Box FROM aCoCmp WHERE Title = '" & ls_Title & "' AND FormType = " & CInt(lo_Item.Type))))
        lo_List.Close()
      Next
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  <Fact>
  Public Sub CompanySetupAddsAStateWithItsTaxesAndDepositLines()
    StartWithCompany("Bluestem Prairie Feeds")
    Using lo_Watch As New DialogWatch
      ' Setup > Company > Company Setup, state page, Add: the picked state joins the company's
      ' taxation states with its taxes and its deposit groups and lines, as a converted company's
      ' states do.
      RenbeTix.modMain.fMain.mnuSetupCoSetup.PerformClick()
      Application.DoEvents()
      Dim lo_Form As RenbeTix.frmCoMod = RenbeTix.frmCoMod.DefInstance
      lo_Form.tbs.SelectedTab = lo_Form.tabState
      Application.DoEvents()
      Using lo_On As New OnForm(Of RenbeTix.frmStateSel)(Sub(f)
                                                           f.lst.SelectedIndex = f.lst.Items.Cast(Of Object)().ToList().FindIndex(Function(i) CStr(i).StartsWith("AL "))
                                                           f.btnOK.PerformClick()
                                                         End Sub)
        lo_Form.btnStateAdd.PerformClick()
        Assert.True(lo_On.Done AndAlso lo_On.Error Is Nothing, "State: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      Application.DoEvents()
      Assert.True(lo_Watch.Messages.Count = 0, String.Join(" | ", lo_Watch.Messages))
      Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aCoState WHERE Abbreviation = 'AL'")))
      ' The state page lists the state's taxes.
      Assert.Equal("Alabama", CType(lo_Form.cboState.SelectedItem, RenbeTix.Support.cListItem).Display.Trim())
      Assert.True(lo_Form.grdState.Rows > 0)
      Assert.StartsWith("AL ", lo_Form.grdState.Row(0).Cell(0).Text)
      Assert.True(CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aCoDed WHERE TaxState = 'AL' AND StateSetup <> 0")) > 0)
      ' Withholding, unemployment and Form 1099 deposit groups, each with its lines.
      For Each ls_Title As String In {"AL Income Tax", "AL Unemployment Tax", "AL Form 1099 Taxes"}
        Assert.Equal(ls_Title & " 1", ls_Title & " " & CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aCoDpo WHERE TaxState = 'AL' AND Title = '" & ls_Title & "'")))
      Next
      Assert.Equal(5, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aCoDpoLine INNER JOIN aCoDpo ON aCoDpoLine.IdCoDpo = aCoDpo.Id WHERE aCoDpo.Title = 'AL Income Tax'")))
      Assert.Equal(6, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aCoDpoLine INNER JOIN aCoDpo ON aCoDpoLine.IdCoDpo = aCoDpo.Id WHERE aCoDpo.Title = 'AL Unemployment Tax'")))
      Assert.Equal("AL ESA Deposits", CStr(ActivitiesMenuTests.Scalar("SELECT aCoDpoLine.Title FROM aCoDpoLine INNER JOIN aCoDpo ON aCoDpoLine.IdCoDpo = aCoDpo.Id WHERE aCoDpo.Title = 'AL Unemployment Tax' AND aCoDpoLine.ListPosition = 3 AND aCoDpoLine.Title LIKE 'AL ESA%'")))
      Assert.Equal(0, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aCoDpoLine WHERE IdCoDpo = 0 OR IdCoDpo IS NULL")))
      lo_Form.btnCancel.PerformClick()
    End Using
  End Sub

  ''' <summary>
  ''' Company Setup as a new company opens it (address in Ohio, Ohio added on the state page, OK) on a
  ''' regular company withholds the employees' social security and Medicare: Enter Payroll Data for
  ''' two takes them off the net pay with the federal and Ohio income tax, and Payroll Totals lists
  ''' those four as the taxes withheld.
  ''' </summary>
  <Fact>
  Public Sub CompanySetupsOKWithholdsTheEmployeesSocialSecurityAndMedicareFromTheNetPay()
    StartWithCompany("Mahoning Valley Tool")
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmCoMod = RenbeTix.frmCoMod.DefInstance
      lo_Form.tbs.SelectedTab = lo_Form.tabAddress
      Application.DoEvents()
      lo_Form.txtAddressCity.Text = "Youngstown"
      lo_Form.usrAddressState.Text = "OH"
      lo_Form.tbs.SelectedTab = lo_Form.tabState
      Application.DoEvents()
      Using lo_On As New OnForm(Of RenbeTix.frmStateSel)(Sub(f)
                                                           f.lst.SelectedIndex = f.lst.Items.Cast(Of Object)().ToList().FindIndex(Function(i) CStr(i).StartsWith("OH "))
                                                           f.btnOK.PerformClick()
                                                         End Sub)
        lo_Form.btnStateAdd.PerformClick()
        Assert.True(lo_On.Done AndAlso lo_On.Error Is Nothing, "State: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      lo_Form.tbs.SelectedTab = lo_Form.tabFederal
      Application.DoEvents()
      Assert.Equal("Regular (Form 941)", lo_Form.cboFederalType.Text)
      lo_Form.txtFederalEIN.Text = "34-1234567"
      lo_Form.btnOK.PerformClick()
      Application.DoEvents()
      Assert.False(lo_Form.Visible)
      Assert.Equal("0", RenbeTix.modMain.go_Company.GetSetting("Federal", "Company Type", ""))
      CloseWindows()

      ' 600.00 each (40 h x 15.00, 30 h x 20.00): federal 65.77, social security 37.20, Medicare
      ' 8.70 and Ohio 18.92.
      For Each li_Id As Integer In ActivitiesMenuTests.EnterPayrollForTwo()
        Assert.Equal(600D - 65.77D - 37.2D - 8.7D - 18.92D, New N06S.clsPy(li_Id, True).NetPay)
      Next
      ReportsTests.Generate(cEnumR.RpIdentifier.PD_Totals, #1/1/2006#, #1/31/2006#)
      Assert.Equal(2D * (65.77D + 37.2D + 8.7D + 18.92D), ReportsTests.Rows(GetType(RenbeTix.clsRpPD_Totals), "mo_RpDataAL")("2:Total Taxes Withheld:"))
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' The employee window's Status page, on a company with Ohio added: a new employee's federal filing
  ''' status and exemptions and her Ohio exemptions are entered there and saved on her federal and
  ''' Ohio income taxes.
  ''' </summary>
  <Fact>
  Public Sub TheStatusPageSavesTheEmployeesFilingStatusAndExemptions()
    StartWithOhioCompany()
    Using lo_Watch As New DialogWatch
      Dim lo_Mod As RenbeTix.frmEmMod = AddEmployeeInWindow()
      lo_Mod.tbs.SelectedTab = lo_Mod.tabStatus
      Application.DoEvents()
      Assert.True(lo_Mod.grpStatusFederal.Enabled)
      Assert.True(lo_Mod.grpStatusState.Enabled)
      Assert.Equal("OH", lo_Mod.lblStatusCurrentState.Text)
      lo_Mod.cboStatusFedFiling.SelectedIndex = 1
      lo_Mod.txtStatusFedExemptions.Text = "2"
      lo_Mod.txtStatusExemptionsA.Text = "2"
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.False(lo_Mod.Visible)
    End Using
    Dim li_IdEm As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aEm WHERE LastName = 'Quintero'"))
    Dim ls_From As String = " FROM aEmDed INNER JOIN aCoDed ON aEmDed.IdCoDed = aCoDed.Id WHERE aCoDed.Title = ? AND IdEm = ?"
    Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT aEmDed.MaritalStatus" & ls_From, "Federal Income Tax", li_IdEm)))
    Assert.Equal(2, CInt(ActivitiesMenuTests.Scalar("SELECT aEmDed.ExemptionsA" & ls_From, "Federal Income Tax", li_IdEm)))
    Assert.Equal(2, CInt(ActivitiesMenuTests.Scalar("SELECT aEmDed.ExemptionsA" & ls_From, "OH Income Tax", li_IdEm)))
  End Sub

  ''' <summary>
  ''' The employee window's Taxes tab shows the Withhold Federal, State and Local boxes a new employee
  ''' starts with; Local unticked there and saved reopens so, and her OH income tax is still withheld.
  ''' </summary>
  <Fact>
  Public Sub TheTaxesTabShowsTheWithholdBoxesAsSavedAndKeepsTheStateTaxWithheld()
    StartWithOhioCompany()
    Using lo_Watch As New DialogWatch
      Dim lo_Mod As RenbeTix.frmEmMod = AddEmployeeInWindow()
      lo_Mod.tbs.SelectedTab = lo_Mod.tabTaxes
      Application.DoEvents()
      Assert.Equal({True, True, True}, {lo_Mod.chkTaxFederal.Checked, lo_Mod.chkTaxState.Checked, lo_Mod.chkTaxLocal.Checked})
      lo_Mod.chkTaxLocal.Checked = False
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()

      RenbeTix.frmEmSel.DefInstance.lst.SelectedIndex = 0
      RenbeTix.frmEmSel.DefInstance.btnModify.PerformClick()
      Application.DoEvents()
      lo_Mod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      lo_Mod.tbs.SelectedTab = lo_Mod.tabTaxes
      Application.DoEvents()
      Assert.Equal({True, True, False}, {lo_Mod.chkTaxFederal.Checked, lo_Mod.chkTaxState.Checked, lo_Mod.chkTaxLocal.Checked})
      lo_Mod.btnCancel.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Dim li_IdEm As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aEm WHERE LastName = 'Quintero'"))
    Dim lo_Py As New N06S.clsPy(PayrollTests.RunPay(li_IdEm, #1/13/2006#, 40D), True)
    Assert.True(lo_Py.DedAL.Cast(Of N06S.clsPyDed)().Single(Function(d) d.IdCoDed = ActivitiesMenuTests.CoDed("OH Income Tax")).Amount > 0D)
  End Sub

  ''' <summary>
  ''' The employee window's Pay page: Semimonthly chosen and saved opens again as Semimonthly, and her
  ''' pay runs on 24 periods a year.
  ''' </summary>
  <Fact>
  Public Sub ASemimonthlyEmployeeReopensAsSemimonthlyAndIsPaidOn24Periods()
    StartWithCompany("Ashland Feed Supply")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuSetupEmSelection.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmEmSel = RenbeTix.frmEmSel.DefInstance
      lo_Sel.btnAdd.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      lo_Mod.txtFirstName.Text = "Delia"
      lo_Mod.txtLastName.Text = "Forsythe"
      lo_Mod.tbs.SelectedTab = lo_Mod.tabPay
      Application.DoEvents()
      lo_Mod.cboPayFrequency.SelectedIndex = 3
      Assert.Equal(cGenB.FrequencyAsString(cEnum.Frequency.Semimonthly), lo_Mod.cboPayFrequency.Text)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.False(lo_Mod.Visible)

      ' Employee Selection, Modify: the Pay page shows Semimonthly again.
      lo_Sel = RenbeTix.frmEmSel.DefInstance
      lo_Sel.lst.SelectedIndex = lo_Sel.lst.Items.Cast(Of Object)().ToList().FindIndex(Function(i) lo_Sel.lst.GetItemText(i).Contains("Forsythe"))
      lo_Sel.btnModify.PerformClick()
      Application.DoEvents()
      lo_Mod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      lo_Mod.tbs.SelectedTab = lo_Mod.tabPay
      Application.DoEvents()
      Assert.Equal(3, lo_Mod.cboPayFrequency.SelectedIndex)
      lo_Mod.btnCancel.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Dim li_IdEm As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aEm WHERE LastName = 'Forsythe'"))
    Dim lo_Py As New N06S.clsPy(#1/15/2026#, #1/1/2026#, #1/15/2026#, li_IdEm)
    Assert.Equal(24, CInt(lo_Py.Frequency))
  End Sub

  <Fact>
  Public Sub LeaveTypeListModifiesADefaultLeaveTypeWithItsUseMethod()
    StartWithCompany("Quillwort Garden Supply")
    Using lo_Watch As New DialogWatch
      ' Setup > Company > Leave Type List, Modify on a new company's Vacation Leave: its use
      ' method (by hours, as a new leave type's too) is one the form lists, so OK saves the change.
      RenbeTix.modMain.fMain.mnuSetupLv.PerformClick()
      Application.DoEvents()
      Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.CoLv)
      Assert.True(lo_List.Visible)
      lo_List.lst.SelectedIndex = lo_List.lst.Items.Cast(Of RenbeTix.Support.cListItem)().ToList().FindIndex(Function(i) i.Display.Trim() = "Vacation Leave")
      Dim ls_Use As String = ""
      Using lo_On As New OnForm(Of RenbeTix.frmCoLvMod)(Sub(f)
                                                          ls_Use = f.cboUse.Text
                                                          f.txtShortTitle.Text = "Holiday"
                                                          f.btnOK.PerformClick()
                                                        End Sub)
        lo_List.btnModify.PerformClick()
        Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "Lv: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
      End Using
      Assert.Equal("By Hours Entered", ls_Use)
      Assert.Equal("Holiday", CStr(ActivitiesMenuTests.Scalar("SELECT ShortTitle FROM aCoLv WHERE Title = 'Vacation Leave'")))
      Assert.Equal(CInt(New N06S.clsCoLv().UseCalculation), CInt(ActivitiesMenuTests.Scalar("SELECT UseCalculation FROM aCoLv WHERE Title = 'Vacation Leave'")))
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' The deduction windows name every calculation they offer: the company tax and deduction windows, and an
  ''' employee's deduction window (as tech support sees it, with the department and job rate kinds). A
  ''' deduction set there to "Percent, Department Rate" takes the rate Company Setup gives it for the department.
  ''' </summary>
  <Fact>
  Public Sub TheDeductionWindowsNameTheirCalculationsAndADepartmentRatePercentIsPaid()
    StartWithCompany("Cedar Hollow Mill")
    Dim li_Union As Integer = ActivitiesMenuTests.CoDed("Union Dues")
    Dim lo_Em As N06S.clsEm = ActivitiesMenuTests.NewHourlyEmployee("101", "Lund", 15D, 0, 1, {New KeyValuePair(Of Integer, Decimal)(li_Union, 0D)})
    RenbeTix.modMain.go_Program.TechSupport = True
    Try
      Using lo_Watch As New DialogWatch
        For Each lo_Item In {New With {.Menu = RenbeTix.modMain.fMain.mnuSetupTax, .Factor = RenbeTix.Support.cEnumB.PayrollFactor.Tax},
                             New With {.Menu = RenbeTix.modMain.fMain.mnuSetupDed, .Factor = RenbeTix.Support.cEnumB.PayrollFactor.Deduction}}
          lo_Item.Menu.PerformClick()
          Application.DoEvents()
          Using lo_List As New OnForm(Of RenbeTix.frmCoDedMod)(Sub(f)
                                                               Dim lo_Names = f.cboCalculation.Items.Cast(Of RenbeTix.Support.cListItem)().Select(Function(i) i.Display.Trim()).ToList()
                                                               Assert.True(lo_Names.Count > 0 AndAlso Not lo_Names.Any(Function(n) n = "" OrElse n = "Unknown"), String.Join(" | ", lo_Names))
                                                               f.btnCancel.PerformClick()
                                                             End Sub)
            RenbeTix.frmCoFacSel.DefInstance(lo_Item.Factor).btnAdd.PerformClick()
            Assert.True(lo_List.Done AndAlso lo_List.Error Is Nothing, CStr(lo_List.Error?.Message))
          End Using
        Next
        CloseWindows()

        ' Setup > Employees > Modify > Deductions > Modify: the employee's union dues at the department's percent.
        RenbeTix.modMain.fMain.mnuSetupEmSelection.PerformClick()
        Application.DoEvents()
        Dim lo_Sel As RenbeTix.frmEmSel = RenbeTix.frmEmSel.DefInstance
        lo_Sel.btnFind.PerformClick()
        Application.DoEvents()
        Dim lo_Find As RenbeTix.frmEmFind = Application.OpenForms.OfType(Of RenbeTix.frmEmFind)().Single()
        lo_Find.txtSearch.Text = "Lund"
        lo_Find.btnSearch.PerformClick()
        Application.DoEvents()
        lo_Find.lsv.Items(0).Selected = True
        lo_Find.btnModify.PerformClick()
        Application.DoEvents()
        Dim lo_Mod As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
        lo_Mod.tbs.SelectedTab = lo_Mod.tabDeductions
        Application.DoEvents()
        lo_Mod.lsvDed.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "Union Dues").Selected = True
        Using lo_Ded As New OnForm(Of RenbeTix.frmEmDedMod)(Sub(f)
                                                               Dim lo_Names = f.cboCalculation.Items.Cast(Of RenbeTix.Support.cListItem)().Select(Function(i) i.Display.Trim()).ToList()
                                                               For Each ls_Name As String In {"Federal Formula", "Match Tips", "Hourly, Department Rate", "Hourly, Job Code Rate", "Hourly, Job Class Rate",
                                                                                              "Hourly, Job Category Rate", "Percent, Department Rate", "Percent, Job Code Rate", "Percent, Job Class Rate", "Percent, Job Category Rate"}
                                                                 Assert.True(lo_Names.Contains(ls_Name), ls_Name & ": " & String.Join(" | ", lo_Names))
                                                               Next
                                                               f.cboCalculation.SelectedItem = f.cboCalculation.Items.Cast(Of RenbeTix.Support.cListItem)().Single(Function(i) i.Display = "Percent, Department Rate")
                                                               Assert.Equal("Set in Department Setup", f.txtRate.Text)
                                                               f.btnOK.PerformClick()
                                                             End Sub)
          lo_Mod.btnDedModify.PerformClick()
          Assert.True(lo_Ded.Done AndAlso Not lo_Ded.Failed AndAlso lo_Ded.Error Is Nothing, "Ded: " & String.Join(" | ", lo_Watch.Messages) & " " & CStr(lo_Ded.Error?.Message))
        End Using
        lo_Mod.btnOK.PerformClick()
        Application.DoEvents()
        CloseWindows()

        ' The department window (Company Setup's Jobs page, shown with job costing) lists the union dues; rate 2.
        Using lo_Job As New OnForm(Of RenbeTix.frmCoJobMod)(Sub(f)
                                                               Assert.Equal(1, f.grd.Rows)
                                                               Assert.Equal("Union Dues", f.grd.Row(0).Cell(2).Text)
                                                               f.grd.Row(0).Cell(3).Text = "2"
                                                               f.btnOK.PerformClick()
                                                             End Sub)
          Assert.Equal(DialogResult.OK, New RenbeTix.frmCoJobMod(New N06S.clsCoJob(1, RenbeTix.Support.cEnum.JobType.Department), True).ShowDialog(RenbeTix.modMain.fMain))
          Assert.True(lo_Job.Error Is Nothing, CStr(lo_Job.Error?.Message))
        End Using
        Assert.Empty(lo_Watch.Messages)
      End Using
    Finally
      RenbeTix.modMain.go_Program.TechSupport = False
    End Try
    ' 40 h x 15.00 = 600.00; the dues are 2% of it.
    Dim lo_Py As New N06S.clsPy(PayrollTests.RunPay(lo_Em.Id, #1/6/2006#, 40D), True)
    Assert.Equal(600D, lo_Py.GrossPay)
    Assert.Equal(12D, lo_Py.DedAL.Cast(Of N06S.clsPyDed)().Single(Function(d) d.IdCoDed = li_Union).Amount)
  End Sub

  ''' <summary>
  ''' 1099 mode, Setup > Company > Form 1099 Taxes: Modify on the Federal Income Tax shows its percent
  ''' and 25 % rate, and a changed rate is saved where the payment takes it; Add saves a new tax.
  ''' </summary>
  <Fact>
  Public Sub TheCompany1099TaxWindowShowsAndSavesTheFederalRateAndAddsATax()
    StartWithCompany("Juniper Ridge Leasing")
    Dim lo_Main = RenbeTix.modMain.fMain
    lo_Main.mnuMode.PerformClick()
    Application.DoEvents()
    Using lo_Watch As New DialogWatch
      lo_Main.mnuSetup1099Tax.PerformClick()
      Application.DoEvents()
      Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.CoRp)
      Assert.True(lo_List.Visible)
      lo_List.lst.SelectedIndex = lo_List.lst.Items.Cast(Of RenbeTix.Support.cListItem)().ToList().FindIndex(Function(i) i.Display.Trim() = "Federal Income Tax")
      Dim ls_Shown As String = ""
      Using lo_On As New OnForm(Of RenbeTix.frmCoTaxMod)(Sub(f)
                                                           ls_Shown = f.cboCalculation.Text & " " & f.lblRate.Text & " " & f.txtRate.Text
                                                           f.txtRate.Text = "20"
                                                           f.btnOK.PerformClick()
                                                         End Sub)
        lo_List.btnModify.PerformClick()
        Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "Fed: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
      End Using
      Assert.Equal("Percent of Compensation Rate: 25.00", ls_Shown)
      Dim li_Fed As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoTax WHERE Title = 'Federal Income Tax'"))
      Assert.Equal(20D, New N06S.clsPaTax(li_Fed, 0, True).Rate)

      Dim li_Count As Integer = lo_List.lst.Items.Count
      Using lo_On As New OnForm(Of RenbeTix.frmCoTaxMod)(Sub(f)
                                                           f.txtTitle.Text = "County Levy"
                                                           f.txtRate.Text = "1.5"
                                                           f.btnOK.PerformClick()
                                                         End Sub)
        lo_List.btnAdd.PerformClick()
        Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "Add: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
      End Using
      Assert.Equal(li_Count + 1, lo_List.lst.Items.Count)
      Assert.Equal(1.5D, CDec(ActivitiesMenuTests.Scalar("SELECT Rate FROM aCoTax WHERE Title = 'County Levy'")))
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' 1099 mode, Setup > Company > Form 1099 Taxes > Add saves a new tax; Recipients > Taxes > Add
  ''' offers it to a new 1099-INT and a new 1099-R recipient, who keep it.
  ''' </summary>
  <Fact>
  Public Sub ANewCompany1099TaxIsOfferedToIntAndRRecipients()
    StartWithCompany("Heron Bay Consulting")
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuSetup1099Tax.PerformClick()
      Application.DoEvents()
      Using lo_On As New OnForm(Of RenbeTix.frmCoTaxMod)(Sub(f)
                                                           f.txtTitle.Text = "County Levy"
                                                           f.txtRate.Text = "1.5"
                                                           f.btnOK.PerformClick()
                                                         End Sub)
        RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.CoRp).btnAdd.PerformClick()
        Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "Add: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      For Each li_FormType As Integer In {2, 3}
        Dim lo_Mod As RenbeTix.frmRcMod = AddRecipient(li_FormType, "Achterberg")
        ClickTab(lo_Mod.tbs, lo_Mod.tabTaxes)
        Using lo_Pick As New OnForm(Of RenbeTix.frmRcFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "County Levy"))
          lo_Mod.btnTaxAdd.PerformClick()
          Assert.True(lo_Pick.Done AndAlso Not lo_Pick.Failed AndAlso lo_Pick.Error Is Nothing, "Tax: " & String.Join(" | ", lo_Watch.Messages))
        End Using
        lo_Mod.btnOK.PerformClick()
        Application.DoEvents()
      Next
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal(2, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aRcTax INNER JOIN aCoTax ON aRcTax.IdCoTax = aCoTax.Id WHERE aCoTax.Title = 'County Levy'")))
  End Sub

  <Fact>
  Public Sub CheckingAccountFormWarnsOfABlankNextCheckNumberAndSavesNothing()
    StartWithCompany("Sorrel Creek Grain")
    Using lo_Watch As New DialogWatch
      ' Setup > Company > Checking Account List, Add: with the next check number cleared, OK warns
      ' and keeps the form open; Cancel then leaves without saving (No to the save question).
      lo_Watch.Answer = DialogResult.No
      RenbeTix.modMain.fMain.mnuSetupCkAct.PerformClick()
      Application.DoEvents()
      Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.CoCkAct)
      Dim li_Count As Integer = lo_List.lst.Items.Count
      Using lo_On As New OnForm(Of RenbeTix.frmCkActMod)(Sub(f)
                                                           f.txtTitle.Text = "Grain Elevator Account"
                                                           f.txtNextNumber.Text = ""
                                                           f.btnOK.PerformClick()
                                                           Assert.True(f.Visible)
                                                           f.btnCancel.PerformClick()
                                                         End Sub)
        lo_List.btnAdd.PerformClick()
        Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "CkAct: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
      End Using
      Assert.Contains("Invalid Next Number: The next check number must be a number.", lo_Watch.Messages)
      Assert.Equal(li_Count, lo_List.lst.Items.Count)
      Assert.Equal(0, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aCkAct WHERE Title = 'Grain Elevator Account'")))
    End Using
  End Sub

  <Fact>
  Public Sub CompanySetupAsksToSaveAChangeMadeOnlyOnTheSettingsPage()
    StartWithCompany("Sycamore Ridge Press")
    Using lo_Watch As New DialogWatch
      ' A first visit gives the company the state its Save needs.
      RenbeTix.modMain.fMain.mnuSetupCoSetup.PerformClick()
      Application.DoEvents()
      Dim lo_Form As RenbeTix.frmCoMod = RenbeTix.frmCoMod.DefInstance
      lo_Form.tbs.SelectedTab = lo_Form.tabAddress
      Application.DoEvents()
      lo_Form.usrAddressState.Text = "VT"
      lo_Form.txtAddressPostalCode.Text = "05602"
      lo_Form.tbs.SelectedTab = lo_Form.tabFederal
      Application.DoEvents()
      lo_Form.txtFederalEIN.Text = "03-1234567"
      lo_Form.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)

      ' Only the Backup box is changed, then Cancel; Yes to the save prompt.
      RenbeTix.modMain.fMain.mnuSetupCoSetup.PerformClick()
      Application.DoEvents()
      Dim lo_Again As RenbeTix.frmCoMod = RenbeTix.frmCoMod.DefInstance
      lo_Again.tbs.SelectedTab = lo_Again.tabFederal
      lo_Again.tbs.SelectedTab = lo_Again.tabSettings
      Application.DoEvents()
      Dim lb_Backup As Boolean = Not lo_Again.chkSettingsBackup.Checked
      lo_Again.chkSettingsBackup.Checked = lb_Backup
      lo_Watch.Answer = DialogResult.Yes
      lo_Again.btnCancel.PerformClick()
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("Do you want to save the changes?"))
      Assert.False(lo_Again.Visible)
      Assert.Equal(CStr(lb_Backup), RenbeTix.modMain.go_Company.GetSetting("Settings", "Backup", ""))
    End Using
  End Sub

  <Fact>
  Public Sub EmployeeSettingsProposeTheNumberAfterTheHighestEmployeeNumber()
    StartWithCompany("Wren Hollow Creamery")
    ActivitiesMenuTests.NewHourlyEmployee("9", "Alvarez", 15D)
    ActivitiesMenuTests.NewHourlyEmployee("10", "Brennan", 15D)
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuSetupEmSettings.PerformClick()
      Application.DoEvents()
      Dim lo_Settings As RenbeTix.frmEmSettings = RenbeTix.frmEmSettings.DefInstance
      Assert.True(lo_Settings.Visible)
      Assert.Equal("11", lo_Settings.txtAutoIncrement.Text)
      lo_Settings.btnCancel.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' A 1099-R recipient's Federal Income Tax window with its rate box emptied: OK is refused with a
  ''' message and the window stays open, instead of the rate's conversion failing.
  ''' Without the frmRcTaxMod fix: CDec("") throws InvalidCastException in OK, lo_Tax.Error is set
  ''' and the first Assert fails.
  ''' </summary>
  <Fact>
  Public Sub ARecipientsTaxWindowRefusesAnEmptyRate()
    StartWithCompany("Tern Island Charters")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuMode.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmRcMod = AddRecipient(3, "Okonkwo")
      ClickTab(lo_Mod.tbs, lo_Mod.tabTaxes)
      Using lo_Pick As New OnForm(Of RenbeTix.frmRcFacSel)(Sub(f) PickAndOK(f.lst, f.btnOK, "Federal Income Tax"))
        lo_Mod.btnTaxAdd.PerformClick()
        Assert.True(lo_Pick.Done AndAlso Not lo_Pick.Failed, "Tax: " & String.Join(" | ", lo_Watch.Messages))
      End Using
      lo_Mod.lsvTax.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "Federal Income Tax").Selected = True
      Dim lb_StillOpen As Boolean
      Using lo_Tax As New OnForm(Of RenbeTix.frmRcTaxMod)(Sub(f)
                                                             f.txtRate.Text = ""
                                                             f.btnOK.PerformClick()
                                                             lb_StillOpen = f.Visible
                                                             f.btnCancel.PerformClick()
                                                           End Sub)
        lo_Mod.btnTaxModify.PerformClick()
        Assert.True(lo_Tax.Done AndAlso lo_Tax.Error Is Nothing, "Tax window: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_Tax.Error Is Nothing, "", lo_Tax.Error.ToString()))
      End Using
      Assert.True(lb_StillOpen)
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("Please enter a number."))
      ' The rate the recipient had stays.
      Assert.Equal("25.00%", lo_Mod.lsvTax.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "Federal Income Tax").SubItems(1).Text)
    End Using
  End Sub

  ''' <summary>
  ''' A new 1099-MISC recipient's Compensations tab with no row selected (the user clicked the list's
  ''' empty space): Delete does nothing instead of failing.
  ''' Without the frmRcMod.TabHandlers guard: btnCmpDelete_Click reads SelectedItems(0) of an empty selection and
  ''' PerformClick throws ArgumentOutOfRangeException.
  ''' </summary>
  <Fact>
  Public Sub ARecipientsCompensationDeleteWithNoRowSelectedDoesNothing()
    StartWithCompany("Heron Bay Consulting")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuMode.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmRcMod = AddRecipient(0, "Achterberg")
      ClickTab(lo_Mod.tbs, lo_Mod.tabCompensations)
      Dim li_Rows As Integer = lo_Mod.lsvCmp.Items.Count
      Assert.True(li_Rows > 0)
      Assert.True(lo_Mod.btnCmpDelete.Enabled)
      For Each lo_Row As ListViewItem In lo_Mod.lsvCmp.Items
        lo_Row.Selected = False
      Next
      lo_Mod.btnCmpDelete.PerformClick()
      Application.DoEvents()
      Assert.Empty(Application.OpenForms.OfType(Of RenbeTix.frmRcFacDel)())
      Assert.Equal(li_Rows, lo_Mod.lsvCmp.Items.Count)
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' Employee window, Taxes, Delete on Social Security - Employee with "all employees", answered No at
  ''' the critical-tax warning: both employees keep it.
  ''' </summary>
  <Fact>
  Public Sub ACriticalTaxKeptAtItsWarningIsNotDeletedFromTheOtherEmployees()
    StartWithCompany("Tamarack Mill")
    TaxReportsTests.PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {})
    TaxReportsTests.PayEmployee("102", "Lindqvist", "234-56-7890", 15D, New Date() {})
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.No}
      RenbeTix.modMain.fMain.mnuSetupEmSelection.PerformClick()
      Application.DoEvents()
      RenbeTix.frmEmSel.DefInstance.lst.SelectedIndex = 0
      RenbeTix.frmEmSel.DefInstance.btnModify.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmEmMod = Application.OpenForms.OfType(Of RenbeTix.frmEmMod)().Single()
      lo_Mod.tbs.SelectedTab = lo_Mod.tabTaxes
      Application.DoEvents()
      lo_Mod.lsvTax.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Trim() = "Social Security - Employee").Selected = True
      CheckTests.WhenShown(Of RenbeTix.frmEmFacDel)(Sub(f)
                                                      f.rdoAll.Checked = True
                                                      f.btnOK.PerformClick()
                                                    End Sub, lo_Failures)
      lo_Mod.btnTaxDelete.PerformClick()
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.StartsWith("Deleting Critical Tax"))
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal(2, CInt(ActivitiesMenuTests.Scalar("SELECT COUNT(*) FROM aEmDed INNER JOIN aCoDed ON aEmDed.IdCoDed = aCoDed.Id WHERE aCoDed.Title = 'Social Security - Employee'")))
  End Sub

  ''' <summary>
  ''' 1099 mode, Setup > Company > Form 1099 Taxes > Add with the deposit line a new tax starts on
  ''' (line 1) made inactive: no line is chosen in the window, and OK saves the tax on that line.
  ''' </summary>
  <Fact>
  Public Sub ANewCompany1099TaxIsSavedWithNoDepositLineChosen()
    StartWithCompany("Larch Point Rentals")
    ActivitiesMenuTests.Scalar("UPDATE aCoDpoLine SET Status = ? WHERE Id = 1", CInt(RenbeTix.Support.cEnum.Status.Inactive))
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.mnuSetup1099Tax.PerformClick()
      Application.DoEvents()
      Dim lb_NoLine As Boolean = False
      Using lo_On As New OnForm(Of RenbeTix.frmCoTaxMod)(Sub(f)
                                                           lb_NoLine = f.cboDeposit.SelectedItem Is Nothing
                                                           f.txtTitle.Text = "County Levy"
                                                           f.txtRate.Text = "1.5"
                                                           f.btnOK.PerformClick()
                                                         End Sub)
        RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.CoRp).btnAdd.PerformClick()
        Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, "Add: " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
      End Using
      Assert.True(lb_NoLine)
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal(1, CInt(ActivitiesMenuTests.Scalar("SELECT IdCoDpoLine FROM aCoTax WHERE Title = 'County Levy'")))
  End Sub

End Class
