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

  Private Shared ReadOnly md_PayDate As Date = #1/13/2006#

  ''' <summary>
  ''' The main program behind the activation check with a new Jet company made by frmCoNew_JET's OK.
  ''' </summary>
  Private Shared Sub StartWithCompany(ByVal as_Name As String)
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
    ' The company setup window that a new company opens (Setup's job) is put away unsaved.
    For Each lo_Child As Form In RenbeTix.modMain.fMain.MdiChildren
      lo_Child.Dispose()
    Next
    RenbeTix.modMain.go_FormStack.Clear()
    Application.DoEvents()
  End Sub

  Private Shared Function Scalar(ByVal as_Sql As String, ByVal ParamArray ao_Values() As Object) As Object
    Dim lo_Cmd As New OleDbCommand(as_Sql, RenbeTix.modMain.go_Company.Connection)
    For Each lo_Value As Object In ao_Values
      lo_Cmd.Parameters.AddWithValue("@p" & lo_Cmd.Parameters.Count, lo_Value)
    Next
    Return lo_Cmd.ExecuteScalar()
  End Function

  Private Shared Function CoDed(ByVal ae_Anchor As cEnum.DedAnchor) As Integer
    Return CInt(Scalar("SELECT Id FROM aCoDed WHERE Anchor = ?", CInt(ae_Anchor)))
  End Function

  ''' <summary>
  ''' An hourly employee (the company's regular wages at ac_Rate) with federal income tax (single,
  ''' one exemption), social security and Medicare, saved as the employee screens save one.
  ''' </summary>
  Private Shared Function NewHourlyEmployee(ByVal as_Number As String, ByVal as_Last As String, ByVal ac_Rate As Decimal) As clsEm
    Dim lo_Em As New clsEm(as_Number, 0, "OH")
    lo_Em.Name.Last = as_Last
    lo_Em.Name.First = "Pat"
    lo_Em.Name.Middle = ""
    For Each lo_Inc As clsEmInc In lo_Em.IncAL
      If lo_Inc.Anchor = cEnum.IncAnchor.RegularWages Then lo_Inc.Rate = ac_Rate
    Next
    ' A new employee starts with the company's federal taxes (priority Always).
    For Each lo_Fed As clsEmDed In lo_Em.DedAL
      If lo_Fed.IdCoDed = CoDed(cEnum.DedAnchor.Fed_Income_Tax) Then lo_Fed.MaritalStatus = 0 : lo_Fed.ExemptionsA = 1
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

  Private Shared Sub ClickMenu(ByVal ao_Item As MenuItem)
    ao_Item.PerformClick()
    Application.DoEvents()
  End Sub

  ''' <summary>
  ''' Types the hours into the regular wages row of frmPyMod's income grid, as the grid's editor
  ''' commits a cell (the cell takes the text, then the form's EditComplete handler runs).
  ''' </summary>
  Private Shared Sub EnterHours(ByVal ao_Form As RenbeTix.frmPyMod, ByVal ac_Hours As Decimal)
    Dim lo_Py As clsPy = DirectCast(Field(ao_Form, "mo_Py"), clsPy)
    Dim li_Index As Integer = -1
    For Each lo_Inc As clsPyInc In lo_Py.IncAL
      If lo_Inc.Anchor = cEnum.IncAnchor.RegularWages Then li_Index = lo_Inc.Index
    Next
    For li_Row As Integer = 0 To ao_Form.grdInc.Rows - 1
      If ao_Form.grdInc.Row(li_Row).Cell(4).Text = CStr(li_Index) Then
        ao_Form.grdInc.Row(li_Row).Cell(1).Text = CStr(ac_Hours)
        Invoke(ao_Form, "grdInc_EditComplete", li_Row, 1)
        Return
      End If
    Next
    Throw New Xunit.Sdk.XunitException("no regular wages row in the income grid")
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
  Friend Shared Function EnterPayrollForTwo() As Integer()
    Dim lo_A As clsEm = NewHourlyEmployee("1", "Alvarez", 15D)
    Dim lo_B As clsEm = NewHourlyEmployee("2", "Brennan", 20D)

    ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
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
    lo_Mod.btnNext.PerformClick()
    Application.DoEvents()
    Assert.Contains("Brennan", lo_Mod.txtEmployee.Text)
    EnterHours(lo_Mod, 30D)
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

  ''' <summary>
  ''' Enter Payroll Data with no employee chosen in either list opens no payroll form and says so.
  ''' </summary>
  <Fact>
  Public Sub PayrollWithNoEmployeeChosenIsRefused()
    StartWithCompany("Juniper Landscaping")
    NewHourlyEmployee("1", "Alvarez", 15D)
    Using lo_Watch As New DialogWatch
      ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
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
  ''' Activities > Print Checks for the payroll: frmCkSel lists both pays of the payroll's checking
  ''' account with their net pay; Print runs both through the check printer (clsRpCK_Check) onto the
  ''' account's printer, which numbers them from the next check number; a check page is then drawn
  ''' as the preview draws it, onto a bitmap, and the amount the printer writes in words is the net.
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

      ClickMenu(RenbeTix.modMain.fMain.mnuActCk)
      Dim lo_Sel As RenbeTix.frmCkSel = OpenForm(Of RenbeTix.frmCkSel)()
      Assert.Equal("1001", lo_Sel.txtNumber.Text)
      Assert.Equal(2, lo_Sel.lsv.Items.Count)
      For Each lo_Item As ListViewItem In lo_Sel.lsv.Items
        Assert.Equal("488.33", lo_Item.SubItems(10).Text)
        lo_Item.Selected = True
      Next
      lo_Sel.btnCheckPrint.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(1001, CInt(Scalar("SELECT CheckNumber FROM aPy WHERE Id = ?", la_Ids(0))))
      Assert.Equal(1002, CInt(Scalar("SELECT CheckNumber FROM aPy WHERE Id = ?", la_Ids(1))))
      Assert.Equal(1002, New RenbeTix.Check.cCkAct(RenbeTix.modMain.go_Company.Connection, li_IdCkAct).LastCheckNumber)
      Assert.Equal("1003", lo_Sel.txtNumber.Text)

      ' The preview's page of the last check, drawn onto a bitmap (the controller is marked as
      ' displaying, so the drawing numbers nothing).
      Dim lo_Ctl As RenbeTix.clsRpController = RenbeTix.modMain.go_RpController
      lo_Ctl.GetType().GetField("mb_IsDisplayed", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(lo_Ctl, True)
      Using lo_Bitmap As New Drawing.Bitmap(850, 1100)
        Using lo_G As Drawing.Graphics = Drawing.Graphics.FromImage(lo_Bitmap)
          lo_G.Clear(Drawing.Color.White)
          RenbeTix.clsRpCK_Check.PrintPage(New Drawing.Printing.PrintPageEventArgs(lo_G, New Drawing.Rectangle(0, 0, 850, 1100), New Drawing.Rectangle(0, 0, 850, 1100), New Drawing.Printing.PageSettings()))
        End Using
        Dim li_Dark As Integer = 0
        For li_Y As Integer = 0 To lo_Bitmap.Height - 1 Step 4
          For li_X As Integer = 0 To lo_Bitmap.Width - 1 Step 4
            If lo_Bitmap.GetPixel(li_X, li_Y).GetBrightness() < 0.5F Then li_Dark += 1
          Next
        Next
        Assert.True(li_Dark > 100, "the check page is blank")
      End Using
      Assert.Equal(1002, CInt(Scalar("SELECT CheckNumber FROM aPy WHERE Id = ?", la_Ids(1))))
      ' The amount in words the check printer writes for the net pay.
      Dim ls_Words As String = CStr(GetType(RenbeTix.clsRpCK_Check).GetMethod("AmountToWords", BindingFlags.NonPublic Or BindingFlags.Static, Nothing, {GetType(Decimal), GetType(Boolean)}, Nothing).Invoke(Nothing, New Object() {488.33D, False}))
      Assert.StartsWith("Four Hundred Eighty-Eight Dollars and Thirty-Three", ls_Words)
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
      ClickMenu(RenbeTix.modMain.fMain.mnuActDataDpo)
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

  ''' <summary>
  ''' In 1099 mode (Switch Mode), Enter Payroll Data opens frmPaSel; a payment entered for a
  ''' recipient in frmPaMod's compensation grid is calculated and saved.
  ''' </summary>
  <Fact>
  Public Sub Form1099PaymentIsEnteredInForm1099Mode()
    StartWithCompany("Juniper Landscaping")
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC)
    lo_Rc.Name.Last = "Castillo"
    lo_Rc.Name.First = "Rosa"
    lo_Rc.Name.Middle = ""
    lo_Rc.Save()
    Using lo_Watch As New DialogWatch
      ClickMenu(RenbeTix.modMain.fMain.mnuMode)
      Assert.Equal(cEnum.ProgramMode.Form1099, RenbeTix.modMain.go_Program.ProgramMode)
      ClickMenu(RenbeTix.modMain.fMain.mnuActDataPay)
      Dim lo_Sel As RenbeTix.frmPaSel = OpenForm(Of RenbeTix.frmPaSel)()
      lo_Sel.dtpPayDate.Value = md_PayDate
      Invoke(lo_Sel, "Fill")
      Assert.Equal(1, lo_Sel.lstToBePaid.Items.Count)
      lo_Sel.lstToBePaid.SetSelected(0, True)
      lo_Sel.btnEnterData.PerformClick()
      Application.DoEvents()
      Dim lo_Mod As RenbeTix.frmPaMod = OpenForm(Of RenbeTix.frmPaMod)()
      Dim li_Row As Integer = -1
      For li_R As Integer = 0 To lo_Mod.grdCmp.Rows - 1
        If lo_Mod.grdCmp.Row(li_R).Cell(4).Text <> "" AndAlso li_Row < 0 Then li_Row = li_R
      Next
      Assert.True(li_Row >= 0)
      lo_Mod.grdCmp.Row(li_Row).Cell(1).Text = "10"
      lo_Mod.grdCmp.Row(li_Row).Cell(2).Text = "50"
      lo_Mod.grdCmp.Row(li_Row).Cell(3).Text = "500"
      Invoke(lo_Mod, "grdCmp_EditComplete", li_Row, 3)
      lo_Mod.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.Equal(lo_Rc.Id, CInt(Scalar("SELECT IdRc FROM aPa")))
      Assert.Equal(500D, CDec(Scalar("SELECT NetPay FROM aPa")))
    End Using
  End Sub

End Class
