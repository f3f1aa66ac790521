Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports N06S

''' <summary>
''' 014 N06P, the Activities menu: payroll entry (frmPySel, frmPyMod), timesheets, deposits, checks,
''' direct deposit and 1099 payments, driven from the running main window the way its handlers
''' open them, and checked in the company database.
''' </summary>
Public Class ActivitiesMenuTests
  Implements IDisposable

  Private Shared ReadOnly md_PayDate As Date = #1/13/2006#

  Public Sub New()
    SetupMenuTests.CloseWindows()
  End Sub

  ''' <summary>The windows a test leaves are put away while its company is still open.</summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    SetupMenuTests.CloseWindows()
  End Sub

  ''' <summary>
  ''' The main program behind the activation check with a new Jet company made by frmCoNew_JET's OK.
  ''' </summary>
  Private Shared Sub StartWithCompany(ByVal as_Name As String)
    SetupMenuTests.StartWithCompany(as_Name)
    ' The company setup window that a new company opens (Setup's job) is put away unsaved.
    SetupMenuTests.CloseWindows()
  End Sub

  Friend Shared Function Scalar(ByVal as_Sql As String, ByVal ParamArray ao_Values() As Object) As Object
    Dim lo_Cmd As New OleDbCommand(as_Sql, RenbeTix.modMain.go_Company.Connection)
    For Each lo_Value As Object In ao_Values
      lo_Cmd.Parameters.AddWithValue("@p" & lo_Cmd.Parameters.Count, lo_Value)
    Next
    Return lo_Cmd.ExecuteScalar()
  End Function

  ''' <summary>The company deduction that 008 writes with this anchor, or with this title.</summary>
  Friend Shared Function CoDed(ByVal ae_Anchor As cEnum.DedAnchor) As Integer
    Return CInt(Scalar("SELECT Id FROM aCoDed WHERE Anchor = ?", CInt(ae_Anchor)))
  End Function

  Friend Shared Function CoDed(ByVal as_Title As String) As Integer
    Return CInt(Scalar("SELECT Id FROM aCoDed WHERE Title = ?", as_Title))
  End Function

  ''' <summary>
  ''' An hourly employee living in as_State (the company's regular wages at ac_Rate) with federal
  ''' income tax (single, one exemption unless given), social security and Medicare, and the given
  ''' deductions at a fixed amount each (IdCoDed, amount), saved as the employee screens save one.
  ''' </summary>
  Friend Shared Function NewHourlyEmployee(ByVal as_Number As String, ByVal as_Last As String, ByVal ac_Rate As Decimal, _
      Optional ByVal ai_MaritalStatus As Integer = 0, Optional ByVal ai_Exemptions As Integer = 1, _
      Optional ByVal ao_Fixed() As KeyValuePair(Of Integer, Decimal) = Nothing, Optional ByVal as_State As String = "OH") As clsEm
    Dim lo_Em As New clsEm(as_Number, 0, as_State)
    lo_Em.Name.Last = as_Last
    lo_Em.Name.First = "Pat"
    lo_Em.Name.Middle = ""
    For Each lo_Inc As clsEmInc In lo_Em.IncAL
      If lo_Inc.Anchor = cEnum.IncAnchor.RegularWages Then lo_Inc.Rate = ac_Rate
    Next
    ' A new employee starts with the company's federal taxes (priority Always).
    For Each lo_Fed As clsEmDed In lo_Em.DedAL
      If lo_Fed.IdCoDed = CoDed(cEnum.DedAnchor.Fed_Income_Tax) Then lo_Fed.MaritalStatus = ai_MaritalStatus : lo_Fed.ExemptionsA = ai_Exemptions
    Next
    For Each lo_Pair As KeyValuePair(Of Integer, Decimal) In If(ao_Fixed, {})
      Dim lo_Ded As New clsEmDed(0, lo_Pair.Key)
      lo_Ded.Basis = lo_Pair.Value
      lo_Em.DedAL.Add(lo_Ded)
    Next
    lo_Em.Save()
    Return lo_Em
  End Function

  Private Shared Function Field(ByVal ao_Object As Object, ByVal as_Name As String) As Object
    Return ao_Object.GetType().GetField(as_Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ao_Object)
  End Function

  Private Shared Sub Invoke(ByVal ao_Object As Object, ByVal as_Name As String, ByVal ParamArray ao_Args() As Object)
    ao_Object.GetType().GetMethod(as_Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(ao_Object, ao_Args)
  End Sub

  ''' <summary>
  ''' Types the hours into the regular wages row of frmPyMod's income grid (or a figure into another
  ''' income's cell), as the grid's editor commits a cell (the cell takes the text, then the form's
  ''' EditComplete handler runs). The cell must be one the grid lets the user edit.
  ''' </summary>
  Private Shared Sub EnterHours(ByVal ao_Form As RenbeTix.frmPyMod, ByVal ac_Hours As Decimal, _
      Optional ByVal ae_Anchor As cEnum.IncAnchor = cEnum.IncAnchor.RegularWages, Optional ByVal ai_Column As Integer = 1)
    Dim lo_Py As clsPy = DirectCast(Field(ao_Form, "mo_Py"), clsPy)
    Dim li_Index As Integer = -1
    For Each lo_Inc As clsPyInc In lo_Py.IncAL
      If lo_Inc.Anchor = ae_Anchor Then li_Index = lo_Inc.Index
    Next
    For li_Row As Integer = 0 To ao_Form.grdInc.Rows - 1
      If ao_Form.grdInc.Row(li_Row).Cell(4).Text = CStr(li_Index) Then
        Assert.Equal(cEnumB.EditStatus.Normal, ao_Form.grdInc.Row(li_Row).Cell(ai_Column).EditStatus)
        ao_Form.grdInc.Row(li_Row).Cell(ai_Column).Text = CStr(ac_Hours)
        Invoke(ao_Form, "grdInc_EditComplete", li_Row, ai_Column)
        Return
      End If
    Next
    Throw New Xunit.Sdk.XunitException("no " & ae_Anchor.ToString() & " row in the income grid")
  End Sub

  Private Shared Function OpenForm(Of T As Form)() As T
    For Each lo_Form As Form In Application.OpenForms
      If TypeOf lo_Form Is T AndAlso lo_Form.Visible Then Return DirectCast(lo_Form, T)
    Next
    Throw New Xunit.Sdk.XunitException("no open " & GetType(T).Name)
  End Function

  ''' <summary>
  ''' Activities > Enter Payroll Data for two employees on one pay date: frmPySel lists both, Enter
  ''' Payroll Data opens frmPyMod for the two, hours go into the income grid, clsPy.Calculate gives
  ''' gross, federal income tax, social security, Medicare and net, Next saves the first and OK the
  ''' second; frmPySel then lists both with records, and opening one shows the saved figures again.
  ''' </summary>
  Friend Shared Function EnterPayrollForTwo(Optional ByVal ao_Setup As Action(Of clsEm) = Nothing, _
      Optional ByVal ao_Typed As Action(Of RenbeTix.frmPyMod) = Nothing) As Integer()
    Dim lo_A As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Dim lo_B As clsEm = NewHourlyEmployee("2", "Brennan", 20D)
    If ao_Setup IsNot Nothing Then
      ao_Setup(lo_A)
      ao_Setup(lo_B)
    End If

    MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
    Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
    lo_Sel.dtpPayDate.Value = md_PayDate
    lo_Sel.dtpBeginDate.Value = md_PayDate.AddDays(-6)
    lo_Sel.dtpEndDate.Value = md_PayDate
    Invoke(lo_Sel, "Fill")
    Assert.Equal(2, lo_Sel.lstToBePaid.Items.Count)
    lo_Sel.lstToBePaid.SetSelected(0, True)
    lo_Sel.lstToBePaid.SetSelected(1, True)
    lo_Sel.btnEnterData.PerformClick()
    Application.DoEvents()

    Dim lo_Mod As RenbeTix.frmPyMod = OpenForm(Of RenbeTix.frmPyMod)()
    Assert.Contains("Alvarez", lo_Mod.txtEmployee.Text)
    EnterHours(lo_Mod, 40D)
    Dim lo_Py As clsPy = DirectCast(Field(lo_Mod, "mo_Py"), clsPy)
    Assert.Equal(600D, lo_Py.GrossPay)
    If ao_Typed IsNot Nothing Then ao_Typed(lo_Mod)
    lo_Mod.btnNext.PerformClick()
    Application.DoEvents()
    Assert.Contains("Brennan", lo_Mod.txtEmployee.Text)
    EnterHours(lo_Mod, 30D)
    If ao_Typed IsNot Nothing Then ao_Typed(lo_Mod)
    lo_Mod.btnOK.PerformClick()
    Application.DoEvents()
    Assert.True(lo_Mod.IsDisposed OrElse Not lo_Mod.Visible)

    Dim li_A As Integer = CInt(Scalar("SELECT Id FROM aPy WHERE IdEm = ?", lo_A.Id))
    Dim li_B As Integer = CInt(Scalar("SELECT Id FROM aPy WHERE IdEm = ?", lo_B.Id))
    Return New Integer() {li_A, li_B}
  End Function

  Private Shared Function Ded(ByVal ao_Py As clsPy, ByVal ae_Anchor As cEnum.DedAnchor) As Decimal
    Dim li_Id As Integer = CoDed(ae_Anchor)
    For Each lo_Ded As clsPyDed In ao_Py.DedAL
      If lo_Ded.IdCoDed = li_Id Then Return lo_Ded.Amount
    Next
    Throw New Xunit.Sdk.XunitException("no deduction " & ae_Anchor.ToString())
  End Function

  <Fact>
  Public Sub PayrollForTwoEmployeesIsEnteredCalculatedSavedAndShownAgain()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      Dim la_Ids As Integer() = EnterPayrollForTwo()

      ' 40 h x 15.00 and 30 h x 20.00; social security 6.2%, Medicare 1.45%; 2006 federal
      ' percentage method, weekly, single, one exemption: (600 x 52 - 3,300) = 27,900 a year,
      ' 735.00 + 15% of 17,900 = 3,420.00 / 52 = 65.77.
      Dim lo_A As New clsPy(la_Ids(0), True)
      Assert.Equal(md_PayDate, lo_A.PayDate)
      Assert.Equal(600D, lo_A.GrossPay)
      Assert.Equal(37.2D, Ded(lo_A, cEnum.DedAnchor.Employee_Social_Security))
      Assert.Equal(8.7D, Ded(lo_A, cEnum.DedAnchor.Employee_Medicare))
      Assert.Equal(65.77D, Ded(lo_A, cEnum.DedAnchor.Fed_Income_Tax))
      Assert.Equal(600D - 37.2D - 8.7D - 65.77D, lo_A.NetPay)
      Dim lo_B As New clsPy(la_Ids(1), True)
      Assert.Equal(600D, lo_B.GrossPay)
      Assert.Equal(lo_A.NetPay, lo_B.NetPay)

      ' The selection form lists both with records now; opening one shows the saved pay again.
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      Invoke(lo_Sel, "Fill")
      Assert.Equal(0, lo_Sel.lstToBePaid.Items.Count)
      Assert.Equal(2, lo_Sel.lstWithRecords.Items.Count)
      Dim lo_Again As New RenbeTix.frmPyMod(New ArrayList From {lo_Sel.lstWithRecords.Items(0)}, md_PayDate, md_PayDate, md_PayDate)
      RenbeTix.modMain.go_FormStack.Push(lo_Sel)
      lo_Again.Show()
      lo_Again.FirstTry()
      Application.DoEvents()
      Assert.Contains("Alvarez", lo_Again.txtEmployee.Text)
      Assert.Equal(la_Ids(0), CInt(lo_Again.txtId.Text))
      Assert.Equal(600D, DirectCast(Field(lo_Again, "mo_Py"), clsPy).GrossPay)
      lo_Again.Close()
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>Enter Payroll Data for two employees: Next, then Back shows the first employee again in the same window.</summary>
  <Fact>
  Public Sub BackInThePayrollWindowShowsThePreviousEmployeeAgain()
    StartWithCompany("Juniper Landscaping")
    NewHourlyEmployee("1", "Alvarez", 15D)
    NewHourlyEmployee("2", "Brennan", 20D)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      lo_Sel.lstToBePaid.SetSelected(1, True)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPyMod = OpenForm(Of RenbeTix.frmPyMod)()
      lo_Mod.btnNext.PerformClick()
      Application.DoEvents()
      Assert.Contains("Brennan", lo_Mod.txtEmployee.Text)
      lo_Mod.btnBack.PerformClick()
      Application.DoEvents()
      Assert.True(lo_Mod.Visible)
      Assert.Contains("Alvarez", lo_Mod.txtEmployee.Text)
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>Enter Payroll Data on a date before the employee's last pay: Continue in the question goes on to the new pay.</summary>
  <Fact>
  Public Sub APayBeforeTheEmployeesLastPayDateIsEnteredAfterContinue()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Dim lo_Last As New clsPy(md_PayDate.AddDays(7), md_PayDate, md_PayDate.AddDays(7), lo_Em.Id)
    lo_Last.Calculate(True)
    lo_Last.Save()
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      CheckTests.WhenShown(Of RenbeTix.frmPyModSequence)(Sub(f) f.btnContinue.PerformClick(), lo_Failures)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Assert.Contains("Alvarez", OpenForm(Of RenbeTix.frmPyMod)().txtEmployee.Text)
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
  End Sub

  ''' <summary>With Tab on Enter set, Enter in the payroll selection's pay date is taken as a Tab.</summary>
  <Fact>
  Public Sub EnterInThePayrollPayDateMovesOnWhenTheUserTabsOnEnter()
    StartWithCompany("Juniper Landscaping")
    RenbeTix.modMain.go_User.Setting_TabOnEnter = True
    Try
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      lo_Sel.dtpPayDate.Focus()
      Dim lo_Key As New KeyPressEventArgs(ChrW(13))
      Invoke(lo_Sel, "dtpPayDate_KeyPress", lo_Sel.dtpPayDate, lo_Key)
      Application.DoEvents()
      Assert.True(lo_Key.Handled)
    Finally
      RenbeTix.modMain.go_User.Setting_TabOnEnter = False
    End Try
  End Sub

  ''' <summary>
  ''' In 1099 mode, a saved payment opened again from the list's existing records (Modify), a check
  ''' number typed, Delete: the delete choice's Delete marks the payment deleted.
  ''' </summary>
  <Fact>
  Public Sub AForm1099PaymentWithACheckNumberIsDeletedThroughTheDeleteChoice()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.Save()
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuMode)
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      OpenForm(Of RenbeTix.frmPaMod)().btnOK.PerformClick()
      Application.DoEvents()
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstWithRecords.SetSelected(0, True)
      CheckTests.WhenShown(Of RenbeTix.frmPaSelExisting)(Sub(f) f.btnModify.PerformClick(), lo_Failures)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPaMod = OpenForm(Of RenbeTix.frmPaMod)()
      lo_Mod.txtCheckNumber.Text = "1001"
      CheckTests.WhenShown(Of RenbeTix.frmPaModDelete)(Sub(f) f.btnDelete.PerformClick(), lo_Failures)
      lo_Mod.btnDelete.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal(CInt(cEnum.Status.Deleted), CInt(Scalar("SELECT Status FROM aPa")))
  End Sub

  ''' <summary>
  ''' Activities > Enter Form 1099 Data for a new MISC recipient: a 500.00 payment with check number
  ''' 1001 is saved, then the pay date's list with it chosen and frmPaSelExisting answered with
  ''' ao_Action.
  ''' </summary>
  Private Shared Sub OpenSavedForm1099PaymentWithCheck(ByVal ao_Action As Action(Of RenbeTix.frmPaSelExisting))
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.Save()
    Dim lo_Mod As RenbeTix.frmPaMod = OpenNewPayment(md_PayDate)
    Dim lo_Sel As RenbeTix.frmPaSel = Application.OpenForms.OfType(Of RenbeTix.frmPaSel)().Single()
    TypePayment(lo_Mod, 500D)
    lo_Mod.txtCheckNumber.Text = "1001"
    lo_Mod.btnOK.PerformClick()
    Application.DoEvents()
    Invoke(lo_Sel, "Fill")
    lo_Sel.lstWithRecords.SetSelected(0, True)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmPaSelExisting)(ao_Action, lo_Failures)
    lo_Sel.btnEnterData.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
  End Sub

  ''' <summary>
  ''' Activities > Enter Form 1099 Data > a saved payment with a check number > Void, answered Yes:
  ''' the payment is stored void (the status the void register reads) under its check number.
  ''' </summary>
  <Fact>
  Public Sub AVoidedForm1099PaymentIsStoredVoid()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      OpenSavedForm1099PaymentWithCheck(Sub(f) f.btnVoid.PerformClick())
      Assert.Equal(CInt(cEnumB.RecordStatus.Void), CInt(Scalar("SELECT Status FROM aPa")))
      Assert.Equal(1001, CInt(Scalar("SELECT CheckNumber FROM aPa")))
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Enter Form 1099 Data > a saved 500.00 payment with check number 1001 > Modify >
  ''' Delete, the delete choice's Void: the payment is stored void with its amount and check number,
  ''' and a payment on the next pay date counts nothing of it in its year to date.
  ''' </summary>
  <Fact>
  Public Sub AForm1099PaymentIsVoidedThroughItsWindowsDeleteChoice()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      OpenSavedForm1099PaymentWithCheck(Sub(f) f.btnModify.PerformClick())
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPaModDelete)(Sub(f) f.btnVoid.PerformClick(), lo_Failures)
      OpenForm(Of RenbeTix.frmPaMod)().btnDelete.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Equal(CInt(cEnumB.RecordStatus.Void), CInt(Scalar("SELECT Status FROM aPa")))
      Assert.Equal(1001, CInt(Scalar("SELECT CheckNumber FROM aPa")))
      Assert.Equal(500D, CDec(Scalar("SELECT GrossPay FROM aPa")))
      Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
      lo_Sel.dtpPayDate.Value = md_PayDate.AddDays(14)
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Assert.Equal("0.00", OpenForm(Of RenbeTix.frmPaMod)().lblSumCmpYTD.Text)
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Enter Form 1099 Data > a saved 500.00 payment with a check number > Void and
  ''' Modify: frmPaMod shows the year to date with the payment once, 300.00 typed and OK keep the
  ''' old payment as a void under its check number and save a new active payment of 300.00.
  ''' </summary>
  <Fact>
  Public Sub AVoidedAndModifiedForm1099PaymentKeepsTheVoidAndSavesANewActivePayment()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      OpenSavedForm1099PaymentWithCheck(Sub(f) f.btnVoidAndModify.PerformClick())
      Dim lo_Mod As RenbeTix.frmPaMod = OpenForm(Of RenbeTix.frmPaMod)()
      Assert.Equal("500.00", lo_Mod.lblSumCmpYTD.Text)
      TypePayment(lo_Mod, 300D)
      Assert.Equal("300.00", lo_Mod.lblSumCmpYTD.Text)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(CInt(cEnumB.RecordStatus.Void), CInt(Scalar("SELECT Status FROM aPa WHERE CheckNumber = ?", 1001)))
      Assert.Equal(500D, CDec(Scalar("SELECT GrossPay FROM aPa WHERE CheckNumber = ?", 1001)))
      Assert.Equal(CInt(cEnum.Status.Active), CInt(Scalar("SELECT Status FROM aPa WHERE CheckNumber = ?", -1)))
      Assert.Equal(300D, CDec(Scalar("SELECT GrossPay FROM aPa WHERE CheckNumber = ?", -1)))
      Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM aPa")))
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Enter Payroll Data > a saved pay > Modify (frmPySelExisting): frmPyMod shows the
  ''' year to date with the 600.00 pay once, 30 hours instead of 40 and OK save the pay as 450.00, and
  ''' it stays an active pay that the pay date's list still shows.
  ''' </summary>
  <Fact>
  Public Sub AModifiedPayIsSavedWithItsNewAmountAndCountsOnceInItsYearToDate()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      Dim la_Ids As Integer() = EnterPayrollForTwo()
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstWithRecords.SetSelected(0, True)
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPySelExisting)(Sub(f) f.btnModify.PerformClick(), lo_Failures)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Dim lo_Mod As RenbeTix.frmPyMod = OpenForm(Of RenbeTix.frmPyMod)()
      Assert.Contains("Alvarez", lo_Mod.txtEmployee.Text)
      Assert.Equal("600.00", lo_Mod.lblSumIncYTD.Text)
      EnterHours(lo_Mod, 30D)
      Assert.Equal("450.00", lo_Mod.lblSumIncYTD.Text)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Invoke(lo_Sel, "Fill")
      Assert.Equal(2, lo_Sel.lstWithRecords.Items.Count)
      Assert.Equal(CInt(cEnum.Status.Active), CInt(Scalar("SELECT Status FROM aPy WHERE Id = ?", la_Ids(0))))
      Assert.Equal(450D, CDec(Scalar("SELECT GrossPay FROM aPy WHERE Id = ?", la_Ids(0))))
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Enter Payroll Data > a saved pay > Delete (frmPySelExisting), answered Yes: the pay
  ''' is stored as deleted and the pay date's list shows only the other pay.
  ''' </summary>
  <Fact>
  Public Sub ADeletedPayLeavesThePayDatesList()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      Dim la_Ids As Integer() = EnterPayrollForTwo()
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstWithRecords.SetSelected(0, True)
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPySelExisting)(Sub(f) f.btnDelete.PerformClick(), lo_Failures)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Invoke(lo_Sel, "Fill")
      Assert.Equal(1, lo_Sel.lstWithRecords.Items.Count)
      Assert.Equal(CInt(cEnum.Status.Deleted), CInt(Scalar("SELECT Status FROM aPy WHERE Id = ?", la_Ids(0))))
    End Using
  End Sub

  ''' <summary>
  ''' Enter Payroll Data for two employees with check number 1001 typed for the first, then the pay
  ''' date's list with the first pay chosen and frmPySelExisting answered with ao_Action.
  ''' </summary>
  Private Shared Function OpenSavedPayWithCheck(ByVal ao_Action As Action(Of RenbeTix.frmPySelExisting)) As Integer()
    Dim la_Ids As Integer() = EnterPayrollForTwo(ao_Typed:=Sub(f) If f.txtEmployee.Text.Contains("Alvarez") Then f.txtCheckNumber.Text = "1001")
    Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
    Invoke(lo_Sel, "Fill")
    lo_Sel.lstWithRecords.SetSelected(0, True)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmPySelExisting)(ao_Action, lo_Failures)
    lo_Sel.btnEnterData.PerformClick()
    Application.DoEvents()
    Assert.Empty(lo_Failures)
    Return la_Ids
  End Function

  ''' <summary>
  ''' Activities > Enter Payroll Data > a saved pay with a check number > Void (frmPySelExisting),
  ''' answered Yes: the pay is stored void (the status the check and void registers read) under its
  ''' check number, and the pay date's list shows only the other pay.
  ''' </summary>
  <Fact>
  Public Sub AVoidedPayIsStoredVoidAndLeavesThePayDatesList()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      Dim la_Ids As Integer() = OpenSavedPayWithCheck(Sub(f) f.btnVoid.PerformClick())
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      Invoke(lo_Sel, "Fill")
      Assert.Equal(1, lo_Sel.lstWithRecords.Items.Count)
      Assert.Equal(CInt(cEnumB.RecordStatus.Void), CInt(Scalar("SELECT Status FROM aPy WHERE Id = ?", la_Ids(0))))
      Assert.Equal(1001, CInt(Scalar("SELECT CheckNumber FROM aPy WHERE Id = ?", la_Ids(0))))
      Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM aPy")))
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Enter Payroll Data > a saved 600.00 pay with a check number > Void and Modify:
  ''' frmPyMod shows the year to date with the pay once, 30 hours instead of 40 and OK keep the old
  ''' pay as a void under its check number and save a new active pay of 450.00 with no check number.
  ''' </summary>
  <Fact>
  Public Sub AVoidedAndModifiedPayKeepsTheVoidAndSavesANewActivePay()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      Dim la_Ids As Integer() = OpenSavedPayWithCheck(Sub(f) f.btnVoidAndModify.PerformClick())
      Dim lo_Mod As RenbeTix.frmPyMod = OpenForm(Of RenbeTix.frmPyMod)()
      Assert.Contains("Alvarez", lo_Mod.txtEmployee.Text)
      Assert.Equal("600.00", lo_Mod.lblSumIncYTD.Text)
      EnterHours(lo_Mod, 30D)
      Assert.Equal("450.00", lo_Mod.lblSumIncYTD.Text)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      Invoke(lo_Sel, "Fill")
      Assert.Equal(2, lo_Sel.lstWithRecords.Items.Count)
      Assert.Equal(CInt(cEnumB.RecordStatus.Void), CInt(Scalar("SELECT Status FROM aPy WHERE Id = ?", la_Ids(0))))
      Assert.Equal(600D, CDec(Scalar("SELECT GrossPay FROM aPy WHERE Id = ?", la_Ids(0))))
      Assert.Equal(1001, CInt(Scalar("SELECT CheckNumber FROM aPy WHERE Id = ?", la_Ids(0))))
      Dim li_IdEm As Integer = CInt(Scalar("SELECT IdEm FROM aPy WHERE Id = ?", la_Ids(0)))
      Dim li_New As Integer = CInt(Scalar("SELECT Id FROM aPy WHERE IdEm = ? AND Id <> ?", li_IdEm, la_Ids(0)))
      Assert.Equal(CInt(cEnum.Status.Active), CInt(Scalar("SELECT Status FROM aPy WHERE Id = ?", li_New)))
      Assert.Equal(450D, CDec(Scalar("SELECT GrossPay FROM aPy WHERE Id = ?", li_New)))
      Assert.Equal(-1, CInt(Scalar("SELECT CheckNumber FROM aPy WHERE Id = ?", li_New)))
    End Using
  End Sub

  ''' <summary>
  ''' The employer's social security, Medicare and FUTA lines of a pay entered through Enter Payroll
  ''' Data take their share of the wages (the company's incomes feed the company-paid federal taxes)
  ''' and leave the net pay alone.
  ''' </summary>
  <Fact>
  Public Sub EmployerTaxesOfAPayAreCalculated()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      Dim la_Ids As Integer() = EnterPayrollForTwo(
        Sub(ao_Em As clsEm)
          For Each le_Anchor As cEnum.DedAnchor In {cEnum.DedAnchor.Employer_Social_Security, cEnum.DedAnchor.Employer_Medicare, cEnum.DedAnchor.Fed_Unemp_Tax}
            ao_Em.DedAL.Add(New clsEmDed(ao_Em.Id, CoDed(le_Anchor)))
          Next
          ao_Em.Save()
        End Sub)
      ' 600.00 of wages: 6.2%, 1.45% and 0.8%.
      Dim lo_Py As New clsPy(la_Ids(0), True)
      Assert.Equal(37.2D, Ded(lo_Py, cEnum.DedAnchor.Employer_Social_Security))
      Assert.Equal(8.7D, Ded(lo_Py, cEnum.DedAnchor.Employer_Medicare))
      Assert.Equal(4.8D, Ded(lo_Py, cEnum.DedAnchor.Fed_Unemp_Tax))
      Assert.Equal(600D - 37.2D - 8.7D - 65.77D, lo_Py.NetPay)
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' A pay entered through Enter Payroll Data earns the leave its type earns each pay period (4 h)
  ''' and takes the employee's 401(k) at its percent of the wages (5% of 600.00).
  ''' </summary>
  <Fact>
  Public Sub APayEarnsItsLeaveAndTakesThe401kAtItsPercent()
    StartWithCompany("Juniper Landscaping")
    ' Setup > Company > Leave Types: Vacation Leave earned by pay period.
    Dim lo_CoLv As New clsCoLv(CInt(Scalar("SELECT Id FROM aCoLv WHERE Title = 'Vacation Leave'")))
    lo_CoLv.EarnCalculation = cEnum.LvEarnCalculation.PayPeriod
    lo_CoLv.Save()
    Using lo_Watch As New DialogWatch
      Dim la_Ids As Integer() = EnterPayrollForTwo(
        Sub(ao_Em As clsEm)
          Dim lo_Lv As New clsEmLv(ao_Em.Id, lo_CoLv.Id)
          lo_Lv.Rate = 4D
          ao_Em.LvAL.Add(lo_Lv)
          Dim lo_401k As New clsEmDed(ao_Em.Id, CoDed(cEnum.DedAnchor.K401_EmplyDfrd))
          lo_401k.Rate = 5D
          ao_Em.DedAL.Add(lo_401k)
          ao_Em.Save()
        End Sub)
      Dim lo_Py As New clsPy(la_Ids(0), True)
      Assert.Equal(30D, Ded(lo_Py, cEnum.DedAnchor.K401_EmplyDfrd))
      Assert.Equal(4D, lo_Py.LvAL.Cast(Of clsPyLv)().Single(Function(o) o.IdCoLv = lo_CoLv.Id AndAlso o.UseEarn = cEnum.LvUseEarn.Earn).Amount)
      ' Federal income tax sees 600 - 30 = 570: (570 x 52 - 3,300) = 26,340 a year, 735.00 + 15% of
      ' 16,340 = 3,186.00 / 52 = 61.27; social security and Medicare see the 600.00.
      Assert.Equal(600D - 30D - 37.2D - 8.7D - 61.27D, lo_Py.NetPay)
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' The leave grid's Add row in Enter Payroll Data offers the employee's vacation leave and adds a
  ''' used line for it; 8 h typed in that line's Edit window are the pay's leave used, and are saved.
  ''' </summary>
  <Fact>
  Public Sub ALeaveUseAddedInThePayIsItsLeaveUsed()
    StartWithCompany("Juniper Landscaping")
    Dim li_IdCoLv As Integer = CInt(Scalar("SELECT Id FROM aCoLv WHERE Title = 'Vacation Leave'"))
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      Dim la_Ids As Integer() = EnterPayrollForTwo(
        Sub(ao_Em As clsEm)
          ao_Em.LvAL.Add(New clsEmLv(ao_Em.Id, li_IdCoLv))
          ao_Em.Save()
        End Sub,
        Sub(ao_Form As RenbeTix.frmPyMod)
          Dim li_Row As Integer = DirectCast(Field(ao_Form, "mo_Py"), clsPy).LvAL.Count
          CheckTests.WhenShown(Of RenbeTix.frmPyModNewLv)(
            Sub(f)
              Assert.Equal("Vacation Leave", CType(f.lst.SelectedItem, cListItem).Display)
              f.btnOK.PerformClick()
            End Sub, lo_Failures)
          Invoke(ao_Form, "grdLv_ButtonClicked", li_Row)
          Assert.Empty(lo_Failures)
          CheckTests.WhenShown(Of RenbeTix.frmPyLvMod)(
            Sub(f)
              f.txtAmount.Text = "8"
              f.btnOK.PerformClick()
            End Sub, lo_Failures)
          Invoke(ao_Form, "grdLv_ButtonClicked", li_Row)
          Assert.Equal("8.00", ao_Form.lblSumLvUsedRec.Text)
        End Sub)
      Assert.Equal(8D, CDec(Scalar("SELECT SUM(Amount) FROM aPyLv WHERE IdPy = ? AND UseEarn = ?", la_Ids(0), CInt(cEnum.LvUseEarn.Use))))
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' A bonus and a salary typed into their amount cells, pieces of the company's Piece Work and
  ''' sales of a commission at 10% of sales typed in Enter Payroll Data are paid and taxed with the
  ''' wages (the grid lets them be typed and shows them), and the company's 401(k) match, set in the
  ''' employee's deduction window as 50% of another deduction, the employee's 401(k), is half of it;
  ''' union dues at a variable amount are typed in the pay's deduction grid.
  ''' </summary>
  <Fact>
  Public Sub IncomesTypedInThePayArePaidAndTaxedAndThe401kMatchIsHalfThe401k()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      Dim la_Ids As Integer() = EnterPayrollForTwo(
        Sub(ao_Em As clsEm)
          For Each le_Anchor As cEnum.IncAnchor In {cEnum.IncAnchor.Bonus, cEnum.IncAnchor.Salary, cEnum.IncAnchor.PieceWork, cEnum.IncAnchor.Commission}
            Dim lo_Inc As New clsEmInc(ao_Em.Id, CInt(Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(le_Anchor))))
            If le_Anchor = cEnum.IncAnchor.PieceWork Then lo_Inc.Rate = 0.5D
            If le_Anchor = cEnum.IncAnchor.Commission Then lo_Inc.Calculation = cEnum.IncCalculation.PercentOfSales : lo_Inc.Rate = 10D
            ao_Em.IncAL.Add(lo_Inc)
          Next
          Dim lo_401k As New clsEmDed(ao_Em.Id, CoDed(cEnum.DedAnchor.K401_EmplyDfrd))
          lo_401k.Rate = 5D
          ao_Em.DedAL.Add(lo_401k)
          Dim lo_Match As New clsEmDed(ao_Em.Id, CoDed(cEnum.DedAnchor.K401_CoMatch))
          lo_Match.Calculation = cEnum.DedCalculation.PctOfOther
          lo_Match.Basis = CoDed(cEnum.DedAnchor.K401_EmplyDfrd)
          lo_Match.Rate = 50D
          ao_Em.DedAL.Add(lo_Match)
          Dim lo_Dues As New clsEmDed(ao_Em.Id, CoDed("Union Dues"))
          lo_Dues.Calculation = cEnum.DedCalculation.Variable
          ao_Em.DedAL.Add(lo_Dues)
          ao_Em.Save()
        End Sub,
        Sub(ao_Form As RenbeTix.frmPyMod)
          Dim li_Row As Integer = Enumerable.Range(0, ao_Form.grdDed.Rows).Single(Function(r) ao_Form.grdDed.Row(r).Cell(0).Text = "Union Dues")
          Assert.Equal(cEnumB.EditStatus.Normal, ao_Form.grdDed.Row(li_Row).Cell(1).EditStatus)
          ao_Form.grdDed.Row(li_Row).Cell(1).Text = "12"
          Invoke(ao_Form, "grdDed_EditComplete", li_Row, 1)
          ' 25.00 each: the bonus, the salary, 50 pieces at 0.50 and 10% of 250.00 of sales.
          EnterHours(ao_Form, 25D, cEnum.IncAnchor.Bonus, 3)
          EnterHours(ao_Form, 25D, cEnum.IncAnchor.Salary, 3)
          EnterHours(ao_Form, 50D, cEnum.IncAnchor.PieceWork)
          EnterHours(ao_Form, 250D, cEnum.IncAnchor.Commission)
          Assert.Equal(700D, DirectCast(Field(ao_Form, "mo_Py"), clsPy).GrossPay)
        End Sub)
      Dim lo_Py As New clsPy(la_Ids(0), True)
      Assert.Equal(700D, lo_Py.GrossPay)
      Assert.Equal(35D, Ded(lo_Py, cEnum.DedAnchor.K401_EmplyDfrd))
      Assert.Equal(17.5D, Ded(lo_Py, cEnum.DedAnchor.K401_CoMatch))
      ' Social security and Medicare see the 700.00; federal income tax 700 - 35 = 665: (665 x 52 -
      ' 3,300) = 31,280 a year, 735.00 + 15% of 21,280 = 3,927.00 / 52 = 75.52.
      Assert.Equal(12D, lo_Py.DedAL.Cast(Of clsPyDed)().Single(Function(d) d.IdCoDed = CoDed("Union Dues")).Amount)
      Assert.Equal(700D - 35D - 43.4D - 10.15D - 75.52D - 12D, lo_Py.NetPay)
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' Enter Payroll Data with no employee chosen in either list opens no payroll form and says so.
  ''' </summary>
  <Fact>
  Public Sub PayrollWithNoEmployeeChosenIsRefused()
    StartWithCompany("Juniper Landscaping")
    NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.ClearSelected()
      Assert.False(lo_Sel.btnEnterData.Enabled)
      ' The lists' double click runs the same handler as the button.
      Invoke(lo_Sel, "btnEnterData_Click", lo_Sel.lstToBePaid, EventArgs.Empty)
      For li_Wait As Integer = 1 To 30
        Application.DoEvents()
        If lo_Watch.Messages.Count > 0 Then Exit For
        Threading.Thread.Sleep(50)
      Next
      Assert.Equal({": No employees selected"}, lo_Watch.Messages.ToArray())
      Assert.False(Application.OpenForms.OfType(Of RenbeTix.frmPyMod)().Any())
      Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM aPy")))
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Enter Timesheet Data: frmTmSel lists both employees; Enter opens the company's
  ''' timesheet mode (A, hours by day) where a week of hours is typed in day by day and saved;
  ''' Process (frmTmProcess) turns the week into a payroll for each, calculated and saved, and marks
  ''' the timesheet entries processed. The first pay opened in Enter Payroll Data and saved keeps its
  ''' week processed, so processing the week again for the next pay date makes no second pay.
  ''' </summary>
  <Fact>
  Public Sub TimesheetWeekBecomesAPayroll()
    StartWithCompany("Juniper Landscaping")
    Dim lo_A As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Dim lo_B As clsEm = NewHourlyEmployee("2", "Brennan", 20D)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataTime)
      Dim lo_Sel As RenbeTix.frmTmSel = OpenForm(Of RenbeTix.frmTmSel)()
      Assert.Equal(2, lo_Sel.lst.Items.Count)
      lo_Sel.lst.SetSelected(0, True)
      lo_Sel.lst.SetSelected(1, True)
      lo_Sel.btnEnter.PerformClick()
      Application.DoEvents()

      ' Monday to Friday, 8 hours a day for the first and 6 for the second.
      Dim lo_Mode As RenbeTix.frmTmModeA = OpenForm(Of RenbeTix.frmTmModeA)()
      lo_Mode.dtp.Value = md_PayDate.AddDays(-4)
      For li_Day As Integer = 1 To 5
        Assert.Equal(2, lo_Mode.grd.Rows)
        For li_Row As Integer = 0 To 1
          lo_Mode.grd.Row(li_Row).Cell(5).Text = If(li_Row = 0, "8", "6")
          Invoke(lo_Mode, "grd_EditComplete", li_Row, 5)
        Next
        If li_Day < 5 Then lo_Mode.btnRight.PerformClick() Else lo_Mode.btnSaveClose.PerformClick()
        Application.DoEvents()
      Next
      Assert.Equal(10, CInt(Scalar("SELECT COUNT(*) FROM aTm")))

      lo_Sel.lst.SetSelected(0, True)
      lo_Sel.lst.SetSelected(1, True)
      lo_Sel.btnProcess.PerformClick()
      Application.DoEvents()
      Dim lo_Process As RenbeTix.frmTmProcess = OpenForm(Of RenbeTix.frmTmProcess)()
      lo_Process.dtpStart.Value = md_PayDate.AddDays(-4)
      lo_Process.dtpEnd.Value = md_PayDate
      lo_Process.dtpPayDate.Value = md_PayDate
      lo_Process.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)

      ' 40 h x 15.00 and 30 h x 20.00, with their taxes, as Enter Payroll Data calculates them.
      Dim lo_PyA As New clsPy(CInt(Scalar("SELECT Id FROM aPy WHERE IdEm = ?", lo_A.Id)), True)
      Dim lo_PyB As New clsPy(CInt(Scalar("SELECT Id FROM aPy WHERE IdEm = ?", lo_B.Id)), True)
      Assert.Equal(md_PayDate, lo_PyA.PayDate)
      Assert.Equal(600D, lo_PyA.GrossPay)
      Assert.Equal(600D, lo_PyB.GrossPay)
      Assert.Equal(600D - 37.2D - 8.7D - 65.77D, lo_PyA.NetPay)
      Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE IdPy = 0 OR IdPy IS NULL OR Status <> ?", CInt(cEnum.Status.Processed))))

      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_PySel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      lo_PySel.dtpPayDate.Value = md_PayDate
      Invoke(lo_PySel, "Fill")
      Dim lo_Again As New RenbeTix.frmPyMod(New ArrayList From {lo_PySel.lstWithRecords.Items(0)}, md_PayDate, md_PayDate, md_PayDate)
      RenbeTix.modMain.go_FormStack.Push(lo_PySel)
      lo_Again.Show()
      lo_Again.FirstTry()
      Application.DoEvents()
      lo_Again.btnOK.PerformClick()
      Application.DoEvents()
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataTime)
      lo_Sel = OpenForm(Of RenbeTix.frmTmSel)()
      lo_Sel.lst.SetSelected(0, True)
      lo_Sel.lst.SetSelected(1, True)
      lo_Sel.btnProcess.PerformClick()
      Application.DoEvents()
      lo_Process = OpenForm(Of RenbeTix.frmTmProcess)()
      lo_Process.dtpStart.Value = md_PayDate.AddDays(-4)
      lo_Process.dtpEnd.Value = md_PayDate
      lo_Process.dtpPayDate.Value = md_PayDate.AddDays(7)
      lo_Process.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM aPy")))
    End Using
  End Sub

  ''' <summary>
  ''' Enter Timesheet Data with the company's timesheet mode chosen in frmTmSel's Mode window
  ''' (frmTmMode's OK saves it): the first employee is chosen and Enter opens the mode's window.
  ''' </summary>
  Private Shared Function OpenTimesheetMode(Of T As Form)(ByVal ae_Mode As TGeneral.ppTmMode, Optional ByVal ab_SetUpIncome As Boolean = False,
                                                          Optional ByVal ai_IdCoInc As Integer = 0) As T
    MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataTime)
    Dim lo_Sel As RenbeTix.frmTmSel = OpenForm(Of RenbeTix.frmTmSel)()
    lo_Sel.btnMode.PerformClick()
    Application.DoEvents()
    Dim lo_Mode As RenbeTix.frmTmMode = OpenForm(Of RenbeTix.frmTmMode)()
    lo_Mode.lst.SelectedIndex = lo_Mode.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Id = ae_Mode)
    If ab_SetUpIncome Then
      ' The mode's Setup (frmTmType2_Setup): the regular wages dragged from the hourly incomes
      ' onto the first column, as the list's drag and the box's drop hand it on; OK saves it.
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmTmType2_Setup)(
        Sub(f)
          Dim lo_Org As RenbeTix.Support.clsRpItem = f.lstHourly.Items.Cast(Of RenbeTix.Support.clsRpItem)().Single(Function(i) i.IdItem = If(ai_IdCoInc = 0, RegularWagesId(), ai_IdCoInc))
          Dim lo_Item As New RenbeTix.Support.clsRpItem With {.Abbreviation = lo_Org.Abbreviation, .Family = lo_Org.Family, .IdItem = lo_Org.IdItem,
            .RpIdentifier = RenbeTix.modMain.go_RpController.Identifier, .Index = 101, .Status = cEnum.Status.Deleted}
          Invoke(f, "DropBox_DragDrop", f.drp0, New DragEventArgs(New DataObject("RpItemFormat", lo_Item), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      lo_Mode.btnSetup.PerformClick()
      Assert.Empty(lo_Failures)
    End If
    lo_Mode.btnOK.PerformClick()
    Application.DoEvents()
    lo_Sel.lst.ClearSelected()
    lo_Sel.lst.SetSelected(0, True)
    lo_Sel.btnEnter.PerformClick()
    Application.DoEvents()
    Return OpenForm(Of T)()
  End Function

  ''' <summary>Types a cell of a timesheet grid as its editor commits it.</summary>
  Private Shared Sub TypeCell(ByVal ao_Form As Form, ByVal ao_Grid As RenbeTix.Controls.Grid, ByVal ai_Row As Integer, ByVal ai_Column As Integer, ByVal as_Text As String)
    ao_Grid.Row(ai_Row).Cell(ai_Column).Text = as_Text
    Invoke(ao_Form, "grd_EditComplete", ai_Row, ai_Column)
  End Sub

  Private Shared Function RegularWagesId() As Integer
    Return CInt(Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.RegularWages)))
  End Function

  ''' <summary>The one timesheet entry stored, as a row of aTm.</summary>
  Private Shared Function TimesheetRow() As DataRow
    Dim lo_Table As New DataTable
    Using lo_Adapter As New OleDbDataAdapter("SELECT * FROM aTm", RenbeTix.modMain.go_Company.Connection)
      lo_Adapter.Fill(lo_Table)
    End Using
    Assert.Equal(1, lo_Table.Rows.Count)
    Return lo_Table.Rows(0)
  End Function

  ''' <summary>
  ''' Timesheet mode B (by day, clock times): a punch in and out typed for the employee give the
  ''' hours between them; Save and Close stores the entry with both times on the day shown, and
  ''' opening the day again shows it editable.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeBStoresClockTimes()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmTmModeB = OpenTimesheetMode(Of RenbeTix.frmTmModeB)(TGeneral.ppTmMode.B_Mode)
      lo_Form.dtp.Value = md_PayDate
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "7:30")
      TypeCell(lo_Form, lo_Form.grd, 0, 6, "11:45")
      Assert.Equal("4.25", lo_Form.grd.Row(0).Cell(7).Text)
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Dim lo_Row As DataRow = TimesheetRow()
      Assert.Equal(lo_Em.Id, CInt(lo_Row("IdEm")))
      Assert.Equal(CInt(TGeneral.ppTmMode.B_Mode), CInt(lo_Row("EntryMode")))
      Assert.Equal(md_PayDate.AddHours(7.5), CDate(lo_Row("PunchIn")))
      Assert.Equal(md_PayDate.AddHours(11.75), CDate(lo_Row("PunchOut")))
      Assert.Equal(4.25D, CDec(lo_Row("Hours")))

      lo_Form = OpenTimesheetMode(Of RenbeTix.frmTmModeB)(TGeneral.ppTmMode.B_Mode)
      lo_Form.dtp.Value = md_PayDate
      Assert.Equal("4.25", lo_Form.grd.Row(0).Cell(7).Text)
      Assert.Equal(RenbeTix.Support.cEnumB.EditStatus.Editable, lo_Form.grd.Row(0).Cell(5).EditStatus)
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet mode C (by day, two pairs of clock times) with the clock options Setup shows when
  ''' none are saved: a morning and an afternoon pair are stored as two entries.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeCStoresTwoPairsOfClockTimes()
    StartWithCompany("Juniper Landscaping")
    NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmTmModeC = OpenTimesheetMode(Of RenbeTix.frmTmModeC)(TGeneral.ppTmMode.C_Mode)
      lo_Form.dtp.Value = md_PayDate
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "8:00")
      TypeCell(lo_Form, lo_Form.grd, 0, 6, "12:00")
      TypeCell(lo_Form, lo_Form.grd, 0, 10, "1:00")
      TypeCell(lo_Form, lo_Form.grd, 0, 11, "4:30")
      Assert.Equal("4.00", lo_Form.grd.Row(0).Cell(7).Text)
      Assert.Equal("3.50", lo_Form.grd.Row(0).Cell(12).Text)
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE EntryMode = ?", CInt(TGeneral.ppTmMode.C_Mode))))
      Assert.Equal(7.5D, CDec(Scalar("SELECT SUM(Hours) FROM aTm")))
      Assert.Equal(md_PayDate.AddHours(8), CDate(Scalar("SELECT PunchIn FROM aTm WHERE Hours = ?", 4D)))
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet mode C: a stored pair whose punch-out is cleared and whose punch-in is kept (the
  ''' pair left out as Ignore) is kept by Save and Close, not deleted.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeCKeepsAStoredPairLeftWithItsPunchInAlone()
    StartWithCompany("Juniper Landscaping")
    NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmTmModeC = OpenTimesheetMode(Of RenbeTix.frmTmModeC)(TGeneral.ppTmMode.C_Mode)
      lo_Form.dtp.Value = md_PayDate
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "8:00")
      TypeCell(lo_Form, lo_Form.grd, 0, 6, "12:00")
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      lo_Form = OpenTimesheetMode(Of RenbeTix.frmTmModeC)(TGeneral.ppTmMode.C_Mode)
      lo_Form.dtp.Value = md_PayDate
      TypeCell(lo_Form, lo_Form.grd, 0, 6, "")
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "8:00")
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(4D, CDec(TimesheetRow()("Hours")))
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet mode E (by employee, hours over the days shown): hours typed on the first day are
  ''' stored for that day, and shown editable when the days are opened again. An entry still being
  ''' punched (no hours yet) is shown locked and kept by Save and Close.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeEStoresHoursByEmployee()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmTmModeE = OpenTimesheetMode(Of RenbeTix.frmTmModeE)(TGeneral.ppTmMode.E_Mode)
      lo_Form.dtp.Value = md_PayDate.AddDays(-4)
      Assert.Contains("Alvarez", lo_Form.txtEmployee.Text)
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "7.5")
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Dim lo_Row As DataRow = TimesheetRow()
      Assert.Equal(lo_Em.Id, CInt(lo_Row("IdEm")))
      Assert.Equal(CInt(TGeneral.ppTmMode.E_Mode), CInt(lo_Row("EntryMode")))
      Assert.Equal(md_PayDate.AddDays(-4), CDate(lo_Row("PunchIn")))
      Assert.Equal(7.5D, CDec(lo_Row("Hours")))

      lo_Form = OpenTimesheetMode(Of RenbeTix.frmTmModeE)(TGeneral.ppTmMode.E_Mode)
      lo_Form.dtp.Value = md_PayDate.AddDays(-4)
      Assert.Equal("7.50", lo_Form.grd.Row(0).Cell(5).Text)
      Assert.Equal(RenbeTix.Support.cEnumB.EditStatus.ForceCell, lo_Form.grd.Row(0).Cell(5).EditStatus)
      lo_Form.btnClose.PerformClick()
      Application.DoEvents()

      Scalar("UPDATE aTm SET Status = ?, Hours = 0", CInt(cEnum.Status.Punching))
      lo_Form = OpenTimesheetMode(Of RenbeTix.frmTmModeE)(TGeneral.ppTmMode.E_Mode)
      lo_Form.dtp.Value = md_PayDate.AddDays(-4)
      Assert.Equal(RenbeTix.Support.cEnumB.EditStatus.DisallowCell, lo_Form.grd.Row(0).Cell(5).EditStatus)
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(CInt(cEnum.Status.Punching), CInt(TimesheetRow()("Status")))
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet mode F (by employee, clock times over the days shown): a punch in and out on the
  ''' first day are stored with their hours.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeFStoresClockTimesByEmployee()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmTmModeF = OpenTimesheetMode(Of RenbeTix.frmTmModeF)(TGeneral.ppTmMode.F_Mode)
      lo_Form.dtp.Value = md_PayDate.AddDays(-4)
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "9:00")
      TypeCell(lo_Form, lo_Form.grd, 0, 6, "12:15")
      Assert.Equal("3.25", lo_Form.grd.Row(0).Cell(7).Text)
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Dim lo_Row As DataRow = TimesheetRow()
      Assert.Equal(lo_Em.Id, CInt(lo_Row("IdEm")))
      Assert.Equal(CInt(TGeneral.ppTmMode.F_Mode), CInt(lo_Row("EntryMode")))
      Assert.Equal(md_PayDate.AddDays(-4).AddHours(9), CDate(lo_Row("PunchIn")))
      Assert.Equal(md_PayDate.AddDays(-4).AddHours(12.25), CDate(lo_Row("PunchOut")))
      Assert.Equal(3.25D, CDec(lo_Row("Hours")))
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet mode D (by day, an income's hours in the columns Setup lays out): with the regular
  ''' wages set up as a column, hours typed for the employee are stored against that income.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeDStoresHoursOfTheSetUpIncome()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmTmModeD = OpenTimesheetMode(Of RenbeTix.frmTmModeD)(TGeneral.ppTmMode.DHourly_Mode, True)
      lo_Form.dtp.Value = md_PayDate
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "6")
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Dim lo_Row As DataRow = TimesheetRow()
      Assert.Equal(lo_Em.Id, CInt(lo_Row("IdEm")))
      Assert.Equal(CInt(TGeneral.ppTmMode.DHourly_Mode), CInt(lo_Row("EntryMode")))
      Assert.Equal(RegularWagesId(), CInt(lo_Row("IdCoInc")))
      Assert.Equal(md_PayDate, CDate(lo_Row("PunchIn")))
      Assert.Equal(6D, CDec(lo_Row("Hours")))
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet mode D with the piece work set up as its column: Process makes the pieces typed the pay's
  ''' piece work pieces, paid at the employee's piece rate (120 x 0.50 = 60.00).
  ''' </summary>
  <Fact>
  Public Sub TimesheetPiecesBecomeThePiecesOfThePayPaidAtThePieceRate()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Dim li_IdPiece As Integer = CInt(Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.PieceWork)))
    Dim lo_EmInc As New clsEmInc(lo_Em.Id, li_IdPiece)
    lo_EmInc.Rate = 0.5D
    lo_Em.IncAL.Add(lo_EmInc)
    lo_Em.Save()
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmTmModeD = OpenTimesheetMode(Of RenbeTix.frmTmModeD)(TGeneral.ppTmMode.DHourly_Mode, True, li_IdPiece)
      lo_Form.dtp.Value = md_PayDate
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "120")
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmTmSel = OpenForm(Of RenbeTix.frmTmSel)()
      lo_Sel.lst.SetSelected(0, True)
      lo_Sel.btnProcess.PerformClick()
      Application.DoEvents()
      Dim lo_Process As RenbeTix.frmTmProcess = OpenForm(Of RenbeTix.frmTmProcess)()
      lo_Process.dtpStart.Value = md_PayDate.AddDays(-4)
      lo_Process.dtpEnd.Value = md_PayDate
      lo_Process.dtpPayDate.Value = md_PayDate
      lo_Process.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Dim lo_Py As New clsPy(CInt(Scalar("SELECT Id FROM aPy WHERE IdEm = ?", lo_Em.Id)), True)
      Dim lo_Inc As clsPyInc = lo_Py.IncAL.Cast(Of clsPyInc)().Single(Function(i) i.IdCoInc = li_IdPiece)
      Assert.Equal(120D, lo_Inc.Hours)
      Assert.Equal(60D, lo_Inc.Amount)
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet mode G (by employee, an income's hours over the days shown): with the regular wages
  ''' set up as a column, hours typed on the first day are stored against that income, and shown
  ''' editable when the days are opened again.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeGStoresHoursOfTheSetUpIncomeByEmployee()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmTmModeG = OpenTimesheetMode(Of RenbeTix.frmTmModeG)(TGeneral.ppTmMode.GHourly_Mode, True)
      lo_Form.dtp.Value = md_PayDate.AddDays(-4)
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "6")
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Dim lo_Row As DataRow = TimesheetRow()
      Assert.Equal(lo_Em.Id, CInt(lo_Row("IdEm")))
      Assert.Equal(CInt(TGeneral.ppTmMode.GHourly_Mode), CInt(lo_Row("EntryMode")))
      Assert.Equal(RegularWagesId(), CInt(lo_Row("IdCoInc")))
      Assert.Equal(md_PayDate.AddDays(-4), CDate(lo_Row("PunchIn")))
      Assert.Equal(6D, CDec(lo_Row("Hours")))

      lo_Form = OpenTimesheetMode(Of RenbeTix.frmTmModeG)(TGeneral.ppTmMode.GHourly_Mode)
      lo_Form.dtp.Value = md_PayDate.AddDays(-4)
      Assert.Equal("6.00", lo_Form.grd.Row(0).Cell(5).Text)
      Assert.Equal(RenbeTix.Support.cEnumB.EditStatus.Off, lo_Form.grd.Row(0).Cell(5).EditStatus)
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet mode G: Save and Close with a day over 24 hours, answered "stop and fix", saves the
  ''' valid day; once the bad day is fixed, saving again stores each day once.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeGSavedAgainAfterAFixStoresEachDayOnce()
    StartWithCompany("Juniper Landscaping")
    NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      Dim lo_Form As RenbeTix.frmTmModeG = OpenTimesheetMode(Of RenbeTix.frmTmModeG)(TGeneral.ppTmMode.GHourly_Mode, True)
      lo_Form.dtp.Value = md_PayDate.AddDays(-4)
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "6")
      TypeCell(lo_Form, lo_Form.grd, 1, 5, "30")
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Single(lo_Watch.Messages)
      TypeCell(lo_Form, lo_Form.grd, 1, 5, "2")
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Single(lo_Watch.Messages)
      Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM aTm")))
      Assert.Equal(8D, CDec(Scalar("SELECT SUM(Hours) FROM aTm")))
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet modes H, I and J share the job-entry window (frmTmModeJob); in mode I a clock-in and
  ''' clock-out typed on the first day's row with the regular wages give the hours, and Save and
  ''' Close stores the entry with both times.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeIStoresClockTimesByJob()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch
      Dim lo_Form As RenbeTix.frmTmModeI = OpenTimesheetMode(Of RenbeTix.frmTmModeI)(TGeneral.ppTmMode.I_Mode)
      lo_Form.dtp.Value = md_PayDate.AddDays(-4)
      Dim lo_Row0 As DataGridViewRow = lo_Form.grd.Rows(0)
      Assert.Equal(Format(md_PayDate.AddDays(-4), RenbeTix.modMain.go_Company.DateFormat), CStr(lo_Row0.Cells(1).Value))
      lo_Row0.Cells(6).Value = RegularWagesId()
      lo_Row0.Cells(7).Value = "08:00"
      lo_Row0.Cells(8).Value = "16:30"
      Assert.Equal("8.50", CStr(lo_Row0.Cells(9).Value))
      lo_Form.btnSaveClose.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Dim lo_Row As DataRow = TimesheetRow()
      Assert.Equal(lo_Em.Id, CInt(lo_Row("IdEm")))
      Assert.Equal(CInt(TGeneral.ppTmMode.I_Mode), CInt(lo_Row("EntryMode")))
      Assert.Equal(RegularWagesId(), CInt(lo_Row("IdCoInc")))
      Assert.Equal(md_PayDate.AddDays(-4).AddHours(8), CDate(lo_Row("PunchIn")))
      Assert.Equal(md_PayDate.AddDays(-4).AddHours(16.5), CDate(lo_Row("PunchOut")))
      Assert.Equal(8.5D, CDec(lo_Row("Hours")))
    End Using
  End Sub

  ''' <summary>
  ''' The main window's toolbar opens the Activities jobs as their menu items do: Payroll, Deposits
  ''' and Checks in payroll mode, and Form 1099 Data, Deposits and Checks in 1099 mode.
  ''' </summary>
  <Fact>
  Public Sub ToolbarButtonsOpenTheActivitiesJobs()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain
    Using lo_Watch As New DialogWatch
      For Each lo_Case As Tuple(Of Button, Type) In {
          Tuple.Create(lo_Main.btnToolPayPayroll, GetType(RenbeTix.frmPySel)),
          Tuple.Create(lo_Main.btnToolPayDeposits, GetType(RenbeTix.frmPmtSel)),
          Tuple.Create(lo_Main.btnToolPayChecks, GetType(RenbeTix.frmCkSel)),
          Nothing,
          Tuple.Create(lo_Main.btnTool1099Data, GetType(RenbeTix.frmPaSel)),
          Tuple.Create(lo_Main.btnTool1099Deposits, GetType(RenbeTix.frmPmtSel)),
          Tuple.Create(lo_Main.btnTool1099Checks, GetType(RenbeTix.frmCkSel))}
        If lo_Case Is Nothing Then
          MainProgramTests.ClickMenu(lo_Main.mnuMode)
          Assert.Equal(cEnum.ProgramMode.Form1099, RenbeTix.modMain.go_Program.ProgramMode)
          Continue For
        End If
        lo_Case.Item1.PerformClick()
        Application.DoEvents()
        Assert.True(Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType() Is lo_Case.Item2 AndAlso f.Visible), lo_Case.Item1.Name & " opened no " & lo_Case.Item2.Name)
        SetupMenuTests.CloseWindows()
      Next
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Print Checks for the payroll: frmCkSel lists both pays of the payroll's checking
  ''' account with their net pay; Display shows them in the report window, whose preview draws a
  ''' check page and numbers nothing; Print runs both through the check printer (clsRpCK_Check) onto
  ''' the account's printer, which numbers them from the next check number; the amount the printer
  ''' writes in words is the net.
  ''' </summary>
  <Fact>
  Public Sub ChecksForThePayrollAreListedNumberedAndDrawn()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      Dim la_Ids As Integer() = EnterPayrollForTwo()
      ' The payroll's checking account gets a check style, bank and printer, as Setup's account form saves them.
      Dim li_IdCkAct As Integer = CInt(Scalar("SELECT IdCkAct FROM aPy WHERE Id = ?", la_Ids(0)))
      Dim lo_Act As New RenbeTix.Check.cCkAct(RenbeTix.modMain.go_Company.Connection, li_IdCkAct)
      lo_Act.BankACH = "041000124"
      lo_Act.Account = "123456789"
      lo_Act.LastCheckNumber = 1000
      lo_Act.PrintSetup.PrinterName = "PDF"
      lo_Act.PaperSourceKind = RenbeTix.modMain.go_User.PaperSource
      lo_Act.PaperSourceName = RenbeTix.modMain.go_User.PaperSourceName
      Dim lo_Cmn As OleDbConnection = RenbeTix.modMain.go_Program.Connection
      lo_Cmn.Open()
      lo_Act.IdCkStyle = CInt(New OleDbCommand("SELECT MIN(Id) FROM aCkStyle", lo_Cmn).ExecuteScalar())
      lo_Cmn.Close()
      lo_Act.Save()
      RenbeTix.modMain.go_User.Setting_ShowPrinterDialog = False

      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActCk)
      Dim lo_Sel As RenbeTix.frmCkSel = OpenForm(Of RenbeTix.frmCkSel)()
      Assert.Equal("1001", lo_Sel.txtNumber.Text)
      Assert.Equal(2, lo_Sel.lsv.Items.Count)
      For Each lo_Item As ListViewItem In lo_Sel.lsv.Items
        Assert.Equal("488.33", lo_Item.SubItems(10).Text)
        lo_Item.Selected = True
      Next
      ' Display: the checks in the report window's preview, drawn as it draws them; nothing is numbered.
      Dim li_Unnumbered As Integer = CInt(Scalar("SELECT CheckNumber FROM aPy WHERE Id = ?", la_Ids(0)))
      lo_Sel.btnCheckDisplay.PerformClick()
      Application.DoEvents()
      OpenForm(Of RenbeTix.frmReport)().Dispose()
      Dim lo_Pages As List(Of Drawing.Bitmap) = ReportsTests.DrawPages(RenbeTix.modMain.go_RpController)
      Assert.True(TaxFormsTests.CountInk(lo_Pages(0), New Drawing.Rectangle(0, 0, 850, 1100)) > 100, "the check page is blank")
      Assert.Equal(li_Unnumbered, CInt(Scalar("SELECT CheckNumber FROM aPy WHERE Id = ?", la_Ids(0))))
      SetupMenuTests.CloseWindows()
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActCk)
      lo_Sel = OpenForm(Of RenbeTix.frmCkSel)()
      For Each lo_Item As ListViewItem In lo_Sel.lsv.Items
        lo_Item.Selected = True
      Next
      lo_Sel.btnCheckPrint.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(1001, CInt(Scalar("SELECT CheckNumber FROM aPy WHERE Id = ?", la_Ids(0))))
      Assert.Equal(1002, CInt(Scalar("SELECT CheckNumber FROM aPy WHERE Id = ?", la_Ids(1))))
      Assert.Equal(1002, New RenbeTix.Check.cCkAct(RenbeTix.modMain.go_Company.Connection, li_IdCkAct).LastCheckNumber)
      Assert.Equal("1003", lo_Sel.txtNumber.Text)
      ' The amount in words the check printer writes for the net pay.
      Dim ls_Words As String = CStr(GetType(RenbeTix.clsRpCK_Check).GetMethod("AmountToWords", BindingFlags.NonPublic Or BindingFlags.Static, Nothing, {GetType(Decimal), GetType(Boolean)}, Nothing).Invoke(Nothing, New Object() {488.33D, False}))
      Assert.StartsWith("Four Hundred Eighty-Eight Dollars and Thirty-Three", ls_Words)
    End Using
  End Sub

  ''' <summary>A saved pay of 40 h regular wages at 15.00 and 100 pieces of piece work at 0.50.</summary>
  Private Shared Function HourlyAndPiecePay() As clsPy
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Dim li_IdPiece As Integer = CInt(Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.PieceWork)))
    Dim lo_EmInc As New clsEmInc(lo_Em.Id, li_IdPiece)
    lo_EmInc.Rate = 0.5D
    lo_Em.IncAL.Add(lo_EmInc)
    lo_Em.Save()
    Dim lo_Py As New clsPy(md_PayDate, md_PayDate.AddDays(-13), md_PayDate, lo_Em.Id)
    For Each lo_Inc As clsPyInc In lo_Py.IncAL
      If lo_Inc.IdCoInc = RegularWagesId() Then lo_Inc.Hours = 40D
      If lo_Inc.IdCoInc = li_IdPiece Then lo_Inc.Hours = 100D
    Next
    lo_Py.Calculate(True)
    lo_Py.Calculate(False)
    lo_Py.Save()
    Return New clsPy(lo_Py.Id, True)
  End Function

  ''' <summary>
  ''' The pay stub sent by email (and the check summary, from the same lines) gives the regular wages
  ''' their hours and rate and the piece work its pieces and rate, and totals both.
  ''' </summary>
  <Fact>
  Public Sub EmailedPayStubGivesTheHourlyAndPieceIncomesTheirHoursAndRate()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Py As clsPy = HourlyAndPiecePay()
    Dim ls_Body As String = CStr(GetType(RenbeTix.clsRpCK_Email).GetMethod("PayrollBody", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {lo_Py, New clsEm(lo_Py.IdEm, True)}))
    For Each ls_Cell As String In {">40.00<", ">15.00<", ">100.00<", ">0.50<", ">40.00/100.00<"}
      Assert.Contains(ls_Cell, ls_Body)
    Next
  End Sub

  ''' <summary>
  ''' Enter Payroll Data's Clone, a week after a payroll for two: the clone window offers the saved
  ''' payroll's pay date as its base, and OK adds both employees' pays on the new date.
  ''' </summary>
  <Fact>
  Public Sub CloneCopiesTheSavedPayrollToTheNextPayDate()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      EnterPayrollForTwo()
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      lo_Sel.dtpPayDate.Value = md_PayDate.AddDays(7)
      lo_Sel.dtpBeginDate.Value = md_PayDate.AddDays(1)
      lo_Sel.dtpEndDate.Value = md_PayDate.AddDays(7)
      Invoke(lo_Sel, "Fill")
      Assert.Equal(2, lo_Sel.lstToBePaid.Items.Count)
      lo_Sel.lstToBePaid.SetSelected(0, True)
      lo_Sel.lstToBePaid.SetSelected(1, True)
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPyClone)(Sub(f)
                                                    Assert.Equal(md_PayDate, CType(f.cboBaseDate.SelectedItem, cListDate).ListDate)
                                                    f.btnOK.PerformClick()
                                                  End Sub, lo_Failures)
      lo_Sel.btnClone.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Equal(1, lo_Watch.Messages.Count)
      Assert.Contains("2 new payroll records were added", lo_Watch.Messages(0))
    End Using
    Assert.Equal(1200D, CDec(Scalar("SELECT SUM(GrossPay) FROM aPy WHERE PayDate = ?", md_PayDate.AddDays(7))))
  End Sub

  ''' <summary>
  ''' Print Checks > Summaries > Display, with the summary's memo on and the payroll memo set to the
  ''' period reported (3, as Check Options saves it): the summary prints the pay period, so the page
  ''' carries more ink than with the memo set to none (0).
  ''' </summary>
  <Fact>
  Public Sub ThePayrollSummaryPrintsThePeriodReportedMemo()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      EnterPayrollForTwo()
      RenbeTix.modMain.go_Company.SaveSetting("Summary Options", "Payroll Include Memo", CStr(True))
      RenbeTix.modMain.go_Company.SaveSetting("Check Options", "Payroll Memo Option", "3")
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActCk)
      Dim lo_Sel As RenbeTix.frmCkSel = OpenForm(Of RenbeTix.frmCkSel)()
      lo_Sel.lsv.Items(0).Selected = True
      lo_Sel.btnSummaryDisplay.PerformClick()
      Application.DoEvents()
      OpenForm(Of RenbeTix.frmReport)().Dispose()
      Dim lo_Rp As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
      Dim lo_Page As New Drawing.Rectangle(0, 0, 850, 1100)
      Dim li_With As Integer = ReportsTests.DrawPages(lo_Rp).Sum(Function(b) TaxFormsTests.CountInk(b, lo_Page))
      RenbeTix.modMain.go_Company.SaveSetting("Check Options", "Payroll Memo Option", "0")
      Dim li_Without As Integer = ReportsTests.DrawPages(lo_Rp).Sum(Function(b) TaxFormsTests.CountInk(b, lo_Page))
      Assert.True(li_With > li_Without, "the summary prints no memo")
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Print Checks > Display for the payroll of two (the first pay's check account set up to
  ''' print on the first check style), with an element added to the style's stub as the check editor
  ''' saves it; the report window is closed and its controller returned.
  ''' </summary>
  Private Shared Function DisplayedCheck(Optional ByVal ae_StubElement As cEnumB.CkElement = Nothing) As RenbeTix.clsRpController
    Dim la_Ids As Integer() = EnterPayrollForTwo()
    Dim li_IdCkAct As Integer = CInt(Scalar("SELECT IdCkAct FROM aPy WHERE Id = ?", la_Ids(0)))
    Dim lo_Act As New RenbeTix.Check.cCkAct(RenbeTix.modMain.go_Company.Connection, li_IdCkAct)
    lo_Act.BankACH = "041000124"
    lo_Act.Account = "123456789"
    lo_Act.LastCheckNumber = 1000
    lo_Act.PrintSetup.PrinterName = "PDF"
    lo_Act.PaperSourceKind = RenbeTix.modMain.go_User.PaperSource
    lo_Act.PaperSourceName = RenbeTix.modMain.go_User.PaperSourceName
    Dim lo_Cmn As OleDbConnection = RenbeTix.modMain.go_Program.Connection
    lo_Cmn.Open()
    lo_Act.IdCkStyle = CInt(New OleDbCommand("SELECT MIN(Id) FROM aCkStyle", lo_Cmn).ExecuteScalar())
    If ae_StubElement <> Nothing Then
      Dim lo_Cmd As New OleDbCommand("SELECT MIN(Id) FROM aCkBlock WHERE IdCkStyle = ? AND Identifier = ?", lo_Cmn)
      lo_Cmd.Parameters.AddWithValue("@IdCkStyle", lo_Act.IdCkStyle)
      lo_Cmd.Parameters.AddWithValue("@Identifier", CInt(cEnumB.CkBlock.Stub))
      Dim lo_Element As New RenbeTix.Check.cCkElement(ae_StubElement) With {.IdCkBlock = CInt(lo_Cmd.ExecuteScalar()), .X = 600, .Y = 10}
      lo_Element.Save(lo_Cmn)
    End If
    lo_Cmn.Close()
    lo_Act.Save()

    MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActCk)
    Dim lo_Sel As RenbeTix.frmCkSel = OpenForm(Of RenbeTix.frmCkSel)()
    For Each lo_Item As ListViewItem In lo_Sel.lsv.Items
      lo_Item.Selected = True
    Next
    lo_Sel.btnCheckDisplay.PerformClick()
    Application.DoEvents()
    OpenForm(Of RenbeTix.frmReport)().Dispose()
    Return RenbeTix.modMain.go_RpController
  End Function

  ''' <summary>
  ''' Print Checks > Display, with the Federal Status element on the check style's stub (as the check
  ''' editor saves it): the stub prints the employee's federal filing status, so the page carries more
  ''' ink than the same page drawn without that element.
  ''' </summary>
  <Fact>
  Public Sub TheCheckStubsFederalStatusElementPrintsTheEmployeesStatus()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      Dim lo_Rp As RenbeTix.clsRpController = DisplayedCheck(cEnumB.CkElement.STUB_FedStatus)
      Dim lo_With As Drawing.Bitmap = ReportsTests.DrawPages(lo_Rp)(0)
      For Each lo_Block As RenbeTix.Check.cCkBlock In lo_Rp.CkStyle.BlockAL
        lo_Block.ElementAL.Remove(lo_Block.ElementAL.Cast(Of RenbeTix.Check.cCkElement)().FirstOrDefault(Function(e) e.Identifier = cEnumB.CkElement.STUB_FedStatus))
      Next
      Dim lo_Without As Drawing.Bitmap = ReportsTests.DrawPages(lo_Rp)(0)
      Dim lo_Page As New Drawing.Rectangle(0, 0, 850, 1100)
      Assert.True(TaxFormsTests.CountInk(lo_With, lo_Page) > TaxFormsTests.CountInk(lo_Without, lo_Page), "the Federal Status element prints nothing")
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' Print Checks > Display: the stub's income box prints the hourly regular wages' hours and rate
  ''' (and the hours total), so the check drawn for 40 hours carries more ink than the same check
  ''' drawn for 4 hours at the same amount.
  ''' </summary>
  <Fact>
  Public Sub TheCheckStubsIncomeBoxPrintsTheHourlyWagesHours()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      Dim lo_Rp As RenbeTix.clsRpController = DisplayedCheck()
      Dim lo_Page As New Drawing.Rectangle(0, 0, 850, 1100)
      Dim li_Forty As Integer = TaxFormsTests.CountInk(ReportsTests.DrawPages(lo_Rp)(0), lo_Page)
      Dim lo_CkItem As Object = GetType(RenbeTix.clsRpCK_Check).GetField("mo_CkItem", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
      Dim lo_Py As clsPy = CType(lo_CkItem.GetType.GetField("CkData").GetValue(lo_CkItem), clsPy)
      Dim lo_Regular As clsPyInc = lo_Py.IncAL.Cast(Of clsPyInc)().First(Function(i) i.IdCoInc = RegularWagesId())
      Assert.True(lo_Regular.Hours >= 30D)
      lo_Regular.Hours = 4D
      Assert.True(li_Forty > TaxFormsTests.CountInk(ReportsTests.DrawPages(lo_Rp)(0), lo_Page), "the stub prints no hours for the hourly wages")
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' The 1099 payment's summary sent by email (and the printed summary, from the same lines): a
  ''' compensation the Setup window set to Percent of Sales gives its sales and rate, and the sales total.
  ''' </summary>
  <Fact>
  Public Sub EmailedPaymentSummaryGivesTheSalesCompensationItsSalesAndRate()
    StartWithCompany("Juniper Landscaping")
    Dim li_IdCoCmp As Integer = CInt(Scalar("SELECT Id FROM aCoCmp WHERE Title = 'Nonemployee Compensation'"))
    Dim lo_CoCmp As New clsCoCmp(li_IdCoCmp)
    lo_CoCmp.Calculation = cEnum.CmpCalculation.PercentOfSales
    lo_CoCmp.Save()
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC, 0, "OH")
    lo_Rc.Name.Last = "Lindqvist"
    lo_Rc.Name.First = "Rolf"
    lo_Rc.Name.Middle = ""
    lo_Rc.Save()
    Dim lo_Pa As New clsPa(md_PayDate, md_PayDate.AddDays(-13), md_PayDate, lo_Rc.Id)
    Dim lo_Cmp As clsPaCmp = lo_Pa.CmpAL.Cast(Of clsPaCmp)().Single(Function(c) c.IdCoCmp = li_IdCoCmp)
    lo_Cmp.Hours = 1234D
    lo_Cmp.Rate = 10D
    lo_Pa.Calculate(True)
    lo_Pa.Save()
    lo_Pa = New clsPa(lo_Pa.Id, True)
    Dim ls_Body As String = CStr(GetType(RenbeTix.clsRpCK_Email).GetMethod("Form1099Body", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {lo_Pa, New clsRc(lo_Rc.Id)}))
    For Each ls_Cell As String In {">1234.00<", ">10.00<"}
      Assert.Contains(ls_Cell, ls_Body)
    Next
  End Sub

  ''' <summary>
  ''' Activities > Process Direct Deposit: with both employees' net pay going to a checking account
  ''' (as the employee's direct deposit screen saves it) and an originator set up, frmDDSel picks the
  ''' originator for the current company and frmDDProcess writes the ACH file: a file header, one
  ''' batch for the pay date whose entry records credit each employee's account with the net pay,
  ''' and a file control record with the total credit; the deposits are then marked processed.
  ''' </summary>
  <Fact>
  Public Sub DirectDepositFileHoldsTheTwoNetAmounts()
    StartWithCompany("Juniper Landscaping")
    Dim ls_File As String = Path.Combine(DatabaseTests.NewFolder(), "ACHTRANS")
    Using lo_Watch As New DialogWatch
      Dim la_Ids As Integer() = EnterPayrollForTwo(
        Sub(ao_Em As clsEm)
          Dim lo_DD As New clsEmDD(ao_Em.Id)
          lo_DD.ListPosition = 1
          lo_DD.BankACH = "041000124"
          lo_DD.Account = "7000" & ao_Em.Id
          lo_DD.Calculation = cEnum.DDCalculation.Amount
          lo_DD.Rate = -1
          lo_DD.TransactionCode = cEnum.DDTransactionCode.Checking_Deposit
          lo_DD.Save()
        End Sub)
      Assert.Equal(488.33D, CDec(Scalar("SELECT Amount FROM aPyDD WHERE IdPy = ?", la_Ids(0))))

      Dim lo_Org As New clsDDOrg
      lo_Org.Status = CType(cEnumA.RecordStatus.Active, cEnum.Status)
      lo_Org.OriginatorName = "JUNIPER LANDSCAPING".PadRight(23)
      lo_Org.OriginatorACH = "041000124"
      lo_Org.OriginatorFEIN = "31-1234567"
      lo_Org.OriginatorOption = cEnumB.DDOriginatorOption.OriginatorACH
      lo_Org.DestinationName = "FIRST OHIO BANK".PadRight(23)
      lo_Org.DestinationACH = "041000124"
      lo_Org.DDFileSpec = ls_File
      lo_Org.Save(RenbeTix.modMain.go_Program.Connection)

      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDD)
      Dim lo_Sel As RenbeTix.frmDDSel = OpenForm(Of RenbeTix.frmDDSel)()
      lo_Sel.cboOriginator.SelectedIndex = lo_Sel.cboOriginator.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display.StartsWith("JUNIPER"))
      Assert.True(lo_Sel.rdoOne.Checked)
      Assert.True(lo_Sel.btnOK.Enabled)
      lo_Sel.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Process As RenbeTix.frmDDProcess = OpenForm(Of RenbeTix.frmDDProcess)()
      Assert.Equal(md_PayDate, lo_Process.dtpEnding.Value.Date)
      lo_Process.btnFile.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)

      Dim la_Lines As String() = File.ReadAllLines(ls_File)
      Assert.All(la_Lines, Sub(l) Assert.Equal(94, l.Length))
      Assert.Equal(0, la_Lines.Length Mod 10)
      Dim la_Entries = la_Lines.Where(Function(l) l.StartsWith("622")).ToArray()
      Assert.Equal(2, la_Entries.Length)
      ' The company's default balanced file offsets the credits with one debit (27) of the payroll account.
      Assert.Equal("0000097666", la_Lines.Single(Function(l) l.StartsWith("627")).Substring(29, 10))
      For Each ls_Entry As String In la_Entries
        Assert.Equal("22", ls_Entry.Substring(1, 2))
        Assert.Equal("041000124", ls_Entry.Substring(3, 9))
        Assert.Equal("0000048833", ls_Entry.Substring(29, 10))
      Next
      Assert.StartsWith("7000", la_Entries(0).Substring(12, 17))
      Assert.Contains("ALVAREZ", la_Entries(0).Substring(54, 22))
      Assert.Contains("BRENNAN", la_Entries(1).Substring(54, 22))
      Dim ls_Control As String = la_Lines.First(Function(l) l.StartsWith("9"))
      Assert.Equal("000000097666", ls_Control.Substring(43, 12))
      Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM aPyDD WHERE IsProcessed <> 0")))
      ' Closing saves the originator's choices in the common database this test made.
      lo_Process.Close()
      lo_Sel.Close()
      Assert.Equal(ls_File, New clsDDOrg(RenbeTix.modMain.go_Program.Connection, lo_Org.Id).DDFileSpec)
    End Using
  End Sub

  ''' <summary>
  ''' Setup > Direct Deposit Originators > Modify > Advanced: the immediate origin option picked
  ''' there (the federal EIN with a leading '1') is the one Process Direct Deposit writes in the
  ''' file header.
  ''' </summary>
  <Fact>
  Public Sub DirectDepositFileHeaderTakesTheOriginOptionItsOriginatorSaves()
    StartWithCompany("Juniper Landscaping")
    Dim ls_File As String = Path.Combine(DatabaseTests.NewFolder(), "ACHTRANS")
    Using lo_Watch As New DialogWatch
      EnterPayrollForTwo(
        Sub(ao_Em As clsEm)
          Dim lo_DD As New clsEmDD(ao_Em.Id)
          lo_DD.ListPosition = 1
          lo_DD.BankACH = "041000124"
          lo_DD.Account = "7000" & ao_Em.Id
          lo_DD.Calculation = cEnum.DDCalculation.Amount
          lo_DD.Rate = -1
          lo_DD.TransactionCode = cEnum.DDTransactionCode.Checking_Deposit
          lo_DD.Save()
        End Sub)
      Dim lo_Org As New clsDDOrg
      lo_Org.Status = CType(cEnumA.RecordStatus.Active, cEnum.Status)
      lo_Org.OriginatorName = "JUNIPER LANDSCAPING".PadRight(23)
      lo_Org.OriginatorACH = "041000124"
      lo_Org.OriginatorFEIN = "31-1234567"
      lo_Org.DestinationName = "FIRST OHIO BANK".PadRight(23)
      lo_Org.DestinationACH = "041000124"
      lo_Org.DDFileSpec = ls_File
      lo_Org.Save(RenbeTix.modMain.go_Program.Connection)
      Dim lo_Mod As New RenbeTix.frmDDOrgMod(New clsDDOrg(RenbeTix.modMain.go_Program.Connection, lo_Org.Id), Drawing.Point.Empty)
      lo_Mod.Show()
      Application.DoEvents()
      Using lo_Adv As New SetupMenuTests.OnForm(Of RenbeTix.frmDDOrgModAdv)(Sub(f)
                                                                              f.rdoFEIN_Right1.Checked = True
                                                                              f.btnOK.PerformClick()
                                                                            End Sub)
        lo_Mod.btnAdvanced.PerformClick()
      End Using
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()

      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDD)
      Dim lo_Sel As RenbeTix.frmDDSel = OpenForm(Of RenbeTix.frmDDSel)()
      lo_Sel.cboOriginator.SelectedIndex = lo_Sel.cboOriginator.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display.StartsWith("JUNIPER"))
      lo_Sel.btnOK.PerformClick()
      Application.DoEvents()
      OpenForm(Of RenbeTix.frmDDProcess)().btnFile.PerformClick()
      Application.DoEvents()
      Assert.Equal("1311234567", File.ReadAllLines(ls_File)(0).Substring(13, 10))
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Process Direct Deposit over several companies: a ticked company the user may not
  ''' open (its permissions saved without Open Company) is logged "No Permission"; once allowed, with
  ''' company passwords on and its password refused, it is logged "Bad Password".
  ''' </summary>
  <Fact>
  Public Sub DirectDepositLogNamesACompanyTheUserMayNotOpenAndARefusedPassword()
    StartWithCompany("Larch Hollow Farm")
    Dim li_Larch As Integer = RenbeTix.modMain.go_Company.Id
    RenbeTix.modMain.go_Company.SaveSetting("Program", "Control", cGenB.EncryptString("larch"))
    ' A second company made by frmCoNew_JET's OK in the same common database becomes the current one.
    Dim lo_New As New RenbeTix.frmCoNew_JET
    lo_New.MdiParent = RenbeTix.modMain.fMain
    RenbeTix.modMain.go_FormStack.Push(lo_New)
    lo_New.Show()
    Application.DoEvents()
    lo_New.txtName.Text = "Juniper Landscaping"
    lo_New.btnOK.PerformClick()
    Application.DoEvents()
    SetupMenuTests.CloseWindows()
    Dim lo_Perm As New RenbeTix.Common.cPermissions(RenbeTix.modMain.go_Program.Connection, li_Larch, RenbeTix.modMain.go_User.Id)
    lo_Perm(cEnumB.UserPermission.OpenCompany) = False
    lo_Perm.Save(RenbeTix.modMain.go_Program.Connection)
    Dim lo_Org As New clsDDOrg
    lo_Org.Status = CType(cEnumA.RecordStatus.Active, cEnum.Status)
    lo_Org.OriginatorName = "JUNIPER LANDSCAPING".PadRight(23)
    lo_Org.OriginatorACH = "041000124"
    lo_Org.DestinationName = "FIRST OHIO BANK".PadRight(23)
    lo_Org.DestinationACH = "041000124"
    lo_Org.DDFileSpec = Path.Combine(DatabaseTests.NewFolder(), "ACHTRANS")
    lo_Org.Save(RenbeTix.modMain.go_Program.Connection)
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      ' The menu's frmDDSel with this originator and only Larch Hollow Farm ticked; its OK, then File.
      Dim lo_Log As Func(Of String) =
        Function()
          MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDD)
          Dim lo_Sel As RenbeTix.frmDDSel = OpenForm(Of RenbeTix.frmDDSel)()
          lo_Sel.cboOriginator.SelectedIndex = lo_Sel.cboOriginator.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display.StartsWith("JUNIPER"))
          lo_Sel.lst.SetItemChecked(lo_Sel.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display = "Larch Hollow Farm"), True)
          lo_Sel.rdoMany.Checked = True
          lo_Sel.btnOK.PerformClick()
          Application.DoEvents()
          Dim lo_Process As RenbeTix.frmDDProcess = OpenForm(Of RenbeTix.frmDDProcess)()
          lo_Process.btnFile.PerformClick()
          Application.DoEvents()
          SetupMenuTests.CloseWindows()
          Return String.Join("|", DirectCast(Field(lo_Process, "ms_Log"), String())) & "|"
        End Function
      Assert.Contains("|Larch Hollow Farm|" & vbTab & "No Permission|", lo_Log())

      lo_Perm(cEnumB.UserPermission.OpenCompany) = True
      lo_Perm.Save(RenbeTix.modMain.go_Program.Connection)
      RenbeTix.modMain.go_Program.SaveSetting("Program", "Authorization", CStr(CInt(cEnumB.PasswordOption.Required)))
      RenbeTix.modMain.go_Program.SaveSetting("Program", "Company Password", "1")
      CheckTests.WhenShown(Of RenbeTix.frmMainPassword)(Sub(f) f.btnCancel.PerformClick(), lo_Failures)
      Assert.Contains("|Larch Hollow Farm|" & vbTab & "Bad Password|", lo_Log())
      Assert.Empty(lo_Failures)
      Assert.Equal("Juniper Landscaping", RenbeTix.modMain.go_Company.Name)
    End Using
  End Sub

  ''' <summary>
  ''' Process Direct Deposit under logon passwords for a user whose rights in the company lack the
  ''' direct deposit of payroll: both employees' deposits are left out of the file and the log
  ''' counts them as skipped for lack of permission.
  ''' </summary>
  <Fact>
  Public Sub PayrollDepositsTheUserMayNotProcessAreLoggedAsSkippedForPermission()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      EnterPayrollForTwo(
        Sub(ao_Em As clsEm)
          Dim lo_DD As New clsEmDD(ao_Em.Id)
          lo_DD.ListPosition = 1
          lo_DD.BankACH = "041000124"
          lo_DD.Account = "7000" & ao_Em.Id
          lo_DD.Calculation = cEnum.DDCalculation.Amount
          lo_DD.Rate = -1
          lo_DD.TransactionCode = cEnum.DDTransactionCode.Checking_Deposit
          lo_DD.Save()
        End Sub)
      RenbeTix.modMain.go_Program.SaveSetting("Program", "Authorization", CStr(CInt(cEnumB.PasswordOption.Logon)))
      Dim lo_Perm As New RenbeTix.Common.cPermissions(RenbeTix.modMain.go_Program.Connection, RenbeTix.modMain.go_Company.Id, RenbeTix.modMain.go_User.Id)
      lo_Perm(cEnumB.UserPermission.PyProcessDD) = False
      lo_Perm.Save(RenbeTix.modMain.go_Program.Connection)

      Assert.DoesNotContain(ProcessDirectDeposit(Path.Combine(DatabaseTests.NewFolder(), "ACHTRANS")), Function(l) l.StartsWith("622"))
      Assert.Contains(vbTab & "Total payroll items skipped because you don't have permission: 2",
                      DirectCast(Field(Application.OpenForms.OfType(Of RenbeTix.frmDDProcess)().Single(), "ms_Log"), String()))
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' An originator for the current company writing to as_File, and Activities > Process Direct
  ''' Deposit run for it as the menu does (frmDDSel, then frmDDProcess's File); the file's lines.
  ''' </summary>
  Private Shared Function ProcessDirectDeposit(ByVal as_File As String) As String()
    Dim lo_Org As New clsDDOrg
    lo_Org.Status = CType(cEnumA.RecordStatus.Active, cEnum.Status)
    lo_Org.OriginatorName = "JUNIPER LANDSCAPING".PadRight(23)
    lo_Org.OriginatorACH = "041000124"
    lo_Org.OriginatorFEIN = "31-1234567"
    lo_Org.OriginatorOption = cEnumB.DDOriginatorOption.OriginatorACH
    lo_Org.DestinationName = "FIRST OHIO BANK".PadRight(23)
    lo_Org.DestinationACH = "041000124"
    lo_Org.DDFileSpec = as_File
    lo_Org.Save(RenbeTix.modMain.go_Program.Connection)

    MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDD)
    Dim lo_Sel As RenbeTix.frmDDSel = OpenForm(Of RenbeTix.frmDDSel)()
    lo_Sel.cboOriginator.SelectedIndex = lo_Sel.cboOriginator.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display.StartsWith("JUNIPER"))
    lo_Sel.btnOK.PerformClick()
    Application.DoEvents()
    Dim lo_Process As RenbeTix.frmDDProcess = OpenForm(Of RenbeTix.frmDDProcess)()
    lo_Process.btnFile.PerformClick()
    Application.DoEvents()
    Dim la_Lines As String() = File.ReadAllLines(as_File)
    Assert.All(la_Lines, Sub(l) Assert.Equal(94, l.Length))
    Return la_Lines
  End Function

  ''' <summary>
  ''' A tax deposit paid by direct deposit: the deposit type's direct deposit tab (frmCoDpoMod)
  ''' takes the payee's bank, account and "Checking Deposit (22)", Activities > Enter Deposit and
  ''' Payment Data enters a payment of that type, and Process Direct Deposit writes it in a tax
  ''' deposit batch as a checking credit (22) of the payment amount to the payee, marked processed.
  ''' </summary>
  <Fact>
  Public Sub TaxDepositPaidByDirectDepositIsCreditedInTheACHFile()
    StartWithCompany("Juniper Landscaping")
    Dim ls_File As String = Path.Combine(DatabaseTests.NewFolder(), "ACHTRANS")
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataDpo)
      Dim lo_PmtSel As RenbeTix.frmPmtSel = OpenForm(Of RenbeTix.frmPmtSel)()
      Dim lo_Type As New RenbeTix.frmPmtTypeSel(lo_PmtSel)
      lo_Type.Show()
      Application.DoEvents()
      lo_Type.lst.SelectedIndex = lo_Type.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display = "Form 941 Taxes")
      Dim li_IdCoDpo As Integer = CType(lo_Type.lst.SelectedItem, cListItem).Id
      Dim lo_CoDpo As New clsCoDpo(li_IdCoDpo)
      Assert.Equal(cEnum.TaxDed.Tax, lo_CoDpo.TaxDed)

      Dim lo_DpoMod As New RenbeTix.frmCoDpoMod(lo_CoDpo)
      lo_DpoMod.Show()
      Application.DoEvents()
      Assert.Equal({"Checking Deposit (22)", "Savings Deposit (32)", "General Ledger Deposit (42)", "Checking Deposit Prenote (23)", "Savings Deposit Prenote (33)", "General Ledger Deposit Prenote (43)"},
                   lo_DpoMod.cboTransactionCode.Items.Cast(Of cListItem)().Select(Function(i) i.Display & "").ToArray())
      Assert.Equal({22, 32, 42, 23, 33, 43}, lo_DpoMod.cboTransactionCode.Items.Cast(Of cListItem)().Select(Function(i) CInt(i.Id)).ToArray())
      lo_DpoMod.chkInclude.Checked = True
      lo_DpoMod.cboBankACH.Text = "044000037"
      lo_DpoMod.txtAccount.Text = "99001122"
      lo_DpoMod.txtIdNumber.Text = "31-1234567"
      lo_DpoMod.cboTransactionCode.SelectedIndex = 0
      lo_DpoMod.btnOK.PerformClick()
      Application.DoEvents()
      lo_DpoMod.Close()
      Assert.Equal(22, CInt(Scalar("SELECT DDTransactionCode FROM aCoDpo WHERE Id = ?", li_IdCoDpo)))

      lo_Type.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPmtMod = OpenForm(Of RenbeTix.frmPmtMod)()
      lo_Mod.grd.Row(0).Cell(1).Text = "250.75"
      Invoke(lo_Mod, "grd_EditComplete", 0, 1)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)

      Dim la_Lines As String() = ProcessDirectDeposit(ls_File)
      Assert.Empty(lo_Watch.Messages)
      Dim ls_Batch As String = la_Lines.Single(Function(l) l.StartsWith("5"))
      Assert.Equal("DEPOSIT", ls_Batch.Substring(53, 10).Trim())
      Dim ls_Entry As String = la_Lines.Single(Function(l) l.StartsWith("622"))
      Assert.Equal("044000037", ls_Entry.Substring(3, 9))
      Assert.Equal("99001122", ls_Entry.Substring(12, 17).Trim())
      Assert.Equal("0000025075", ls_Entry.Substring(29, 10))
      Assert.Equal("0000025075", la_Lines.Single(Function(l) l.StartsWith("627")).Substring(29, 10))
      Assert.Equal("000000025075", la_Lines.First(Function(l) l.StartsWith("9")).Substring(43, 12))
      Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aPmt WHERE DDIsProcessed <> 0")))
    End Using
  End Sub

  ''' <summary>
  ''' Net pay split between a savings and a checking account (the employee's direct deposit list:
  ''' $100 to savings first, the rest to checking): clsPy.Calculate gives each split its share, and
  ''' Process Direct Deposit writes a savings credit (32) of 100.00 and a checking credit (22) of
  ''' the rest for each employee.
  ''' </summary>
  <Fact>
  Public Sub DirectDepositSplitsNetPayBetweenSavingsAndChecking()
    StartWithCompany("Juniper Landscaping")
    Dim ls_File As String = Path.Combine(DatabaseTests.NewFolder(), "ACHTRANS")
    Using lo_Watch As New DialogWatch
      EnterPayrollForTwo(
        Sub(ao_Em As clsEm)
          Dim lo_Savings As New clsEmDD(ao_Em.Id)
          lo_Savings.ListPosition = 1
          lo_Savings.BankACH = "041000124"
          lo_Savings.Account = "5100" & ao_Em.Id
          lo_Savings.Calculation = cEnum.DDCalculation.Amount
          lo_Savings.Rate = 100D
          lo_Savings.TransactionCode = cEnum.DDTransactionCode.Savings_Deposit
          lo_Savings.Save()
          Dim lo_Checking As New clsEmDD(ao_Em.Id)
          lo_Checking.ListPosition = 2
          lo_Checking.BankACH = "041000124"
          lo_Checking.Account = "7000" & ao_Em.Id
          lo_Checking.Calculation = cEnum.DDCalculation.Amount
          lo_Checking.Rate = -1
          lo_Checking.TransactionCode = cEnum.DDTransactionCode.Checking_Deposit
          lo_Checking.Save()
        End Sub)

      Dim la_Entries = ProcessDirectDeposit(ls_File).Where(Function(l) l.StartsWith("6") AndAlso l.Substring(1, 2) <> "27").ToArray()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(4, la_Entries.Length)
      Dim la_Savings = la_Entries.Where(Function(l) l.Substring(1, 2) = "32").ToArray()
      Assert.Equal(2, la_Savings.Length)
      Assert.All(la_Savings, Sub(l)
                               Assert.StartsWith("5100", l.Substring(12, 17))
                               Assert.Equal("0000010000", l.Substring(29, 10))
                             End Sub)
      Dim la_Checking = la_Entries.Where(Function(l) l.Substring(1, 2) = "22").ToArray()
      Assert.Equal(2, la_Checking.Length)
      Assert.All(la_Checking, Sub(l)
                                Assert.StartsWith("7000", l.Substring(12, 17))
                                Assert.Equal("0000038833", l.Substring(29, 10))
                              End Sub)
    End Using
  End Sub

  ''' <summary>
  ''' A recipient of form ae_Type whose payments go to a checking account (as the recipient's direct
  ''' deposit screen saves it), paid 500.00 through Activities > Enter Form 1099 Payment Data.
  ''' </summary>
  Private Shared Sub PayForm1099ByDirectDeposit(ByVal ae_Type As cEnum.Form1099Type)
    Dim lo_Rc As New clsRc(ae_Type)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.Save()
    Dim lo_DD As New clsRcDD(lo_Rc.Id)
    lo_DD.ListPosition = 1
    lo_DD.BankACH = "041000124"
    lo_DD.Account = "88001"
    lo_DD.Calculation = cEnum.DDCalculation.Amount
    lo_DD.Rate = -1
    lo_DD.TransactionCode = cEnum.DDTransactionCode.ACHCheckingCredit
    lo_DD.Save()
    MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuMode)
    MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
    Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
    lo_Sel.dtpPayDate.Value = md_PayDate
    Invoke(lo_Sel, "Fill")
    lo_Sel.lstToBePaid.SetSelected(0, True)
    lo_Sel.btnEnterData.PerformClick()
    Application.DoEvents()
    Dim lo_Mod As RenbeTix.frmPaMod = OpenForm(Of RenbeTix.frmPaMod)()
    Dim li_Row As Integer = Enumerable.Range(0, lo_Mod.grdCmp.Rows).First(Function(r) lo_Mod.grdCmp.Row(r).Cell(4).Text <> "")
    lo_Mod.grdCmp.Row(li_Row).Cell(1).Text = "10"
    lo_Mod.grdCmp.Row(li_Row).Cell(2).Text = "50"
    lo_Mod.grdCmp.Row(li_Row).Cell(3).Text = "500"
    Invoke(lo_Mod, "grdCmp_EditComplete", li_Row, 3)
    lo_Mod.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Equal(500D, CDec(Scalar("SELECT Amount FROM aPaDD")))
    SetupMenuTests.CloseWindows()
  End Sub

  ''' <summary>
  ''' In 1099 mode, a payment entered for a recipient whose whole net goes to a checking account
  ''' (the recipient's direct deposit list) gets its direct deposit amount from clsPa.Calculate,
  ''' and Process Direct Deposit writes it in the batch of its form (MISC, DIV, INT or R) as a
  ''' checking credit (22) of the net.
  ''' </summary>
  <Theory>
  <InlineData(cEnum.Form1099Type.MISC, "PAYMENT")>
  <InlineData(cEnum.Form1099Type.DIV, "DIVIDEND")>
  <InlineData(cEnum.Form1099Type.INT, "INTEREST")>
  <InlineData(cEnum.Form1099Type.R, "PENSION")>
  Public Sub Form1099PaymentIsDirectDepositedInTheBatchOfItsForm(ByVal ae_Type As cEnum.Form1099Type, ByVal as_Batch As String)
    StartWithCompany("Juniper Landscaping")
    Dim ls_File As String = Path.Combine(DatabaseTests.NewFolder(), "ACHTRANS")
    Using lo_Watch As New DialogWatch
      PayForm1099ByDirectDeposit(ae_Type)

      Dim la_Lines As String() = ProcessDirectDeposit(ls_File)
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(as_Batch, la_Lines.Single(Function(l) l.StartsWith("5")).Substring(53, 10).Trim())
      Dim ls_Entry As String = la_Lines.Single(Function(l) l.StartsWith("622"))
      Assert.Equal("88001", ls_Entry.Substring(12, 17).Trim())
      Assert.Equal("0000050000", ls_Entry.Substring(29, 10))
      Assert.Contains("CASTILLO", ls_Entry.Substring(54, 22))
    End Using
  End Sub

  ''' <summary>
  ''' With the company's direct deposit option "Include company records but with zero amounts", a
  ''' Form 1099 payment's batch holds the zero offset debit (27), so its header and control carry
  ''' the mixed service class 200, not the credits-only 220.
  ''' </summary>
  <Theory>
  <InlineData(cEnum.Form1099Type.MISC)>
  <InlineData(cEnum.Form1099Type.DIV)>
  <InlineData(cEnum.Form1099Type.INT)>
  <InlineData(cEnum.Form1099Type.R)>
  Public Sub Form1099BatchWithZeroCompanyDebitIsMarkedMixed(ByVal ae_Type As cEnum.Form1099Type)
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      PayForm1099ByDirectDeposit(ae_Type)
      RenbeTix.modMain.go_Company.SaveSetting("Direct Deposit", "File Balance Option", CStr(CByte(cEnumB.DDFileBalanceOption.CompanyZero)))

      Dim la_Lines As String() = ProcessDirectDeposit(Path.Combine(DatabaseTests.NewFolder(), "ACHTRANS"))
      Assert.Equal("0000000000", la_Lines.Single(Function(l) l.StartsWith("627")).Substring(29, 10))
      Assert.Equal("200", la_Lines.Single(Function(l) l.StartsWith("5")).Substring(1, 3))
      Assert.Equal("200", la_Lines.Single(Function(l) l.StartsWith("8")).Substring(1, 3))
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' Process Direct Deposit under logon passwords for a user whose rights in the company lack the
  ''' direct deposit of 1099 payments (EFT): a 1099-INT or 1099-R payment is left out of the file and
  ''' the log counts it as skipped for lack of permission.
  ''' </summary>
  <Theory>
  <InlineData(cEnum.Form1099Type.INT, "INT")>
  <InlineData(cEnum.Form1099Type.R, "R")>
  Public Sub Form1099PaymentTheUserMayNotDepositIsLoggedAsSkippedForPermission(ByVal ae_Type As cEnum.Form1099Type, ByVal as_Form As String)
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      PayForm1099ByDirectDeposit(ae_Type)
      RenbeTix.modMain.go_Program.SaveSetting("Program", "Authorization", CStr(CInt(cEnumB.PasswordOption.Logon)))
      Dim lo_Perm As New RenbeTix.Common.cPermissions(RenbeTix.modMain.go_Program.Connection, RenbeTix.modMain.go_Company.Id, RenbeTix.modMain.go_User.Id)
      lo_Perm(cEnumB.UserPermission.EFT) = False
      lo_Perm.Save(RenbeTix.modMain.go_Program.Connection)

      Assert.DoesNotContain(ProcessDirectDeposit(Path.Combine(DatabaseTests.NewFolder(), "ACHTRANS")), Function(l) l.StartsWith("622"))
      Assert.Contains(vbTab & "Total Form 1099-" & as_Form & " items skipped because you don't have permission: 1",
                      DirectCast(Field(Application.OpenForms.OfType(Of RenbeTix.frmDDProcess)().Single(), "ms_Log"), String()))
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Reconcile Checking Account for the payroll's account: the statement's ending balance
  ''' goes in (frmCkReconcileSetup), the two payroll checks are listed (frmCkReconcileClear), the
  ''' first is marked cleared, and OK stores the cleared mark and the account's new balance.
  ''' </summary>
  <Fact>
  Public Sub ReconcileClearsTheChosenCheck()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      Dim la_Ids As Integer() = EnterPayrollForTwo()
      Dim li_IdCkAct As Integer = CInt(Scalar("SELECT IdCkAct FROM aPy WHERE Id = ?", la_Ids(0)))
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActReconcile)
      Dim lo_Setup As RenbeTix.frmCkReconcileSetup = OpenForm(Of RenbeTix.frmCkReconcileSetup)()
      lo_Setup.txtNewBalance.Text = "1511.67"
      lo_Setup.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Clear As RenbeTix.frmCkReconcileClear = OpenForm(Of RenbeTix.frmCkReconcileClear)()
      Assert.Equal(2, lo_Clear.lsv.Items.Count)
      Dim lo_First As ListViewItem = lo_Clear.lsv.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(7).Text = CStr(la_Ids(0)))
      Assert.Equal("488.33", lo_First.SubItems(4).Text)
      lo_First.Checked = True
      lo_Clear.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.True(CBool(Scalar("SELECT Cleared FROM aPy WHERE Id = ?", la_Ids(0))))
      Assert.False(CBool(Scalar("SELECT Cleared FROM aPy WHERE Id = ?", la_Ids(1))))
      Assert.Equal(1511.67D, New RenbeTix.Check.cCkAct(RenbeTix.modMain.go_Company.Connection, li_IdCkAct).Balance)
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Print Labels and Print Worksheets: each lists the employees, and Display lays the
  ''' chosen employees' labels or worksheets out on pages with ink on them.
  ''' </summary>
  <Fact>
  Public Sub LabelsAndWorksheetsAreLaidOutForTheEmployees()
    StartWithCompany("Juniper Landscaping")
    NewHourlyEmployee("1", "Alvarez", 15D)
    NewHourlyEmployee("2", "Brennan", 20D)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActLabels)
      Dim lo_Labels As RenbeTix.frmSpLabels = OpenForm(Of RenbeTix.frmSpLabels)()
      Assert.Equal(2, lo_Labels.lst.Items.Count)
      ' Setup: the label carries the employee's name and full address.
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmSpLabelsSet)(
        Sub(f)
          f.lstItems.SelectedIndex = 0
          f.btnAdd.PerformClick()
          f.lstItems.SelectedIndex = f.lstItems.Items.Cast(Of RenbeTix.Support.clsRpItem)().ToList().FindIndex(Function(i) i.Title = "Address (Full)")
          f.btnAdd.PerformClick()
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      lo_Labels.btnSetup.PerformClick()
      Assert.Empty(lo_Failures)
      lo_Labels.lst.SetSelected(0, True)
      lo_Labels.lst.SetSelected(1, True)
      lo_Labels.btnDisplay.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(2, RenbeTix.modMain.go_RpController.Items.Count)
      ' The report window Display opened is put away; the pages are drawn as its preview draws them.
      OpenForm(Of RenbeTix.frmReport)().Dispose()
      Dim lo_Pages As List(Of Drawing.Bitmap) = ReportsTests.DrawPages(RenbeTix.modMain.go_RpController)
      Assert.True(TaxFormsTests.CountInk(lo_Pages(0), New Drawing.Rectangle(0, 0, 850, 1100)) > 100, "the label page is blank")
      SetupMenuTests.CloseWindows()

      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActWorksheets)
      Dim lo_Sheets As RenbeTix.frmEmWorksheetSel = OpenForm(Of RenbeTix.frmEmWorksheetSel)()
      Assert.Equal(2, lo_Sheets.lst.Items.Count)
      ' Setup: the columns cleared, then the regular wages' rate (filled in) and its hours (left to
      ' fill in) dropped on the first two, and OK.
      Dim ls_Regular As String = CStr(Scalar("SELECT Title FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.RegularWages)))
      CheckTests.WhenShown(Of RenbeTix.frmEmWorksheetSet)(
        Sub(f)
          f.btnClear.PerformClick()
          ReportsTests.DropOn(f.lstIncRate, ls_Regular, f.drp0)
          ReportsTests.DropOn(f.lstInc, ls_Regular, f.drp1)
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      lo_Sheets.btnSetup.PerformClick()
      Assert.Empty(lo_Failures)
      lo_Sheets.lst.SetSelected(0, True)
      lo_Sheets.lst.SetSelected(1, True)
      lo_Sheets.btnDisplay.PerformClick()
      Application.DoEvents()
      OpenForm(Of RenbeTix.frmReport)().Dispose()
      lo_Pages = ReportsTests.DrawPages(RenbeTix.modMain.go_RpController)
      Assert.True(TaxFormsTests.CountInk(lo_Pages(0), New Drawing.Rectangle(0, 0, 850, 1100)) > 100, "the worksheet page is blank")
      Assert.Empty(lo_Watch.Messages)
      ' The report window's File button: each employee's rate, and an empty hours column.
      Dim ls_File As String = Path.Combine(CommonTests.NewCommonFolder(), "worksheet.csv")
      CheckTests.WhenShown(Of RenbeTix.frmRpToFile)(
        Sub(f)
          f.txtFile.Text = ls_File
          f.cboDelimiter.SelectedIndex = cEnumB.RpDelimiter.Comma
          f.chkQuotes.Checked = False
          f.btnFile.PerformClick()
          f.Close()
        End Sub, lo_Failures)
      RenbeTix.modMain.go_RpController.SendToFile()
      Assert.Empty(lo_Failures)
      Dim la_Lines As String() = File.ReadAllLines(ls_File)
      Assert.Contains(la_Lines, Function(l) l.Contains("Alvarez") AndAlso l.EndsWith(",15.00,"))
      Assert.Contains(la_Lines, Function(l) l.Contains("Brennan") AndAlso l.EndsWith(",20.00,"))
    End Using
  End Sub

  ''' <summary>
  ''' Labels for Form 1099 recipients (Setup > Recipients' Labels button) and for companies (the main
  ''' window's company label handler; the company list's Labels button is hidden in this edition by
  ''' cProgram.Feature): the list holds the recipient or the open company, Setup offers the
  ''' kind's own items, and Display lays the chosen label out on a page with ink on it (the
  ''' company's label holds its name alone).
  ''' </summary>
  <Fact>
  Public Sub RecipientAndCompanyLabelsAreLaidOut()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.Address.Street1 = "12 Elm Street"
    lo_Rc.Address.City = "Dayton"
    lo_Rc.Address.State = "OH"
    lo_Rc.Address.PostalCode = "45402"
    lo_Rc.Save()
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuMode)
      For Each lo_Case As Tuple(Of Action, String, String) In {
          Tuple.Create(New Action(Sub()
                                    MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuSetupRcSelection)
                                    RenbeTix.frmRcSel.DefInstance.btnLabels.PerformClick()
                                  End Sub), " Form 1099 Recipient Labels Setup", "Castillo"),
          Tuple.Create(New Action(Sub() RenbeTix.modMain.fMain.mnuLabelsCo_Click(Nothing, EventArgs.Empty)), " Company Labels Setup", "Juniper Landscaping")}
        lo_Case.Item1.Invoke()
        Application.DoEvents()
        Dim lo_Labels As RenbeTix.frmSpLabels = OpenForm(Of RenbeTix.frmSpLabels)()
        Dim li_Index As Integer = lo_Labels.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display.Contains(lo_Case.Item3))
        Assert.True(li_Index >= 0, lo_Case.Item3 & " is not listed")
        Dim ls_Title As String = ""
        Dim lo_Failures As New List(Of Exception)
        CheckTests.WhenShown(Of RenbeTix.frmSpLabelsSet)(
          Sub(f)
            ls_Title = f.Text
            For li_Item As Integer = 0 To f.lstItems.Items.Count - 1
              f.lstItems.SelectedIndex = li_Item
              f.btnAdd.PerformClick()
            Next
            f.btnOK.PerformClick()
          End Sub, lo_Failures)
        lo_Labels.btnSetup.PerformClick()
        Assert.Empty(lo_Failures)
        Assert.Equal(lo_Case.Item2, ls_Title)
        lo_Labels.lst.ClearSelected()
        lo_Labels.lst.SetSelected(li_Index, True)
        lo_Labels.btnDisplay.PerformClick()
        Application.DoEvents()
        Assert.Empty(lo_Watch.Messages)
        Assert.Equal(1, RenbeTix.modMain.go_RpController.Items.Count)
        OpenForm(Of RenbeTix.frmReport)().Dispose()
        Dim lo_Pages As List(Of Drawing.Bitmap) = ReportsTests.DrawPages(RenbeTix.modMain.go_RpController)
        Assert.True(TaxFormsTests.CountInk(lo_Pages(0), New Drawing.Rectangle(0, 0, 850, 1100)) > 20, "the label page of " & lo_Case.Item3 & " is blank")
        SetupMenuTests.CloseWindows()
      Next
    End Using
  End Sub

  ''' <summary>
  ''' A mail server on this machine for the e-mailed summaries: answers the SMTP dialog and keeps each
  ''' message's text as it arrives.
  ''' </summary>
  Private NotInheritable Class MailServer
    Implements IDisposable
    Private ReadOnly mo_Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
    Public ReadOnly Messages As New Concurrent.ConcurrentQueue(Of String)

    Public Sub New()
      mo_Listener.Start()
      Dim lo_Thread As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
      lo_Thread.Start()
    End Sub

    Public ReadOnly Property Port As Integer
      Get
        Return CType(mo_Listener.LocalEndpoint, Net.IPEndPoint).Port
      End Get
    End Property

    Private Sub Serve()
      Try
        Do
          Using lo_Client As Net.Sockets.TcpClient = mo_Listener.AcceptTcpClient()
            Dim lo_Reader As New StreamReader(lo_Client.GetStream())
            Dim lo_Writer As New StreamWriter(lo_Client.GetStream()) With {.NewLine = vbCrLf, .AutoFlush = True}
            Dim lo_Text As Text.StringBuilder = Nothing
            lo_Writer.WriteLine("220 localhost")
            Do
              Dim ls_Line As String = lo_Reader.ReadLine()
              If ls_Line Is Nothing Then Exit Do
              If lo_Text IsNot Nothing Then
                If ls_Line = "." Then
                  Messages.Enqueue(lo_Text.ToString())
                  lo_Text = Nothing
                  lo_Writer.WriteLine("250 OK")
                Else
                  lo_Text.AppendLine(ls_Line)
                End If
              ElseIf ls_Line.StartsWith("DATA") Then
                lo_Text = New Text.StringBuilder
                lo_Writer.WriteLine("354 End with <CRLF>.<CRLF>")
              ElseIf ls_Line.StartsWith("QUIT") Then
                lo_Writer.WriteLine("221 Bye")
                Exit Do
              Else
                lo_Writer.WriteLine("250 OK")
              End If
            Loop
          End Using
        Loop
      Catch ex As Net.Sockets.SocketException
      Catch ex As ObjectDisposedException
      End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      mo_Listener.Stop()
    End Sub
  End Class

  ''' <summary>
  ''' Print Checks > E-mail Summaries for the payroll: with the sender's address set for the company and
  ''' the mail server of Email Setup pointed at this machine, each employee gets a payroll summary at
  ''' the address on file, showing the net pay.
  ''' </summary>
  <Fact>
  Public Sub PayrollSummariesAreEmailedToTheEmployees()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch, lo_Server As New MailServer
      EnterPayrollForTwo(
        Sub(ao_Em As clsEm)
          ao_Em.EMailAddress = ao_Em.Name.Last.ToLower() & "@juniper.test"
          ao_Em.Save()
        End Sub)
      RenbeTix.modMain.go_Company.SaveSetting("Settings", "Email From Address", "payroll@juniper.test")
      RenbeTix.modMain.go_Program.SaveSetting("Email", "SMTP Server", "127.0.0.1")
      RenbeTix.modMain.go_Program.SaveSetting("Email", "Port", CStr(lo_Server.Port))

      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActCk)
      Dim lo_Sel As RenbeTix.frmCkSel = OpenForm(Of RenbeTix.frmCkSel)()
      Assert.Equal(2, lo_Sel.lsv.Items.Count)
      For Each lo_Item As ListViewItem In lo_Sel.lsv.Items
        lo_Item.Selected = True
      Next
      lo_Sel.btnSummaryEmail.PerformClick()
      Application.DoEvents()
      For li_Wait As Integer = 1 To 50
        If lo_Server.Messages.Count >= 2 Then Exit For
        Threading.Thread.Sleep(100)
      Next
      Assert.Empty(lo_Watch.Messages)
      Dim la_Mail As String() = lo_Server.Messages.ToArray()
      Assert.Equal(2, la_Mail.Length)
      For Each ls_Name As String In {"alvarez", "brennan"}
        Dim ls_Mail As String = la_Mail.Single(Function(m) m.Contains("To: <" & ls_Name & "@juniper.test>"))
        Assert.Contains("From: <payroll@juniper.test>", ls_Mail)
        Assert.Contains("Subject: Payroll Summary", ls_Mail)
        Assert.Contains("488.33", ls_Mail)
      Next
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Enter Deposit and Payment Data: frmPmtSel, Add's list of deposit types
  ''' (frmPmtTypeSel), the first type opens frmPmtMod for a new payment; an amount typed into its
  ''' first line makes the payment amount, and OK saves the payment with its lines.
  ''' </summary>
  <Fact>
  Public Sub TaxDepositIsEnteredAndSaved()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataDpo)
      Dim lo_Sel As RenbeTix.frmPmtSel = OpenForm(Of RenbeTix.frmPmtSel)()
      Assert.True(lo_Sel.btnAdd.Enabled)
      Dim lo_Type As New RenbeTix.frmPmtTypeSel(lo_Sel)
      lo_Type.Show()
      Application.DoEvents()
      Assert.True(lo_Type.lst.Items.Count > 0)
      lo_Type.lst.SelectedIndex = 0
      lo_Type.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPmtMod = OpenForm(Of RenbeTix.frmPmtMod)()
      Assert.True(lo_Mod.grd.Rows > 0)
      lo_Mod.grd.Row(0).Cell(1).Text = "250.75"
      Invoke(lo_Mod, "grd_EditComplete", 0, 1)
      Assert.Equal("250.75", lo_Mod.txtPaymentAmount.Text)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aPmt")))
      Assert.Equal(250.75D, CDec(Scalar("SELECT PaymentAmount FROM aPmt")))
    End Using
  End Sub

  ''' <summary>The deposit window's EFTPS button on a Form 941 deposit: the EFTPS window names its tax type, period and form code.</summary>
  <Fact>
  Public Sub Form941DepositOpensTheEFTPSWindowWithItsTaxTypeAndPeriod()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Failures As New List(Of Exception)
    Dim ls_Shown As String = ""
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataDpo)
      Dim lo_Type As New RenbeTix.frmPmtTypeSel(OpenForm(Of RenbeTix.frmPmtSel)())
      lo_Type.Show()
      Application.DoEvents()
      lo_Type.lst.SelectedItem = lo_Type.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Form 941 Taxes")
      lo_Type.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPmtMod = OpenForm(Of RenbeTix.frmPmtMod)()
      lo_Mod.grd.Row(0).Cell(1).Text = "250.75"
      Invoke(lo_Mod, "grd_EditComplete", 0, 1)
      lo_Mod.cboQuarter.SelectedIndex = 1
      CheckTests.WhenShown(Of RenbeTix.frmPmtEFTPS)(Sub(f)
                                                      ls_Shown = f.txtTaxType.Text & "|" & f.txtPeriod.Text & "|" & f.txtQual.Text
                                                      f.btnClose.PerformClick()
                                                    End Sub, lo_Failures)
      lo_Mod.btnEFTPS.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Empty(lo_Failures)
    Assert.Equal("Form 941 Taxes|" & cGenB.DateToQuarterString(#6/1/2006#) & "|94105", ls_Shown)
  End Sub

  ''' <summary>In 1099 mode, the payment window's time calculator with automatic overtime: its regular and overtime hours go to the Regular and Overtime Compensation lines.</summary>
  <Fact>
  Public Sub Form1099PaymentsTimeCalculatorFillsTheRegularAndOvertimeHours()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuMode)
      Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC)
      lo_Rc.Name.Last = "Castillo"
      lo_Rc.Name.First = "Rosa"
      lo_Rc.Name.Middle = ""
      lo_Rc.CmpAL.Add(New clsRcCmp(0, CInt(Scalar("SELECT Id FROM aCoCmp WHERE Title = ?", "Overtime Compensation"))))
      lo_Rc.Save()
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPaMod = OpenForm(Of RenbeTix.frmPaMod)()
      Dim lf_Row As Func(Of String, Integer) = Function(t) Enumerable.Range(0, lo_Mod.grdCmp.Rows).Single(Function(r) lo_Mod.grdCmp.Row(r).Cell(0).Text = t)
      CheckTests.WhenShown(Of RenbeTix.frmSpCalculator)(Sub(f)
                                                          f.tbs.SelectedIndex = 0
                                                          f.chkOvertime.Checked = True
                                                          f.txtRgHours.Text = "40"
                                                          f.txtOtHours.Text = "5"
                                                          f.btnApply.PerformClick()
                                                        End Sub, lo_Failures)
      Invoke(lo_Mod, "grdCmp_KeyActivated", cEnumB.KeyAction.CalculatorTime, lf_Row("Regular Compensation"), 1)
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Equal({40D, 5D}, {CDec(lo_Mod.grdCmp.Row(lf_Row("Regular Compensation")).Cell(1).Text), CDec(lo_Mod.grdCmp.Row(lf_Row("Overtime Compensation")).Cell(1).Text)})
      lo_Mod.Close()
    End Using
  End Sub

  ''' <summary>
  ''' In 1099 mode, a 1099-DIV, INT and R recipient's amount typed in frmPaMod's compensation grid
  ''' is saved and shows in box 1a / 1 / 1 of its form's preview.
  ''' </summary>
  <Fact>
  Public Sub Form1099DivIntAndRPaymentsTypedInThePaymentWindowAreSavedAndShowOnTheirForms()
    StartWithCompany("Juniper Orchards")
    Dim la_Types As cEnum.Form1099Type() = {cEnum.Form1099Type.DIV, cEnum.Form1099Type.INT, cEnum.Form1099Type.R}
    Dim la_Titles As String() = {"Ordinary Dividend", "Interest", "Distribution"}
    Dim la_Amounts As Decimal() = {1500D, 320D, 4000D}
    Dim la_Names As String() = {"Castillo", "Okafor", "Brennan"}
    For li As Integer = 0 To 2
      Dim lo_Rc As New clsRc(la_Types(li), 0, "OH")
      lo_Rc.Name.Last = la_Names(li)
      lo_Rc.Name.First = "Rosa"
      lo_Rc.Name.Middle = ""
      lo_Rc.SSAN = "212-45-678" & CStr(li)
      lo_Rc.Save()
    Next
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuMode)
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      For li As Integer = 0 To 2
        lo_Sel.lstToBePaid.SetSelected(li, True)
      Next
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      ' Each recipient's amount typed in its compensation's amount column (the dividend, interest or distribution), the
      ' one compensation a new recipient of its form starts with.
      Dim lo_Mod As RenbeTix.frmPaMod = OpenForm(Of RenbeTix.frmPaMod)()
      For li As Integer = 0 To 2
        Dim li_Rc As Integer = Array.FindIndex(la_Names, Function(n) lo_Mod.txtRecipient.Text.Contains(n))
        Assert.Equal(1, lo_Mod.grdCmp.Rows)
        Dim li_Row As Integer = Enumerable.Range(0, lo_Mod.grdCmp.Rows).Single(Function(r) lo_Mod.grdCmp.Row(r).Cell(0).Text = la_Titles(li_Rc))
        lo_Mod.grdCmp.Row(li_Row).Cell(3).Text = CStr(la_Amounts(li_Rc))
        Invoke(lo_Mod, "grdCmp_EditComplete", li_Row, 3)
        If li < 2 Then lo_Mod.btnNext.PerformClick() Else lo_Mod.btnOK.PerformClick()
        Application.DoEvents()
      Next
      Assert.Empty(lo_Watch.Messages)
    End Using

    ' Form 1099-DIV box 1a, 1099-INT box 1 and 1099-R box 1.
    Dim la_Menus As MenuItem() = {RenbeTix.modMain.fMain.mnuRp1099TX_Form1099DIV, RenbeTix.modMain.fMain.mnuRp1099TX_Form1099INT, RenbeTix.modMain.fMain.mnuRp1099TX_Form1099R}
    For li As Integer = 0 To 2
      Assert.Equal(la_Amounts(li), CDec(Scalar("SELECT SUM(aPaCmp.Amount) FROM aPaCmp INNER JOIN aCoCmp ON aCoCmp.Id = aPaCmp.IdCoCmp WHERE aCoCmp.Title = ?", la_Titles(li))))
      la_Menus(li).PerformClick()
      Application.DoEvents()
      Dim lo_FormSel As RenbeTix.frmRpTX_Form1099_Sel = OpenForm(Of RenbeTix.frmRpTX_Form1099_Sel)()
      lo_FormSel.btnPreview.PerformClick()
      Application.DoEvents()
      Dim lo_Preview As RenbeTix.frmRpTX_Form1099_Preview = OpenForm(Of RenbeTix.frmRpTX_Form1099_Preview)()
      Dim lo_Box As Label = {lo_Preview.lblDIV_Ordinary, lo_Preview.lblINT_Interest, lo_Preview.lblR_GrossDistribution}(li)
      Assert.Equal(la_Amounts(li).ToString("0.00"), lo_Box.Text)
      lo_Preview.Close()
      lo_FormSel.Close()
    Next
  End Sub

  ''' <summary>
  ''' In 1099 mode, a MISC recipient given a Fixed Amount of 200.00 and a Percent of Sales at 10
  ''' (added in Setup's MISC compensation list) is paid 10 hours at 50.00, the 200.00 and 10% of
  ''' 1,000.00 sales in the payment window.
  ''' </summary>
  <Fact>
  Public Sub Form1099PaymentIsEnteredInForm1099Mode()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuMode)
      Assert.Equal(cEnum.ProgramMode.Form1099, RenbeTix.modMain.go_Program.ProgramMode)
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuSetup1099MISCCmp)
      Dim lo_List As RenbeTix.frmCoFacSel = RenbeTix.frmCoFacSel.DefInstance(cEnumB.PayrollFactor.Co1099MISC)
      For Each la_New As String() In {New String() {"Stipend", "Fixed Amount", "200.00"}, New String() {"Commission", "Percent of Sales", "10.00"}}
        Using lo_On As New SetupMenuTests.OnForm(Of RenbeTix.frmCoCmpMod)(Sub(f)
                                                                            f.txtTitle.Text = la_New(0)
                                                                            f.cboCalculation.SelectedIndex = f.cboCalculation.FindStringExact(la_New(1))
                                                                            f.txtRate.Text = la_New(2)
                                                                            f.btnOK.PerformClick()
                                                                          End Sub)
          lo_List.btnAdd.PerformClick()
          Assert.True(lo_On.Done AndAlso Not lo_On.Failed AndAlso lo_On.Error Is Nothing, la_New(0) & ": " & String.Join(" | ", lo_Watch.Messages) & " " & If(lo_On.Error Is Nothing, "", lo_On.Error.ToString()))
        End Using
      Next
      lo_List.Close()
      Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC)
      lo_Rc.Name.Last = "Castillo"
      lo_Rc.Name.First = "Rosa"
      lo_Rc.Name.Middle = ""
      ' As the recipient's Compensations Add gives it a company compensation.
      For Each ls_Title As String In {"Stipend", "Commission"}
        lo_Rc.CmpAL.Add(New clsRcCmp(0, CInt(Scalar("SELECT Id FROM aCoCmp WHERE Title = ?", ls_Title))))
      Next
      lo_Rc.Save()
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      Assert.Equal(1, lo_Sel.lstToBePaid.Items.Count)
      lo_Sel.lstToBePaid.SetSelected(0, True)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPaMod = OpenForm(Of RenbeTix.frmPaMod)()
      Dim lf_Row As Func(Of String, Integer) = Function(t) Enumerable.Range(0, lo_Mod.grdCmp.Rows).Single(Function(r) lo_Mod.grdCmp.Row(r).Cell(0).Text = t)
      Dim li_Row As Integer = lf_Row("Regular Compensation")
      ' The grid's calculator keys (F2 time, F3 units) open the calculator on its time or number page.
      For Each le_Key As cEnumB.KeyAction In {cEnumB.KeyAction.CalculatorTime, cEnumB.KeyAction.CalculatorUnits}
        Dim li_Page As Integer = -1
        Dim lo_Failures As New List(Of Exception)
        CheckTests.WhenShown(Of RenbeTix.frmSpCalculator)(Sub(f)
                                                            li_Page = f.tbs.SelectedIndex
                                                            f.Close()
                                                          End Sub, lo_Failures)
        Invoke(lo_Mod, "grdCmp_KeyActivated", le_Key, li_Row, 1)
        Assert.Empty(lo_Failures)
        Assert.Equal(If(le_Key = cEnumB.KeyAction.CalculatorTime, 0, 1), li_Page)
      Next
      lo_Mod.grdCmp.Row(li_Row).Cell(1).Text = "10"
      lo_Mod.grdCmp.Row(li_Row).Cell(2).Text = "50"
      lo_Mod.grdCmp.Row(li_Row).Cell(3).Text = "500"
      Invoke(lo_Mod, "grdCmp_EditComplete", li_Row, 3)
      ' The fixed amount stands in its row; the sales are typed in the percent of sales row.
      Assert.Equal("200.00", lo_Mod.grdCmp.Row(lf_Row("Stipend")).Cell(3).Text)
      lo_Mod.grdCmp.Row(lf_Row("Commission")).Cell(1).Text = "1000"
      Invoke(lo_Mod, "grdCmp_EditComplete", lf_Row("Commission"), 1)
      Assert.Equal("100.00", lo_Mod.grdCmp.Row(lf_Row("Commission")).Cell(3).Text)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(lo_Rc.Id, CInt(Scalar("SELECT IdRc FROM aPa")))
      Assert.Equal(800D, CDec(Scalar("SELECT NetPay FROM aPa")))
    End Using
  End Sub

  ''' <summary>
  ''' In 1099 mode, a MISC recipient paid by job: the payment window of a new payment opens the job
  ''' window, and 6 hours typed on Regular Compensation (45.00) there and OK save a payment of
  ''' 6 hours and 270.00, in the job line and in the payment's compensation.
  ''' </summary>
  <Fact>
  Public Sub Form1099PaymentByJobPaysTheJobWindowsHoursTimesRate()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.PayByJob = True
    lo_Rc.CmpAL.Cast(Of clsRcCmp)().Single(Function(c) c.Title = "Regular Compensation").Rate = 45D
    lo_Rc.Save()
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuMode)
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPaJbMod)(Sub(f)
                                                     f.grdCmp.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = "Regular Compensation").Cells(1).Value = "6"
                                                     f.btnOK.PerformClick()
                                                   End Sub, lo_Failures)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      OpenForm(Of RenbeTix.frmPaMod)().btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal(270D, CDec(Scalar("SELECT Amount FROM aPaJbCmp WHERE Hours = 6")))
    Assert.Equal(270D, CDec(Scalar("SELECT Amount FROM aPaCmp WHERE Hours = 6")))
    Assert.Equal(270D, CDec(Scalar("SELECT GrossPay FROM aPa")))
  End Sub

  ''' <summary>
  ''' In 1099 mode, a recipient given the company's Federal Income Tax Additional (a fixed amount)
  ''' of 50.00 on its Taxes tab and paid 500.00 in the payment window has 50.00 withheld.
  ''' </summary>
  <Fact>
  Public Sub Form1099PaymentWithholdsTheRecipientsFixedAdditionalFederalTax()
    StartWithCompany("Juniper Landscaping")
    Dim li_IdCoTax As Integer = CInt(Scalar("SELECT Id FROM aCoTax WHERE Title = ?", "Federal Income Tax Additional"))
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    Dim lo_Tax As New clsRcTax(0, li_IdCoTax, cEnum.Form1099Type.MISC)
    lo_Tax.Basis = 50D
    lo_Rc.TaxAL.Add(lo_Tax)
    lo_Rc.Save()
    Using lo_Watch As New DialogWatch
      Dim lo_Mod As RenbeTix.frmPaMod = OpenNewPayment(md_PayDate)
      TypePayment(lo_Mod, 500D)
      Assert.Equal("50.00", lo_Mod.lblSumTaxYTD.Text)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal(50D, CDec(Scalar("SELECT Amount FROM aPaTax WHERE IdCoTax = ?", li_IdCoTax)))
    Assert.Equal(450D, CDec(Scalar("SELECT NetPay FROM aPa")))
  End Sub

  ''' <summary>
  ''' In 1099 mode, a 1099-INT recipient with the Early Withdrawal Penalty (a variable amount) is
  ''' paid 1,500.00 with a penalty of 25.00 typed in the tax grid; reopened from the payment list
  ''' (Enter Data, Modify) the penalty is still 25.00, the year to date counts the payment once
  ''' (1,500.00) and OK keeps it an active payment.
  ''' </summary>
  <Fact>
  Public Sub Form1099PaymentsVariableTaxIsTypedAndAReopenedPaymentCountsOnceInItsYearToDate()
    StartWithCompany("Juniper Orchards")
    Dim li_IdCoTax As Integer = CInt(Scalar("SELECT Id FROM aCoTax WHERE Title = ?", "Early Withdrawal Penalty"))
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.INT, 0, "OH")
    lo_Rc.Name.Last = "Okafor"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.TaxAL.Add(New clsRcTax(0, li_IdCoTax, cEnum.Form1099Type.INT))
    lo_Rc.Save()
    Using lo_Watch As New DialogWatch
      Dim lo_Mod As RenbeTix.frmPaMod = OpenNewPayment(md_PayDate)
      TypePayment(lo_Mod, 1500D)
      Dim li_Row As Integer = Enumerable.Range(0, lo_Mod.grdTax.Rows).Single(Function(r) lo_Mod.grdTax.Row(r).Cell(0).Text = "Early Withdrawal Penalty")
      Assert.Equal(cEnumB.EditStatus.Enterable, lo_Mod.grdTax.Row(li_Row).Cell(1).EditStatus)
      lo_Mod.grdTax.Row(li_Row).Cell(1).Text = "25"
      Invoke(lo_Mod, "grdTax_EditComplete", li_Row, 1)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Equal(25D, CDec(Scalar("SELECT Amount FROM aPaTax WHERE IdCoTax = ?", li_IdCoTax)))

      Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstWithRecords.SetSelected(0, True)
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPaSelExisting)(Sub(f) f.btnModify.PerformClick(), lo_Failures)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      lo_Mod = OpenForm(Of RenbeTix.frmPaMod)()
      li_Row = Enumerable.Range(0, lo_Mod.grdTax.Rows).Single(Function(r) lo_Mod.grdTax.Row(r).Cell(0).Text = "Early Withdrawal Penalty")
      Assert.Equal("25.00", lo_Mod.grdTax.Row(li_Row).Cell(1).Text)
      Assert.Equal("1500.00", lo_Mod.lblSumCmpYTD.Text)
      Assert.Equal("25.00", lo_Mod.lblSumDedYTD.Text)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal(CInt(cEnum.Status.Active), CInt(Scalar("SELECT Status FROM aPa")))
    Assert.Equal(25D, CDec(Scalar("SELECT Amount FROM aPaTax WHERE IdCoTax = ?", li_IdCoTax)))
  End Sub

  ''' <summary>
  ''' In 1099 mode, a payment of 500.00 saved on one pay date is cloned to the next: Clone in the
  ''' payment list offers the saved payment's date as the base date, and OK adds a payment of 500.00
  ''' on the new date.
  ''' </summary>
  <Fact>
  Public Sub Form1099PaymentIsClonedFromTheSavedPaymentsDate()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.Save()
    Using lo_Watch As New DialogWatch
      Dim lo_Mod As RenbeTix.frmPaMod = OpenNewPayment(md_PayDate)
      TypePayment(lo_Mod, 500D)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
      lo_Sel.dtpPayDate.Value = md_PayDate.AddDays(14)
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      Dim ld_Offered As New List(Of Date)
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPaClone)(Sub(f)
                                                     ld_Offered.AddRange(f.cboBaseDate.Items.Cast(Of cListDate)().Select(Function(i) i.ListDate))
                                                     f.btnOK.PerformClick()
                                                     ' With no date offered OK is off and the window stays.
                                                     If f.Visible Then f.Close()
                                                   End Sub, lo_Failures)
      lo_Sel.btnClone.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Equal({md_PayDate}, ld_Offered.ToArray())
      Assert.DoesNotContain(lo_Watch.Messages, Function(m) m.StartsWith("No Pay Dates"))
    End Using
    Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM aPa WHERE Status = ?", CInt(cEnum.Status.Active))))
    Assert.Equal(500D, CDec(Scalar("SELECT GrossPay FROM aPa WHERE PayDate = ?", md_PayDate.AddDays(14))))
  End Sub

  ''' <summary>Activities > Form 1099 payments in 1099 mode on a pay date, the first recipient chosen and Enter Data.</summary>
  Private Shared Function OpenNewPayment(ByVal ad_PayDate As Date) As RenbeTix.frmPaMod
    MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuMode)
    MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
    Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
    lo_Sel.dtpPayDate.Value = ad_PayDate
    Invoke(lo_Sel, "Fill")
    lo_Sel.lstToBePaid.SetSelected(0, True)
    lo_Sel.btnEnterData.PerformClick()
    Application.DoEvents()
    Return OpenForm(Of RenbeTix.frmPaMod)()
  End Function

  ''' <summary>
  ''' The first compensation row paid ac_Amount: 10 hours at a tenth of it where the row takes hours
  ''' and rate, else the amount typed in its amount column.
  ''' </summary>
  Private Shared Sub TypePayment(ByVal ao_Mod As RenbeTix.frmPaMod, ByVal ac_Amount As Decimal)
    Dim li_Row As Integer = Enumerable.Range(0, ao_Mod.grdCmp.Rows).First(Function(r) ao_Mod.grdCmp.Row(r).Cell(4).Text <> "")
    ao_Mod.grdCmp.Row(li_Row).Cell(1).Text = "10"
    ao_Mod.grdCmp.Row(li_Row).Cell(2).Text = CStr(ac_Amount / 10)
    ao_Mod.grdCmp.Row(li_Row).Cell(3).Text = CStr(ac_Amount)
    Invoke(ao_Mod, "grdCmp_EditComplete", li_Row, 3)
  End Sub

  ''' <summary>
  ''' Enter Payroll Data for an hourly employee paid by job (regular wages at 15.00): the new pay
  ''' opens the job window, and 8 hours typed on the regular wages there and OK, OK save a pay of
  ''' 8 hours and 120.00, in the job line, in the pay's regular wages and in its gross.
  ''' </summary>
  <Fact>
  Public Sub PayrollByJobPaysTheJobWindowsHoursTimesRate()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    lo_Em.PayByJob = True
    lo_Em.Save()
    Dim ls_Regular As String = CStr(Scalar("SELECT Title FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.RegularWages)))
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPyJbMod)(Sub(f)
                                                     f.grdInc.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = ls_Regular).Cells(1).Value = "8"
                                                     f.btnOK.PerformClick()
                                                   End Sub, lo_Failures)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      OpenForm(Of RenbeTix.frmPyMod)().btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.Equal(120D, CDec(Scalar("SELECT Amount FROM aPyJbInc WHERE Hours = 8")))
    Assert.Equal(120D, CDec(Scalar("SELECT Amount FROM aPyInc WHERE Hours = 8")))
    Assert.Equal(120D, CDec(Scalar("SELECT GrossPay FROM aPy")))
  End Sub

  ''' <summary>
  ''' In 1099 mode, Batch Entry from the payment list: Setup puts the recipient's hourly Regular
  ''' Compensation's hours and rate columns in the window (frmPaBatchSet's list drag and box drop);
  ''' 12 hours at 40.00 typed there and processed save a payment of 12 hours, 40.00 and 480.00.
  ''' </summary>
  <Fact>
  Public Sub Form1099HourlyCompensationEnteredInTheBatchWindowSavesHoursTimesRate()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.Save()
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuMode)
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      lo_Sel.btnBatch.PerformClick()
      Application.DoEvents()
      Dim lo_Batch As RenbeTix.frmPaBatch = OpenForm(Of RenbeTix.frmPaBatch)()
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPaBatchSet)(
        Sub(f)
          f.nudColumns.Value = 2
          For Each lo_Drop As Tuple(Of ListBox, RenbeTix.Controls.DropBox) In {Tuple.Create(f.lstCmp, f.drp0), Tuple.Create(f.lstCmpRate, f.drp1)}
            Dim lo_Org As RenbeTix.Support.clsRpItem = lo_Drop.Item1.Items.Cast(Of RenbeTix.Support.clsRpItem)().Single(Function(i) i.Title = "Regular Compensation")
            Dim lo_Item As New RenbeTix.Support.clsRpItem With {.Abbreviation = lo_Org.Abbreviation, .Family = lo_Org.Family, .IdItem = lo_Org.IdItem,
              .RpIdentifier = RenbeTix.modMain.go_RpController.Identifier, .Index = 101 + lo_Drop.Item2.ColNumber, .Status = cEnum.Status.Deleted}
            Invoke(f, "DropBox_DragDrop", lo_Drop.Item2, New DragEventArgs(New DataObject("RpItemFormat", lo_Item), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
          Next
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      lo_Batch.btnSetup.PerformClick()
      Assert.Empty(lo_Failures)
      For Each la_Cell As String() In {New String() {"2", "12"}, New String() {"3", "40"}}
        lo_Batch.grd.Row(0).Cell(CInt(la_Cell(0))).Text = la_Cell(1)
        Invoke(lo_Batch, "grd_EditComplete", 0, CInt(la_Cell(0)))
      Next
      lo_Batch.btnProcess.PerformClick()
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("One new payroll record was created."))
      Dim lo_Table As New DataTable
      Using lo_Adapter As New OleDbDataAdapter("SELECT aPaCmp.Hours, aPaCmp.Rate, aPaCmp.Amount FROM aPaCmp INNER JOIN aCoCmp ON aCoCmp.Id = aPaCmp.IdCoCmp WHERE aCoCmp.Title = 'Regular Compensation'", RenbeTix.modMain.go_Company.Connection)
        lo_Adapter.Fill(lo_Table)
      End Using
      Assert.Equal({12D, 40D, 480D}, {CDec(lo_Table.Rows(0)("Hours")), CDec(lo_Table.Rows(0)("Rate")), CDec(lo_Table.Rows(0)("Amount"))})
    End Using
  End Sub

  ''' <summary>
  ''' Activities > Enter Payroll Data > Batch Entry: Setup puts the regular wages' hours and rate
  ''' columns and Union Dues in the window (frmPyBatchSet's list drag and box drop); 40 hours at
  ''' 18.00 and dues of 25.00 typed there and processed save a pay of 40 hours, 18.00 and 720.00
  ''' with dues of 25.00.
  ''' </summary>
  <Fact>
  Public Sub PayrollHourlyIncomeEnteredInTheBatchWindowSavesHoursTimesRate()
    StartWithCompany("Juniper Landscaping")
    Dim li_Dues As Integer = CoDed("Union Dues")
    NewHourlyEmployee("1", "Alvarez", 15D, 0, 1, {New KeyValuePair(Of Integer, Decimal)(li_Dues, 20D)})
    Dim li_Regular As Integer = CInt(Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.RegularWages)))
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      lo_Sel.btnBatch.PerformClick()
      Application.DoEvents()
      Dim lo_Batch As RenbeTix.frmPyBatch = OpenForm(Of RenbeTix.frmPyBatch)()
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPyBatchSet)(
        Sub(f)
          f.nudColumns.Value = 3
          For Each lo_Drop As Tuple(Of ListBox, Integer, RenbeTix.Controls.DropBox) In {Tuple.Create(f.lstInc, li_Regular, f.drp0), Tuple.Create(f.lstIncRate, li_Regular, f.drp1), Tuple.Create(f.lstDed, li_Dues, f.drp2)}
            Dim lo_Org As RenbeTix.Support.clsRpItem = lo_Drop.Item1.Items.Cast(Of RenbeTix.Support.clsRpItem)().Single(Function(i) i.IdItem = lo_Drop.Item2)
            Dim lo_Item As New RenbeTix.Support.clsRpItem With {.Abbreviation = lo_Org.Abbreviation, .Family = lo_Org.Family, .IdItem = lo_Org.IdItem,
              .RpIdentifier = RenbeTix.modMain.go_RpController.Identifier, .Index = 101 + lo_Drop.Item3.ColNumber, .Status = cEnum.Status.Deleted}
            Invoke(f, "DropBox_DragDrop", lo_Drop.Item3, New DragEventArgs(New DataObject("RpItemFormat", lo_Item), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
          Next
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      lo_Batch.btnSetup.PerformClick()
      Assert.Empty(lo_Failures)
      For Each la_Cell As String() In {New String() {"2", "40"}, New String() {"3", "18"}, New String() {"4", "25"}}
        lo_Batch.grd.Row(0).Cell(CInt(la_Cell(0))).Text = la_Cell(1)
        Invoke(lo_Batch, "grd_EditComplete", 0, CInt(la_Cell(0)))
      Next
      lo_Batch.btnProcess.PerformClick()
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.Contains("One new payroll record was created."))
      Dim lo_Table As New DataTable
      Using lo_Adapter As New OleDbDataAdapter("SELECT Hours, Rate, Amount FROM aPyInc WHERE IdCoInc = " & li_Regular, RenbeTix.modMain.go_Company.Connection)
        lo_Adapter.Fill(lo_Table)
      End Using
      Assert.Equal({40D, 18D, 720D}, {CDec(lo_Table.Rows(0)("Hours")), CDec(lo_Table.Rows(0)("Rate")), CDec(lo_Table.Rows(0)("Amount"))})
      Assert.Equal(25D, CDec(Scalar("SELECT Amount FROM aPyDed WHERE IdCoDed = ?", li_Dues)))
    End Using
  End Sub

  <Fact>
  Public Sub PrintChecksSummaryEmailWithABlankCheckNumberOnlyWarns()
    StartWithCompany("Juniper Landscaping")
    Using lo_Watch As New DialogWatch
      EnterPayrollForTwo()
      ' Activities > Print Checks, closed and opened again: the closed window let go of its report.
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActCk)
      OpenForm(Of RenbeTix.frmCkSel)().Close()
      Application.DoEvents()
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActCk)
      Dim lo_Sel As RenbeTix.frmCkSel = OpenForm(Of RenbeTix.frmCkSel)()
      Assert.Equal(2, lo_Sel.lsv.Items.Count)
      For Each lo_Item As ListViewItem In lo_Sel.lsv.Items
        lo_Item.Selected = True
      Next
      ' The next check number is cleared: Summary E-mail refuses it and sends nothing.
      lo_Sel.txtNumber.Text = ""
      lo_Sel.btnSummaryEmail.PerformClick()
      Application.DoEvents()
      Assert.Equal({"Invalid Check Number: You must enter a valid number in the 'Next Check No:' field."}, lo_Watch.Messages.ToArray())
      Assert.True(lo_Sel.Visible)
    End Using
  End Sub

  ''' <summary>
  ''' A tax deposit paid by direct deposit whose deposit type sends an addenda record: the batch
  ''' control and the file control count the entry, its addenda record and the offset debit, and
  ''' the batch header keeps the company name to its 16 characters.
  ''' </summary>
  <Fact>
  Public Sub TaxDepositWithAddendaIsCountedInTheBatchAndFileControls()
    StartWithCompany("Juniper Landscaping")
    Dim ls_File As String = Path.Combine(DatabaseTests.NewFolder(), "ACHTRANS")
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataDpo)
      Dim lo_PmtSel As RenbeTix.frmPmtSel = OpenForm(Of RenbeTix.frmPmtSel)()
      Dim lo_Type As New RenbeTix.frmPmtTypeSel(lo_PmtSel)
      lo_Type.Show()
      Application.DoEvents()
      lo_Type.lst.SelectedIndex = lo_Type.lst.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display = "Form 941 Taxes")
      Dim lo_DpoMod As New RenbeTix.frmCoDpoMod(New clsCoDpo(CType(lo_Type.lst.SelectedItem, cListItem).Id))
      lo_DpoMod.Show()
      Application.DoEvents()
      lo_DpoMod.chkInclude.Checked = True
      lo_DpoMod.cboBankACH.Text = "044000037"
      lo_DpoMod.txtAccount.Text = "99001122"
      lo_DpoMod.txtIdNumber.Text = "31-1234567"
      lo_DpoMod.cboTransactionCode.SelectedIndex = 0
      lo_DpoMod.chkAddenda.Checked = True
      lo_DpoMod.txtAddenda.Text = "FORM 941 DEPOSIT"
      lo_DpoMod.btnOK.PerformClick()
      Application.DoEvents()
      lo_DpoMod.Close()

      lo_Type.btnOK.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPmtMod = OpenForm(Of RenbeTix.frmPmtMod)()
      lo_Mod.grd.Row(0).Cell(1).Text = "250.75"
      Invoke(lo_Mod, "grd_EditComplete", 0, 1)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()

      Dim la_Lines As String() = ProcessDirectDeposit(ls_File)
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal("1", la_Lines.Single(Function(l) l.StartsWith("622")).Substring(78, 1))
      Assert.Equal("FORM 941 DEPOSIT", la_Lines.Single(Function(l) l.StartsWith("705")).Substring(3, 80).Trim())
      Assert.Equal("JUNIPER LANDSCAP".PadRight(36), la_Lines.Single(Function(l) l.StartsWith("5")).Substring(4, 36))
      ' 622 entry + 705 addenda + 627 offset.
      Assert.Equal("000003", la_Lines.Single(Function(l) l.StartsWith("8")).Substring(4, 6))
      Assert.Equal("00000003", la_Lines.First(Function(l) l.StartsWith("9")).Substring(13, 8))
    End Using
  End Sub

  ''' <summary>
  ''' Enter Payroll's gross-up on an hourly wage with no rate: no number of hours changes the net,
  ''' so the pay is left as it is.
  ''' </summary>
  <Fact>
  Public Sub GrossUpOnAnHourlyWageWithNoRateLeavesThePayAsItIs()
    StartWithCompany("Juniper Landscaping")
    NewHourlyEmployee("1", "Alvarez", 0D)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPySel = OpenForm(Of RenbeTix.frmPySel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      lo_Sel.lstToBePaid.SetSelected(0, True)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPyMod = OpenForm(Of RenbeTix.frmPyMod)()
      Dim lo_Py As clsPy = DirectCast(Field(lo_Mod, "mo_Py"), clsPy)
      Dim lc_Net As Decimal = lo_Py.NetPay
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmPyModGrossUp)(
        Sub(f)
          f.cboInc.SelectedIndex = f.cboInc.Items.Cast(Of clsPyInc)().ToList().FindIndex(Function(i) i.Anchor = cEnum.IncAnchor.RegularWages)
          f.txtNet.Text = "500.00"
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      Invoke(lo_Mod, "lnkGrossUp_LinkClicked", lo_Mod.lnkGrossUp, Nothing)
      Application.DoEvents()
      Assert.Empty(lo_Failures)
      Assert.Equal(lc_Net, lo_Py.NetPay)
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet mode F: times typed for a day and then a new start date picked ask whether to save
  ''' the days shown; Yes stores the entry on the day it was typed for before the new days show.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeFSavesTheDaysShownWhenANewDateIsPickedAndYesIsAnswered()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      Dim lo_Form As RenbeTix.frmTmModeF = OpenTimesheetMode(Of RenbeTix.frmTmModeF)(TGeneral.ppTmMode.F_Mode)
      lo_Form.dtp.Value = md_PayDate.AddDays(-4)
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "9:00")
      TypeCell(lo_Form, lo_Form.grd, 0, 6, "12:15")
      ' The grid's editor raises DataChanged while the user types.
      Invoke(lo_Form, "grd_DataChanged")
      lo_Form.dtp.Value = md_PayDate.AddDays(3)
      Application.DoEvents()
      Assert.Equal({"Save Current Data: Do you want to save the current data?"}, lo_Watch.Messages.ToArray())
      Dim lo_Row As DataRow = TimesheetRow()
      Assert.Equal(lo_Em.Id, CInt(lo_Row("IdEm")))
      Assert.Equal(md_PayDate.AddDays(-4).AddHours(9), CDate(lo_Row("PunchIn")))
      Assert.Equal(3.25D, CDec(lo_Row("Hours")))
    End Using
  End Sub

  ''' <summary>
  ''' Timesheet mode D: hours typed and the window closed with Close ask whether to save the
  ''' changes, and Yes stores them.
  ''' </summary>
  <Fact>
  Public Sub TimesheetModeDAsksToSaveHoursTypedBeforeItCloses()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Em As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      Dim lo_Form As RenbeTix.frmTmModeD = OpenTimesheetMode(Of RenbeTix.frmTmModeD)(TGeneral.ppTmMode.DHourly_Mode, True)
      lo_Form.dtp.Value = md_PayDate
      TypeCell(lo_Form, lo_Form.grd, 0, 5, "6")
      lo_Form.btnClose.PerformClick()
      Application.DoEvents()
      Assert.Equal({"Timesheet Data: Do you want to save the changes?"}, lo_Watch.Messages.ToArray())
      Dim lo_Row As DataRow = TimesheetRow()
      Assert.Equal(lo_Em.Id, CInt(lo_Row("IdEm")))
      Assert.Equal(RegularWagesId(), CInt(lo_Row("IdCoInc")))
      Assert.Equal(6D, CDec(lo_Row("Hours")))
    End Using
  End Sub

  ''' <summary>
  ''' The number calculator takes a fraction below one: 0 . 5 shows 0.5 and Apply returns 0.5
  ''' (frmSpCalculator.Key_Action cleared the "0." before the 5 and gave 5).
  ''' </summary>
  <Fact>
  Public Sub TheNumberCalculatorTakesAFractionBelowOne()
    StartWithCompany("Elm Street Deli")
    Dim lo_Calc As New RenbeTix.frmSpCalculator()
    lo_Calc.Show()
    Application.DoEvents()
    lo_Calc.tbs.SelectedIndex = 1
    For Each lo_Button As Button In {lo_Calc.btn0, lo_Calc.btnDot, lo_Calc.btn5}
      lo_Button.PerformClick()
    Next
    Assert.Equal("0.5", lo_Calc.txtNumber.Text)
    lo_Calc.btnApply.PerformClick()
    Application.DoEvents()
    Assert.Equal(0.5D, lo_Calc.Value)
  End Sub

End Class
