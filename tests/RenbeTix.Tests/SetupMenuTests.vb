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
  Private Shared Sub StartWithCompany(ByVal as_Name As String)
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
  Private NotInheritable Class OnForm(Of T As Form)
    Implements IDisposable
    Private WithEvents mo_Timer As New Timer With {.Interval = 100}
    Private ReadOnly mo_Action As Action(Of T)
    Public Done As Boolean
    Public Failed As Boolean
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
                                                  Finally
                                                    ' A form its own OK left open is closed, so the test fails instead of waiting.
                                                    If lo_Found.Visible Then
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

  Private Shared Function Scalar(ByVal as_Sql As String) As Object
    Return New System.Data.OleDb.OleDbCommand(as_Sql, RenbeTix.modMain.go_Company.Connection).ExecuteScalar()
  End Function

  <Fact>
  Public Sub IncomeTaxAndDeductionListsAddAnItemEach()
    StartWithCompany("Alder Street Bakery")
    Using lo_Watch As New DialogWatch
      ' Setup > Company > Income List: Add opens the income form; OK saves it into the list.
      RenbeTix.modMain.fMain.mnuSetupInc.PerformClick()
      Application.DoEvents()
      Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(RenbeTix.Support.cEnumB.PayrollFactor.Income)
      Assert.True(lo_List.Visible)
      Dim li_Count As Integer = lo_List.lst.Items.Count
      Using New OnForm(Of RenbeTix.frmCoIncMod)(Sub(f)
                                                  f.txtTitle.Text = "Harvest Bonus"
                                                  f.txtAbbreviation.Text = "HBON"
                                                  ' A new income starts subject to both federal withholding and its fixed-rate
                                                  ' pair, which the form refuses; the user leaves the fixed rate out.
                                                  For li_Item As Integer = 0 To f.lst.Items.Count - 1
                                                    If f.lst.Items(li_Item).ToString().Contains("Fixed") OrElse CType(f.lst.Items(li_Item), RenbeTix.Support.cListItem).Display.Contains("Fixed") Then f.lst.SetItemChecked(li_Item, False)
                                                  Next
                                                  f.btnOK.PerformClick()
                                                End Sub)
        lo_List.btnAdd.PerformClick()
      End Using
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(li_Count + 1, lo_List.lst.Items.Count)
      Assert.Equal("1 income", CInt(Scalar("SELECT COUNT(*) FROM aCoInc WHERE Title = 'Harvest Bonus'")) & " income")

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
        Assert.Equal("1 " & ls_Title, CInt(Scalar("SELECT COUNT(*) FROM aCoDed WHERE Title = '" & ls_Title & "'")) & " " & ls_Title)
      Next
      Assert.Empty(lo_Watch.Messages)
    End Using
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
      Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM aEm WHERE FirstName = 'Odalys'")))

      lo_Mod.txtLastName.Text = "Verhoeven"
      lo_Watch.Messages.Clear()
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aEm WHERE LastName = 'Verhoeven' AND FirstName = 'Odalys'")))
    End Using
  End Sub

End Class
