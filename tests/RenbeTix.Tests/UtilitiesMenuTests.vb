Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports PrivaDex

''' <summary>
''' 014 N06P, the Utilities menu: backup and restore of a company through the zip stand-in, delete
''' payroll data by date and change a pay date, each on a company the main program made and a
''' payroll paid into it, driven through the forms the menu items open.
''' </summary>
<Collection("N06S globals")>
Public Class UtilitiesMenuTests

  Private Shared ReadOnly FirstPay As Date = #6/16/2006#
  Private Shared ReadOnly SecondPay As Date = #6/30/2006#
  Private Shared mb_Handled As Boolean

  ''' <summary>
  ''' The main program started behind the activation check, a Jet company made through
  ''' frmCoNew_JET's OK, one employee and a pay on each of two dates.
  ''' </summary>
  Friend Shared Function PaidCompany(ByVal as_Name As String) As String
    ' An error in a form's Load (frmCoMod's, which the new company opens) would end the
    ' application's forms, the main window with them; it is written out instead.
    If Not mb_Handled Then AddHandler Application.ThreadException, Sub(o, e) Console.WriteLine(e.Exception.ToString())
    mb_Handled = True
    MainProgramTests.StartMain()
    NewCompany(as_Name)

    Dim lo_Em As New Employee()
    lo_Em.FirstName = "Ada"
    lo_Em.LastName = "Okafor"
    lo_Em.SSAN = "123456789"
    lo_Em.Save()
    For Each ld_Date As Date In {FirstPay, SecondPay}
      Dim lo_Doc As New Xml.XmlDocument
      lo_Doc.LoadXml("<Pay><MetaData><Version>1.0</Version></MetaData><Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN>" & _
        "<Income_Hourly><Income_Abbreviation>Rg Wages</Income_Abbreviation><Income_Hours>40</Income_Hours>" & _
        "<Income_Rate>20</Income_Rate></Income_Hourly></Payroll_Record></Pay>")
      Assert.True(CBool(Payroll.PayEmployees(lo_Doc, ld_Date, ld_Date.AddDays(-13), ld_Date, _
        ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))
    Next
    Return RenbeTix.modMain.go_Company.Database
  End Function

  ''' <summary>A new Jet company made and opened through frmCoNew_JET's OK.</summary>
  Friend Shared Sub NewCompany(ByVal as_Name As String)
    Dim lo_New As New RenbeTix.frmCoNew_JET
    lo_New.MdiParent = RenbeTix.modMain.fMain
    RenbeTix.modMain.go_FormStack.Push(lo_New)
    lo_New.Show()
    Application.DoEvents()
    lo_New.txtName.Text = as_Name
    lo_New.btnOK.PerformClick()
    Application.DoEvents()
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
    Assert.Equal(as_Name, RenbeTix.modMain.go_Company.Name)
  End Sub

  ''' <summary>The active pay dates and the year-to-date net pay of the open company.</summary>
  Friend Shared Function ActivePayDates() As List(Of Date)
    Dim lo_List As New List(Of Date)
    For Each lo_Row As DataRow In Report.PayrollDates().Tables(0).Rows
      lo_List.Add(CDate(lo_Row("PayDate")))
    Next
    Return lo_List
  End Function

  Private Shared Function YtdNet() As Decimal
    Dim lo_Cmd As New OleDbCommand("SELECT SUM(NetPay) FROM aPy WHERE Status = ? AND PayDate BETWEEN ? AND ?", RenbeTix.modMain.go_Company.Connection)
    lo_Cmd.Parameters.Add("@Status", OleDbType.Integer).Value = CInt(cEnum.Status.Active)
    lo_Cmd.Parameters.Add("@From", OleDbType.Date).Value = #1/1/2006#
    lo_Cmd.Parameters.Add("@To", OleDbType.Date).Value = #12/31/2006#
    Dim lo_Sum As Object = lo_Cmd.ExecuteScalar()
    Return If(IsDBNull(lo_Sum), 0D, CDec(lo_Sum))
  End Function

  Friend Shared Function IndexOfDate(ByVal ao_List As ListBox, ByVal ad_Date As Date) As Integer
    For li_Index As Integer = 0 To ao_List.Items.Count - 1
      If CType(ao_List.Items(li_Index), RenbeTix.Support.cListDate).ListDate = ad_Date Then Return li_Index
    Next
    Return -1
  End Function

  <Fact>
  Public Sub DeletesThePayrollsOfADateAndTheYearToDateFollows()
    PaidCompany("Birchwood Bakery")
    Dim ld_Ytd As Decimal = YtdNet()
    Assert.True(ld_Ytd > 0D)

    Using lo_Watch As New DialogWatch
      Dim lo_Form As New RenbeTix.frmUtDeleteByDate
      lo_Form.Show()
      Application.DoEvents()
      Assert.Equal(2, lo_Form.lst.Items.Count)

      ' No date chosen: OK stays off, and a click deletes nothing.
      Assert.False(lo_Form.btnOK.Enabled)
      lo_Form.btnOK.PerformClick()
      Assert.Equal(New List(Of Date) From {FirstPay, SecondPay}, ActivePayDates())

      lo_Form.chk.Checked = False
      lo_Form.lst.SetSelected(IndexOfDate(lo_Form.lst, SecondPay), True)
      lo_Form.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains("One record was deleted.", String.Join("|", lo_Watch.Messages))
      Assert.Equal(1, lo_Form.lst.Items.Count)
      lo_Form.Close()
    End Using

    Assert.Equal(New List(Of Date) From {FirstPay}, ActivePayDates())
    Assert.Equal(ld_Ytd / 2D, YtdNet())
  End Sub

  <Fact>
  Public Sub ChangesAPayDateAndTheReportsShowTheNewDate()
    PaidCompany("Harbor Light Cafe")
    Dim ld_New As Date = #6/29/2006#

    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      Dim lo_Form As New RenbeTix.frmUtChangePaydate
      lo_Form.Show()
      Application.DoEvents()
      ' The latest date is chosen, and the calendar runs from the day after the one before it.
      Assert.Equal(SecondPay, CType(lo_Form.lst.SelectedItem, RenbeTix.Support.cListDate).ListDate)
      Assert.Equal(FirstPay.AddDays(1), lo_Form.cal.MinDate)
      lo_Form.cal.SetDate(ld_New)
      lo_Form.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains("Payroll Date Change Complete.", String.Join("|", lo_Watch.Messages))
    End Using

    Assert.Equal(New List(Of Date) From {FirstPay, ld_New}, ActivePayDates())
    Assert.Equal(1, Report.PayrollRecords(ld_New, ld_New).Tables(0).Rows.Count)
    Assert.Equal(0, Report.PayrollRecords(SecondPay, SecondPay).Tables(0).Rows.Count)
  End Sub

  <Fact>
  Public Sub BacksUpACompanyAndRestoresItOverAChangedCompany()
    Dim ls_Company As String = PaidCompany("Oakmont Landscaping")
    Dim ls_Backup As String = Path.Combine(Path.GetDirectoryName(ls_Company), "Oakmont.B06")

    Application.DoEvents()
    Assert.True(RenbeTix.clsCMain.ClearAllForms())
    Using lo_Watch As New DialogWatch
      Dim lo_Backup As New RenbeTix.frmUtBackup
      lo_Backup.Show()
      Application.DoEvents()
      lo_Backup.txtFile.Text = ls_Backup
      lo_Backup.btnOK.PerformClick()
      Application.DoEvents()
      Assert.True(File.Exists(ls_Backup), String.Join("|", lo_Watch.Messages))
      Assert.Contains("Oakmont Landscaping backup complete", String.Join("|", lo_Watch.Messages))
    End Using
    Assert.Equal(ls_Backup, RenbeTix.modMain.go_Company.GetSetting("Utilities", "Backup File", ""))

    ' The company changes after the backup: its last payroll is deleted.
    Dim lo_Cmd As New OleDbCommand("DELETE FROM aPy WHERE PayDate = ?", RenbeTix.modMain.go_Company.Connection)
    lo_Cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = SecondPay
    lo_Cmd.ExecuteNonQuery()
    Assert.Equal(New List(Of Date) From {FirstPay}, ActivePayDates())

    ' The menu item closes the company before the restore form opens.
    Assert.True(RenbeTix.clsCMain.ClearAllForms())
    RenbeTix.modMain.go_Company.Close(False)
    RenbeTix.clsPMain.Init()
    Using lo_Watch As New DialogWatch
      Dim lo_Restore As New RenbeTix.frmUtRestore(ls_Backup)
      lo_Restore.Show()
      Application.DoEvents()
      Assert.Equal("Oakmont Landscaping", lo_Restore.txtCoName.Text)
      Assert.Equal(ls_Company, lo_Restore.txtCoFile.Text)
      lo_Restore.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains("has been restored", String.Join("|", lo_Watch.Messages))
    End Using

    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
    Assert.Equal("Oakmont Landscaping", RenbeTix.modMain.go_Company.Name)
    Assert.Equal(New List(Of Date) From {FirstPay, SecondPay}, ActivePayDates())
  End Sub

  ''' <summary>
  ''' Utilities > Restore Company Data closes the company before its file dialog; Cancel there
  ''' leaves no company open, so the Utilities items that need one are off. Restore and Who Am I
  ''' stay on, and Who Am I answers.
  ''' </summary>
  <Fact>
  Public Sub RestoreCancelledInItsFileDialogTurnsOffTheUtilitiesThatNeedACompany()
    PaidCompany("Aspen Court Florist")
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain
    Assert.True(lo_Main.mnuUtilBackup.Enabled)
    MainProgramTests.WhenFileDialogShown(Nothing)
    MainProgramTests.ClickMenu(lo_Main.mnuUtilRestore)
    Assert.False(RenbeTix.modMain.go_Company.IsOpen)
    For Each lo_Item As MenuItem In {lo_Main.mnuUtilBackup, lo_Main.mnuUtPyDeleteByDate, lo_Main.mnuUtPyDeleteByEmployee, lo_Main.mnuUtPyChangePayDate, _
        lo_Main.mnuUtPyRepairPots, lo_Main.mnuUtPaDeleteByDate, lo_Main.mnuUtPaDeleteByRecipient, lo_Main.mnuUtPaChangePayDate, _
        lo_Main.mnuUtReportLayout, lo_Main.mnuUtTmDeleteByDate, lo_Main.mnuUtTmDeleteByEmployee}
      Assert.False(lo_Item.Enabled, lo_Item.Text)
    Next
    Assert.True(lo_Main.mnuUtilRestore.Enabled)
    Using lo_Watch As New DialogWatch
      MainProgramTests.ClickMenu(lo_Main.mnuUtilWho)
      Assert.Equal("Current User: The current user is: " & RenbeTix.modMain.go_User.Name.FormattedAs(cEnum.FormatName.Full), lo_Watch.Messages.Single())
    End Using
  End Sub

  <Fact>
  Public Sub DeletesAnEmployeesPayrollOfADate()
    PaidCompany("Willow Lane Kennels")

    Using lo_Watch As New DialogWatch
      Dim lo_Form As New RenbeTix.frmUtDeleteByEmployee
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.lstEmployees.SelectedIndex = 0
      lo_Form.lstDates.SetSelected(IndexOfDate(lo_Form.lstDates, SecondPay), True)
      lo_Form.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains("Delete Payroll by Employee", String.Join("|", lo_Watch.Messages))
      lo_Form.Close()
    End Using

    Assert.Equal(New List(Of Date) From {FirstPay}, ActivePayDates())
  End Sub

  ''' <summary>The pay dates of the open company's active Form 1099 payments.</summary>
  Private Shared Function Form1099PayDates() As List(Of Date)
    Dim lo_List As New List(Of Date)
    For Each lo_Row As DataRow In Report.Form1099Dates().Tables(0).Rows
      lo_List.Add(CDate(lo_Row("PayDate")))
    Next
    Return lo_List
  End Function

  ''' <summary>
  ''' In 1099 mode the Form 1099 equivalents: a payment date is changed, the payments of a date
  ''' are deleted, and a recipient's payment of a date is deleted.
  ''' </summary>
  <Fact>
  Public Sub Form1099PaymentsHaveTheirDateChangedAndAreDeletedByDateAndByRecipient()
    PaidCompany("Cedar Ridge Consulting")
    Dim lo_Rc As New Recipient(ppxEnum.FormType.MISC)
    lo_Rc.FirstName = "Lee"
    lo_Rc.LastName = "Park"
    lo_Rc.SSAN = "987-65-4321"
    lo_Rc.Save()
    For Each ld_Date As Date In {FirstPay, SecondPay}
      Dim lo_Doc As New Xml.XmlDocument
      lo_Doc.LoadXml("<Pay><MetaData><Version>1.0</Version></MetaData><Form1099_Record><Recipient_SSAN>987-65-4321</Recipient_SSAN>" & _
        "<Compensation_Amount><Compensation_Abbreviation>Non Em</Compensation_Abbreviation><Compensation_Amount>500</Compensation_Amount>" & _
        "</Compensation_Amount></Form1099_Record></Pay>")
      Assert.True(CBool(Payroll.PayRecipients(lo_Doc, ld_Date, ld_Date.AddDays(-13), ld_Date, _
        ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))
    Next
    RenbeTix.modMain.fMain.mnuMode.PerformClick()
    Application.DoEvents()
    Assert.Equal(cEnum.ProgramMode.Form1099, RenbeTix.modMain.go_Program.ProgramMode)
    Assert.True(RenbeTix.modMain.fMain.mnuUtPaDeleteByRecipient.Visible)
    Assert.False(RenbeTix.modMain.fMain.mnuUtPyDeleteByEmployee.Visible)

    Dim ld_New As Date = #6/29/2006#
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      Dim lo_Change As New RenbeTix.frmUtPaChangePaydate
      lo_Change.Show()
      Application.DoEvents()
      Assert.Equal(SecondPay, CType(lo_Change.lst.SelectedItem, RenbeTix.Support.cListDate).ListDate)
      lo_Change.cal.SetDate(ld_New)
      lo_Change.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains("Form 1099 Payroll Date Change Complete.", String.Join("|", lo_Watch.Messages))
    End Using
    Assert.Equal(New List(Of Date) From {FirstPay, ld_New}, Form1099PayDates())

    ' The user's one right is entering Form 1099 payments (in every recipient group): enough to delete them.
    For li_Flag As Integer = 0 To 255
      RenbeTix.modMain.go_Permissions.Checked(CType(li_Flag, cEnumB.UserPermission)) = _
        li_Flag >= cEnumB.UserPermission.PaEnterData AndAlso li_Flag < cEnumB.UserPermission.PaEnterData + 8
    Next
    Using lo_Watch As New DialogWatch
      Dim lo_ByDate As New RenbeTix.frmUtPaDeleteByDate
      lo_ByDate.Show()
      Application.DoEvents()
      Assert.Equal(2, lo_ByDate.lst.Items.Count)
      lo_ByDate.chk.Checked = False
      lo_ByDate.lst.SetSelected(IndexOfDate(lo_ByDate.lst, ld_New), True)
      lo_ByDate.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains("One record was deleted.", String.Join("|", lo_Watch.Messages))
      lo_ByDate.Close()
    End Using
    Assert.Equal(New List(Of Date) From {FirstPay}, Form1099PayDates())

    Using lo_Watch As New DialogWatch
      Dim lo_ByRc As New RenbeTix.frmUtPaDeleteByRecipient
      lo_ByRc.Show()
      Application.DoEvents()
      lo_ByRc.lstRecipients.SelectedIndex = 0
      lo_ByRc.chk.Checked = False
      lo_ByRc.lstDates.SetSelected(IndexOfDate(lo_ByRc.lstDates, FirstPay), True)
      lo_ByRc.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains("One record was deleted.", String.Join("|", lo_Watch.Messages))
      lo_ByRc.Close()
    End Using
    Assert.Empty(Form1099PayDates())
  End Sub

  ''' <summary>The days of the open company's timesheet entries.</summary>
  Private Shared Function TimesheetDays() As List(Of Date)
    Dim lo_Table As New DataTable
    lo_Table.Load(New OleDbCommand("SELECT PunchIn FROM aTm ORDER BY PunchIn", RenbeTix.modMain.go_Company.Connection).ExecuteReader())
    Return lo_Table.Rows.Cast(Of DataRow)().Select(Function(r) CDate(r("PunchIn")).Date).ToList()
  End Function

  ''' <summary>
  ''' Timesheet entries on three days: Delete Timesheet Data by Date removes a day's entries, by
  ''' Employee the employee's entries of a day.
  ''' </summary>
  <Fact>
  Public Sub DeletesTimesheetDataByDateAndByEmployee()
    PaidCompany("Maple Row Diner")
    Dim li_IdEm As Integer = CInt(New OleDbCommand("SELECT Id FROM aEm", RenbeTix.modMain.go_Company.Connection).ExecuteScalar())
    For Each ld_In As Date In {#7/10/2006 8:00:00 AM#, #7/11/2006 8:00:00 AM#, #7/12/2006 8:00:00 AM#}
      Dim lo_Tm As New RenbeTix.clsTm(li_IdEm, N06S.TGeneral.ppTmMode.A_Mode)
      lo_Tm.PunchIn = ld_In
      lo_Tm.Hours = 8D
      lo_Tm.Save()
    Next

    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      Dim lo_ByDate As New RenbeTix.frmTmUtDeleteByDate
      lo_ByDate.Show()
      Application.DoEvents()
      Assert.Equal(3, lo_ByDate.lst.Items.Count)
      lo_ByDate.lst.SetSelected(IndexOfDate(lo_ByDate.lst, #7/10/2006#), True)
      lo_ByDate.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Equal(2, lo_ByDate.lst.Items.Count)
      lo_ByDate.Close()

      Dim lo_ByEm As New RenbeTix.frmTmUtDeleteByEmployee
      lo_ByEm.Show()
      Application.DoEvents()
      lo_ByEm.lstEmployees.SetSelected(0, True)
      lo_ByEm.lstDates.SetSelected(IndexOfDate(lo_ByEm.lstDates, #7/11/2006#), True)
      lo_ByEm.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Equal(2, lo_Watch.Messages.Count)
      lo_ByEm.Close()
    End Using

    Assert.Equal(New List(Of Date) From {#7/12/2006#}, TimesheetDays())
  End Sub

  ''' <summary>The federal unemployment taxable wages (pot) of each of the employee's active pays, by pay date.</summary>
  Private Shared Function FutaPots(ByVal ai_IdEm As Integer, ByVal ai_IdCoDed As Integer) As List(Of Decimal)
    Dim lo_Cmd As New OleDbCommand("SELECT aPyDed.Pot FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy" & _
      " WHERE aPy.IdEm = ? AND aPyDed.IdCoDed = ? AND aPy.Status = ? ORDER BY aPy.PayDate", RenbeTix.modMain.go_Company.Connection)
    lo_Cmd.Parameters.Add("@IdEm", OleDbType.Integer).Value = ai_IdEm
    lo_Cmd.Parameters.Add("@IdCoDed", OleDbType.Integer).Value = ai_IdCoDed
    lo_Cmd.Parameters.Add("@Status", OleDbType.Integer).Value = CInt(cEnum.Status.Active)
    Dim lo_Table As New DataTable
    lo_Table.Load(lo_Cmd.ExecuteReader())
    Return lo_Table.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("Pot"))).ToList()
  End Function

  ''' <summary>
  ''' A pay entered before an earlier one counts its federal unemployment wages from nothing; Repair
  ''' Records Entered Out of Order counts them again in pay date order, up to the wage base.
  ''' </summary>
  <Fact>
  Public Sub RepairsTheYearToDateOfAPayEnteredOutOfOrder()
    PaidCompany("Foxglove Nursery")
    Dim lo_Em As N06S.clsEm = ActivitiesMenuTests.NewHourlyEmployee("7", "Reyes", 50D)
    Dim li_Futa As Integer = ActivitiesMenuTests.CoDed(cEnum.DedAnchor.FUTA)
    ' FUTA is one of the company's federal taxes a new employee starts with.
    lo_Em.SSAN = "234-56-7890"
    lo_Em.Save()
    ' The later pay is entered first.
    For Each ld_Date As Date In {SecondPay, FirstPay}
      Dim lo_Doc As New Xml.XmlDocument
      lo_Doc.LoadXml("<Pay><MetaData><Version>1.0</Version></MetaData><Payroll_Record><Employee_SSAN>234-56-7890</Employee_SSAN>" & _
        "<Income_Hourly><Income_Abbreviation>Rg Wages</Income_Abbreviation><Income_Hours>100</Income_Hours>" & _
        "<Income_Rate>50</Income_Rate></Income_Hourly></Payroll_Record></Pay>")
      Assert.True(CBool(Payroll.PayEmployees(lo_Doc, ld_Date, ld_Date.AddDays(-13), ld_Date, _
        ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))
    Next
    Assert.Equal(New List(Of Decimal) From {5000D, 5000D}, FutaPots(lo_Em.Id, li_Futa))

    Using lo_Watch As New DialogWatch
      Dim lo_Form As New RenbeTix.frmUtPyRepairPots
      lo_Form.Show()
      Application.DoEvents()
      lo_Form.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains("Payroll records repair complete.", String.Join("|", lo_Watch.Messages))
    End Using

    ' The wage base is 7,000: the later pay counts the 2,000 left after the earlier pay's 5,000.
    Assert.Equal(New List(Of Decimal) From {5000D, 2000D}, FutaPots(lo_Em.Id, li_Futa))
  End Sub

  ''' <summary>
  ''' Utilities > Who Am I names the signed-in user. Enable Tech Support Functions turns tech
  ''' support on (the toolbars turn red) and the company list then offers the tech window: its
  ''' payroll page lists the employee's pay dates, and its Clean tool removes a deleted pay for
  ''' good. A second click turns tech support off.
  ''' </summary>
  <Fact>
  Public Sub TechSupportFunctionsOpenTheTechWindowWhoseCleanToolRemovesDeletedPays()
    PaidCompany("Juniper Hill Farm")
    Dim lo_Cmd As New OleDbCommand("UPDATE aPy SET Status = ? WHERE PayDate = ?", RenbeTix.modMain.go_Company.Connection)
    lo_Cmd.Parameters.Add("@Status", OleDbType.Integer).Value = CInt(cEnum.Status.Deleted)
    lo_Cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = SecondPay
    lo_Cmd.ExecuteNonQuery()
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain

    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      lo_Main.mnuUtilWho.PerformClick()
      Application.DoEvents()
      Assert.Equal("Current User: The current user is: " & RenbeTix.modMain.go_User.Name.FormattedAs(cEnum.FormatName.Full), lo_Watch.Messages.Single())

      lo_Main.mnuTech.PerformClick()
      Application.DoEvents()
      Assert.True(RenbeTix.modMain.go_Program.TechSupport)
      Assert.True(lo_Main.mnuTech.Checked)
      Assert.Equal(Drawing.Color.Red, lo_Main.pnlToolbarPayroll.BackColor)

      lo_Main.btnToolPayCompany.PerformClick()
      Application.DoEvents()
      Dim lo_CoSel As RenbeTix.frmCoSel = RenbeTix.frmCoSel.DefInstance
      Assert.True(lo_CoSel.btnTech.Visible)
      lo_CoSel.btnTech.PerformClick()
      Application.DoEvents()
      Dim lo_Tech As RenbeTix.frmTechSupport = Application.OpenForms.OfType(Of RenbeTix.frmTechSupport)().Single()
      Dim lo_TabClick As Reflection.MethodInfo = GetType(RenbeTix.frmTechSupport).GetMethod("tbs_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

      lo_Tech.tbs.SelectedTab = lo_Tech.tabPayroll
      lo_TabClick.Invoke(lo_Tech, {lo_Tech.tbs, EventArgs.Empty})
      Assert.Equal(1, lo_Tech.lstPyDates.Items.Count)
      lo_Tech.chkPyActiveOnly.Checked = False
      Assert.Equal(2, lo_Tech.lstPyDates.Items.Count)

      lo_Tech.tbs.SelectedTab = lo_Tech.tabAction
      lo_TabClick.Invoke(lo_Tech, {lo_Tech.tbs, EventArgs.Empty})
      Assert.True(lo_Tech.rpbAction_Clean.Enabled)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("btnRun_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
        .Invoke(lo_Tech.rpbAction_Clean, {Nothing, EventArgs.Empty})
      Application.DoEvents()
      Assert.Contains("Clean Payroll Records: Inactive payroll records have been removed!", lo_Watch.Messages)
      lo_Tech.Close()
    End Using
    Assert.Equal(1, CInt(New OleDbCommand("SELECT COUNT(*) FROM aPy", RenbeTix.modMain.go_Company.Connection).ExecuteScalar()))

    lo_Main.mnuTech.PerformClick()
    Application.DoEvents()
    Assert.False(RenbeTix.modMain.go_Program.TechSupport)
    Assert.False(lo_Main.mnuTech.Checked)
  End Sub

  ''' <summary>
  ''' The tech window's Time action removes the timesheet entries of modified pays only: an entry
  ''' paid in an active pay stays.
  ''' </summary>
  <Fact>
  Public Sub TechSupportsTimeActionKeepsTheEntriesOfActivePays()
    PaidCompany("Cedar Gate Bakery")
    Dim lo_Conn As OleDbConnection = RenbeTix.modMain.go_Company.Connection
    Dim lo_Tm As New RenbeTix.clsTm(CInt(New OleDbCommand("SELECT Id FROM aEm", lo_Conn).ExecuteScalar()), N06S.TGeneral.ppTmMode.A_Mode)
    lo_Tm.PunchIn = FirstPay
    lo_Tm.Hours = 8D
    lo_Tm.IdPy = CInt(New OleDbCommand("SELECT MIN(Id) FROM aPy", lo_Conn).ExecuteScalar())
    lo_Tm.Save()
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain
    Using lo_Watch As New DialogWatch
      lo_Main.mnuTech.PerformClick()
      Application.DoEvents()
      lo_Main.btnToolPayCompany.PerformClick()
      Application.DoEvents()
      RenbeTix.frmCoSel.DefInstance.btnTech.PerformClick()
      Application.DoEvents()
      Dim lo_Tech As RenbeTix.frmTechSupport = Application.OpenForms.OfType(Of RenbeTix.frmTechSupport)().Single()
      lo_Tech.tbs.SelectedTab = lo_Tech.tabAction
      GetType(RenbeTix.frmTechSupport).GetMethod("tbs_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_Tech, {lo_Tech.tbs, EventArgs.Empty})
      GetType(RenbeTix.Controls.ReportButton).GetMethod("btnRun_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
        .Invoke(lo_Tech.rpbAction_Time, {Nothing, EventArgs.Empty})
      Application.DoEvents()
      Assert.Contains("Timesheet Data: Timesheet data associated with modified payroll records removed", lo_Watch.Messages)
      lo_Tech.Close()
      lo_Main.mnuTech.PerformClick()
      Application.DoEvents()
    End Using
    Assert.Equal(1, CInt(New OleDbCommand("SELECT COUNT(*) FROM aTm", RenbeTix.modMain.go_Company.Connection).ExecuteScalar()))
  End Sub

  ''' <summary>
  ''' The tech window's Washington State IIF update checks the company's paid pays (two here; their net
  ''' pays match their incomes less the employee's deductions, so none is changed).
  ''' </summary>
  <Fact>
  Public Sub TechSupportsWashingtonIIFUpdateChecksThePaidPays()
    PaidCompany("Juniper Hill Farm")
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain
    Using lo_Watch As New DialogWatch
      lo_Main.mnuTech.PerformClick()
      Application.DoEvents()
      lo_Main.btnToolPayCompany.PerformClick()
      Application.DoEvents()
      RenbeTix.frmCoSel.DefInstance.btnTech.PerformClick()
      Application.DoEvents()
      Dim lo_Tech As RenbeTix.frmTechSupport = Application.OpenForms.OfType(Of RenbeTix.frmTechSupport)().Single()
      lo_Tech.tbs.SelectedTab = lo_Tech.tabAction
      GetType(RenbeTix.frmTechSupport).GetMethod("tbs_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_Tech, {lo_Tech.tbs, EventArgs.Empty})
      GetType(RenbeTix.Controls.ReportButton).GetMethod("btnRun_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
        .Invoke(lo_Tech.rpbAction_WAIIF, {Nothing, EventArgs.Empty})
      Application.DoEvents()
      Dim ls_Message As String = lo_Watch.Messages.Single(Function(m) m.StartsWith("Washington State IIF Update"))
      Assert.Contains("Records Checked: 2.", ls_Message)
      Assert.Contains("Records Updated: 0.", ls_Message)
      lo_Tech.Close()
      lo_Main.mnuTech.PerformClick()
      Application.DoEvents()
    End Using
    Assert.False(RenbeTix.modMain.go_Program.TechSupport)
  End Sub

  ''' <summary>
  ''' Help > Contents, Index, Search and Technical Support ask for N06.chm, which no viewer shows
  ''' here: each returns with nothing to say. Help > Web Resources finds no browser here: a warning
  ''' names the page and the main window goes on; so does the link of Help > About's box.
  ''' </summary>
  <Fact>
  Public Sub HelpItemsAndWebResourcesReturnWithNoViewerOrBrowser()
    MainProgramTests.StartMain()
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain
    Dim ls_Path As String = Environment.GetEnvironmentVariable("PATH")
    ' No program on the path can open a web page, so no page is asked for.
    Environment.SetEnvironmentVariable("PATH", DatabaseTests.NewFolder())
    Try
      Using lo_Watch As New DialogWatch
        For Each lo_Item As MenuItem In {lo_Main.mnuHelp_Contents, lo_Main.mnuHelp_Index, lo_Main.mnuHelp_Search, lo_Main.mnuAboutTechSupport}
          lo_Item.PerformClick()
          Application.DoEvents()
        Next
        Assert.Empty(lo_Watch.Messages)
        lo_Main.mnuWeb_IRS.PerformClick()
        Application.DoEvents()
        Assert.Equal("Web Resources: Unable to open http://www.irs.ustreas.gov.", lo_Watch.Messages.Single())
        lo_Watch.Messages.Clear()

        ' The About box's web link warns in the same way.
        Dim lo_Failures As New List(Of Exception)
        Dim lb_Shown As Boolean = False
        CheckTests.WhenShown(Of RenbeTix.About.frmAbout)(Sub(f)
                                                           lb_Shown = True
                                                           Dim lo_Link As LinkLabel = CType(f.Controls.Find("lnk", True)(0), LinkLabel)
                                                           GetType(RenbeTix.About.frmAbout).GetMethod("lnk_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                                             .Invoke(f, {lo_Link, New LinkLabelLinkClickedEventArgs(lo_Link.Links(0))})
                                                           f.Close()
                                                         End Sub, lo_Failures)
        lo_Main.mnuAbout.PerformClick()
        Assert.Empty(lo_Failures)
        Assert.True(lb_Shown)
        Assert.Equal("Unable to open http://www.renbetix.example.", lo_Watch.Messages.Single().Split({": "}, 2, StringSplitOptions.None)(1))
      End Using
    Finally
      Environment.SetEnvironmentVariable("PATH", ls_Path)
    End Try
  End Sub

  ''' <summary>
  ''' On a day-first machine (en-GB), Delete Payroll by Employee deletes the pay of 3 July, and not
  ''' the pay of 7 March its date literal used to name.
  ''' </summary>
  <Fact>
  Public Sub DeletesAnEmployeesPayrollOfADateOnADayFirstMachine()
    PaidCompany("Maple Row Stables")
    Dim ld_Date As Date = #7/3/2006#
    Dim lo_Doc As New Xml.XmlDocument
    lo_Doc.LoadXml("<Pay><MetaData><Version>1.0</Version></MetaData><Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN>" & _
      "<Income_Hourly><Income_Abbreviation>Rg Wages</Income_Abbreviation><Income_Hours>40</Income_Hours>" & _
      "<Income_Rate>20</Income_Rate></Income_Hourly></Payroll_Record></Pay>")
    Assert.True(CBool(Payroll.PayEmployees(lo_Doc, ld_Date, ld_Date.AddDays(-13), ld_Date, _
      ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))

    Dim lo_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    Try
      Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
      Using lo_Watch As New DialogWatch
        Dim lo_Form As New RenbeTix.frmUtDeleteByEmployee
        lo_Form.Show()
        Application.DoEvents()
        lo_Form.lstEmployees.SelectedIndex = 0
        lo_Form.lstDates.SetSelected(IndexOfDate(lo_Form.lstDates, ld_Date), True)
        lo_Form.btnOK.PerformClick()
        Application.DoEvents()
        Assert.Contains("One record was deleted.", String.Join("|", lo_Watch.Messages))
        lo_Form.Close()
      End Using
    Finally
      Threading.Thread.CurrentThread.CurrentCulture = lo_Culture
    End Try

    Assert.Equal(New List(Of Date) From {FirstPay, SecondPay}, ActivePayDates())
  End Sub

  ''' <summary>
  ''' The tech window's Payroll Record report answers a typed number beyond the Integer range with
  ''' its invalid-record message instead of failing in CInt.
  ''' </summary>
  <Fact>
  Public Sub TechWindowsPayrollRecordRefusesANumberBeyondTheRecordRange()
    PaidCompany("Hollow Creek Mill")
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain
    Using lo_Watch As New DialogWatch
      lo_Main.mnuTech.PerformClick()
      Application.DoEvents()
      lo_Main.btnToolPayCompany.PerformClick()
      Application.DoEvents()
      RenbeTix.frmCoSel.DefInstance.btnTech.PerformClick()
      Application.DoEvents()
      Dim lo_Tech As RenbeTix.frmTechSupport = Application.OpenForms.OfType(Of RenbeTix.frmTechSupport)().Single()
      lo_Tech.tbs.SelectedTab = lo_Tech.tabPayroll
      GetType(RenbeTix.frmTechSupport).GetMethod("tbs_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_Tech, {lo_Tech.tbs, EventArgs.Empty})
      lo_Tech.txtPy.Text = "99999999999"
      Assert.True(lo_Tech.rpbPy.Enabled)
      GetType(RenbeTix.Controls.ReportButton).GetMethod("btnRun_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
        .Invoke(lo_Tech.rpbPy, {Nothing, EventArgs.Empty})
      Application.DoEvents()
      Assert.Contains("Invalid Record: 99999999999 is not a valid record number", lo_Watch.Messages)
      lo_Tech.Close()
      lo_Main.mnuTech.PerformClick()
      Application.DoEvents()
    End Using
  End Sub

  ''' <summary>
  ''' Restore's Browse for the company file, answered with Cancel, leaves the full path in the file
  ''' box, so the restore still goes where it named.
  ''' </summary>
  <Fact>
  Public Sub RestoreBrowseCancelledKeepsTheCompanyFile()
    MainProgramTests.StartMain()
    Dim ls_File As String = Path.Combine(DatabaseTests.NewFolder(), "Acme.D06")
    Dim lo_Restore As New RenbeTix.frmUtRestore(Path.Combine(DatabaseTests.NewFolder(), "Acme.B06"))
    lo_Restore.Show()
    Application.DoEvents()
    lo_Restore.txtCoFile.Text = ls_File
    MainProgramTests.WhenFileDialogShown(Nothing)
    lo_Restore.btnFileBrowse.PerformClick()
    Application.DoEvents()
    Assert.Equal(ls_File, lo_Restore.txtCoFile.Text)
    lo_Restore.Close()
  End Sub

  ''' <summary>
  ''' The tech window's Forms tab prints Form 945-A page 1 in landscape: the page the (PDF) printer
  ''' makes of it is wider than it is tall.
  ''' </summary>
  <Fact>
  Public Sub TechWindowPrintsForm945AInLandscape()
    PaidCompany("Birch Hollow Forge")
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain
    Dim ls_Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
    Dim lo_Before As New List(Of String)
    Using lo_Watch As New DialogWatch
      lo_Main.mnuTech.PerformClick()
      Application.DoEvents()
      lo_Main.btnToolPayCompany.PerformClick()
      Application.DoEvents()
      RenbeTix.frmCoSel.DefInstance.btnTech.PerformClick()
      Application.DoEvents()
      Dim lo_Tech As RenbeTix.frmTechSupport = Application.OpenForms.OfType(Of RenbeTix.frmTechSupport)().Single()
      lo_Tech.tbs.SelectedTab = lo_Tech.tabForms
      GetType(RenbeTix.frmTechSupport).GetMethod("tbs_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_Tech, {lo_Tech.tbs, EventArgs.Empty})
      lo_Tech.lstForms.SelectedIndex = lo_Tech.lstForms.Items.Cast(Of cListItem)().ToList().FindIndex(Function(i) i.Display = "Form 945-A Page 1")
      If Directory.Exists(ls_Folder) Then lo_Before.AddRange(Directory.GetFiles(ls_Folder, "*.pdf"))
      lo_Tech.btnForms.PerformClick()
      lo_Tech.Close()
      lo_Main.mnuTech.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    ' The printer writes its file a moment after the job is sent.
    Dim lo_Box As Text.RegularExpressions.Match = Nothing
    For li_Try As Integer = 1 To 150
      Threading.Thread.Sleep(200)
      For Each ls_Pdf As String In If(Directory.Exists(ls_Folder), Directory.GetFiles(ls_Folder, "*.pdf"), New String() {}).Except(lo_Before)
        Dim ls_Text As String = Text.Encoding.ASCII.GetString(File.ReadAllBytes(ls_Pdf))
        If ls_Text.Contains("%%EOF") Then lo_Box = Text.RegularExpressions.Regex.Match(ls_Text, "/MediaBox\s*\[\s*0 0 ([0-9.]+) ([0-9.]+)")
      Next
      If lo_Box IsNot Nothing Then Exit For
    Next
    Assert.True(lo_Box IsNot Nothing AndAlso lo_Box.Success, "no page printed")
    Assert.True(CDbl(lo_Box.Groups(1).Value) > CDbl(lo_Box.Groups(2).Value), lo_Box.Value)
  End Sub

End Class
