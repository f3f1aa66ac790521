Imports System.Windows.Forms
Imports RenbeTix.Remote
Imports Proxy = RenbeTix.VELRIVIK

''' <summary>
''' 014 N06P, Activities > Remote Data System Manager clicked in the running main window (behind the activation
''' check), with a company open and the service stand-in (stubs/RemoteService) on 127.0.0.1: sign-in through
''' frmRmUserSignIn, the password through frmRmUserPassword, a payroll set of the company posted through
''' frmRmPayrollSel and frmRmPayrollAdd, and the billing report cRxRM_Billing, all through 014's RenbeTix.cRm.
''' </summary>
<Collection("N06S globals")>
Public Class RemoteMenuTests
  Implements IClassFixture(Of RemoteFixture), IDisposable

  Private ReadOnly mo_Fx As RemoteFixture

  Public Sub New(ByVal ao_Fixture As RemoteFixture)
    mo_Fx = ao_Fixture
    SetupMenuTests.CloseWindows()
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    SetupMenuTests.CloseWindows()
    RenbeTix.cRm.CurrentUserValid = False
    RenbeTix.cRm.CurrentUser = Nothing
  End Sub

  ''' <summary>A customer of the payroll service of its own (so its bills are its own), as the service's administrator adds it.</summary>
  Private Shared Sub AddCustomer(ByVal as_UserName As String, ByVal as_Password As String)
    Dim lo_User As New Proxy.cUser With {.UserName = as_UserName, .Password = as_Password, .FirstName = "Ida",
      .LastName = "Moss", .Organization = "Moss Payroll", .UserType = Proxy.UserType.Customer, .Status = Proxy.Status.Active}
    Assert.Equal(Proxy.Result.AddedOK, cRmBase.Service.User_Add(lo_User))
  End Sub

  ''' <summary>A click on a link of a form, as the user gives it.</summary>
  Private Shared Sub ClickLink(ByVal ao_Link As LinkLabel)
    Dim lo_Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    GetType(LinkLabel).GetMethod("OnLinkClicked", lo_Flags).Invoke(ao_Link, {New LinkLabelLinkClickedEventArgs(ao_Link.Links(0))})
    GetType(Control).GetMethod("OnClick", lo_Flags).Invoke(ao_Link, {EventArgs.Empty})
    Application.DoEvents()
  End Sub

  ''' <summary>The main program with a new company open, and Activities > Remote Data System Manager clicked.</summary>
  Private Shared Function OpenMenu(ByVal as_Company As String, ByVal ao_Watch As DialogWatch) As RenbeTix.frmRmMenu
    TaxReportsTests.StartWithCompany(as_Company)
    RenbeTix.modMain.fMain.mnuActRemote.PerformClick()
    Application.DoEvents()
    ' nobody signed in yet: the menu says so and leaves its company links off
    Assert.Contains("Sign In Required: You must sign in in order to use the Remote Data System.", ao_Watch.Messages)
    Dim lo_Menu As RenbeTix.frmRmMenu = Application.OpenForms.OfType(Of RenbeTix.frmRmMenu)().Single()
    Assert.Equal(as_Company, lo_Menu.txtCoName.Text)
    Assert.False(lo_Menu.grpCompany.Enabled)
    Return lo_Menu
  End Function

  ''' <summary>The menu's Sign In link, the user name and password typed into the sign-in form and OK pressed.</summary>
  Private Shared Sub SignIn(ByVal ao_Menu As RenbeTix.frmRmMenu, ByVal as_UserName As String, ByVal as_Password As String)
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmRmUserSignIn)(
      Sub(f)
        f.txtUserName.Text = as_UserName
        f.txtPassword.Text = as_Password
        f.btnOK.PerformClick()
        If f.Visible Then f.Close()
      End Sub, lo_Failures)
    ClickLink(ao_Menu.lnkSignIn)
    Assert.Empty(lo_Failures)
  End Sub

  ''' <summary>The menu's Payroll Data Sets link, its New button, and the company's employees posted as a set.</summary>
  Private Shared Function PostPayrollSet(ByVal ao_Menu As RenbeTix.frmRmMenu, ByVal as_Title As String) As RenbeTix.frmRmPayrollSel
    ClickLink(ao_Menu.lnkPayrollSet)
    Dim lo_Sel As RenbeTix.frmRmPayrollSel = Application.OpenForms.OfType(Of RenbeTix.frmRmPayrollSel)().Single()
    lo_Sel.btnPyNew.PerformClick()
    Application.DoEvents()
    Dim lo_Add As RenbeTix.frmRmPayrollAdd = Application.OpenForms.OfType(Of RenbeTix.frmRmPayrollAdd)().Single()
    lo_Add.txtTitle.Text = as_Title
    lo_Add.btnPost.PerformClick()
    Application.DoEvents()
    Assert.True(lo_Add.IsDisposed)
    Return lo_Sel
  End Function

  <Fact>
  Public Sub AUserSignsInFromTheMenuAndAWrongPasswordIsRefused()
    AddCustomer("moss1", "opal-7")
    Using lo_Watch As New DialogWatch
      Dim lo_Menu As RenbeTix.frmRmMenu = OpenMenu("Alder Creek Mill", lo_Watch)

      SignIn(lo_Menu, "moss1", "Opal-7")
      Assert.Contains("Invalid User Name or Password: You did not enter a valid user name or the password was incorrect.", lo_Watch.Messages)
      Assert.False(RenbeTix.cRm.CurrentUserIsValid())
      Assert.Equal("Off Line", lo_Menu.txtStatus.Text)

      SignIn(lo_Menu, "MOSS1", "opal-7")
      Assert.True(RenbeTix.cRm.CurrentUserIsValid())
      ' one signed-in user for 014's cRm and 011's cRmBase
      Assert.Same(RenbeTix.cRm.CurrentUser, cRmBase.CurrentUser)
      Assert.Equal("On Line", lo_Menu.txtStatus.Text)
      Assert.Equal("Ida Moss", lo_Menu.txtName.Text)
      Assert.Equal(cRmBase.Service.User_GetById(RenbeTix.cRm.CurrentUser.Id).CustomerNo.ToString, lo_Menu.txtCustomerNo.Text)
      Assert.True(lo_Menu.grpCompany.Enabled)

      ' the link signs out again
      ClickLink(lo_Menu.lnkSignIn)
      Assert.False(RenbeTix.cRm.CurrentUserIsValid())
      Assert.Equal("Sign In", lo_Menu.lnkSignIn.Text)
    End Using
  End Sub

  <Fact>
  Public Sub ASignedInUserChangesThePasswordFromTheMenu()
    AddCustomer("moss2", "opal-7")
    Using lo_Watch As New DialogWatch
      Dim lo_Menu As RenbeTix.frmRmMenu = OpenMenu("Birch Run Dairy", lo_Watch)
      SignIn(lo_Menu, "moss2", "opal-7")
      Assert.True(RenbeTix.cRm.CurrentUserIsValid())

      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmRmUserPassword)(
        Sub(f)
          ' a wrong current password leaves the password and the form as they are
          f.txtCurrent.Text = "wrong"
          f.txtNew.Text = "jade-9"
          f.txtConfirm.Text = "jade-9"
          f.btnOK.PerformClick()
          Assert.True(f.Visible)
          f.txtCurrent.Text = "opal-7"
          f.btnOK.PerformClick()
          Assert.False(f.Visible)
        End Sub, lo_Failures)
      ClickLink(lo_Menu.lnkPassword)
      Assert.Empty(lo_Failures)
      Assert.Equal({"Password Change Failed: Your password was not changed.", "Password Changed: Your password has been changed."},
                   lo_Watch.Messages.Skip(lo_Watch.Messages.Count - 2).ToArray())
    End Using

    Assert.Equal(Proxy.Result.BadSignIn, cRmBase.Service.User_SignIn("moss2", "opal-7").Result)
    Assert.Equal(Proxy.Result.OK, cRmBase.Service.User_SignIn("moss2", "jade-9").Result)
  End Sub

  <Fact>
  Public Sub APayrollSetOfTheCompanyIsPostedAndListedBack()
    AddCustomer("moss3", "opal-7")
    Using lo_Watch As New DialogWatch
      Dim lo_Menu As RenbeTix.frmRmMenu = OpenMenu("Cedar Hill Farm", lo_Watch)
      TaxReportsTests.PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {#6/9/2006#})
      TaxReportsTests.PayEmployee("102", "Lindqvist", "234-56-7890", 15D, New Date() {#6/9/2006#})
      SignIn(lo_Menu, "moss3", "opal-7")

      Dim lo_Sel As RenbeTix.frmRmPayrollSel = PostPayrollSet(lo_Menu, "Week 23")
      Assert.Contains("Post Payroll Data Set: ""Week 23"" with data for 2 payroll records as been posted.", lo_Watch.Messages)
      ' the list of the company's sets loads again when it is next activated
      lo_Sel.Activate()
      Application.DoEvents()
      Assert.Equal(1, lo_Sel.lsvPy.Items.Count)
      Dim lo_Item As ListViewItem = lo_Sel.lsvPy.Items(0)
      Assert.Equal("Week 23", lo_Item.SubItems(2).Text)
      Assert.Equal("Unlocked", lo_Item.SubItems(3).Text)
      Assert.Equal("Ready For Edit", lo_Item.SubItems(4).Text)
    End Using

    ' the service holds the company's set with a record per employee
    Dim lo_Guid As New Guid(RenbeTix.modMain.go_Company.GetSetting("Identification", "Remote GUID", ""))
    Dim lo_Row As DataRow = cRmBase.Service.PySetList_GetByCoGUID(lo_Guid).Tables(0).Rows(0)
    Assert.Equal(RenbeTix.cRm.CurrentUser.CustomerNo, CInt(lo_Row("CustomerNo")))
    Dim lo_Set As Proxy.cPySet = cRmBase.Service.PySet_ProcessById(CInt(lo_Row("Id")), "Cedar Hill Farm")
    Assert.Equal("Cedar Hill Farm", lo_Set.CoName)
    Dim lo_Names As New List(Of String)
    For Each lo_Record As Xml.XmlNode In lo_Set.PyDoc.SelectNodes("//PayrollRecords/Record")
      lo_Names.Add(lo_Record.SelectSingleNode("Name").InnerText.Trim())
      Assert.NotNull(lo_Record.SelectSingleNode("Inc[Abbreviation='Rg Wages']"))
    Next
    Assert.Equal({"Okafor, Ada", "Lindqvist, Ada"}, lo_Names)
    Assert.Equal("Week 23", lo_Set.PyDoc.SelectSingleNode("//Header/Title").InnerText)
  End Sub

  ''' <summary>
  ''' A payroll set posted, filled in by the client (a bonus of 250.00 for the employee) and handed in
  ''' complete, then processed from frmRmPayrollSel's Process through frmRmPayrollProcess's OK: the saved
  ''' pay holds the bonus (a variable income takes the amount the client gave). The client also terminated
  ''' the employee and sent an income not in the setup: the report's notes keep both messages.
  ''' </summary>
  <Fact>
  Public Sub AProcessedPayrollSetPaysTheBonusTheClientEntered()
    AddCustomer("moss5", "opal-7")
    Using lo_Watch As New DialogWatch
      Dim lo_Menu As RenbeTix.frmRmMenu = OpenMenu("Hazel Row Farm", lo_Watch)
      Dim li_Bonus As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoInc WHERE Title = 'Bonus'"))
      Dim lo_Em As New N06S.clsEm("101", 0, "OH")
      lo_Em.Name.Last = "Okafor"
      lo_Em.Name.First = "Ada"
      lo_Em.Name.Middle = ""
      lo_Em.SSAN = "123-45-6789"
      If Not lo_Em.IncAL.Cast(Of N06S.clsEmInc)().Any(Function(i) i.IdCoInc = li_Bonus) Then lo_Em.IncAL.Add(New N06S.clsEmInc(lo_Em.Id, li_Bonus))
      lo_Em.Save()
      SignIn(lo_Menu, "moss5", "opal-7")
      Dim lo_Sel As RenbeTix.frmRmPayrollSel = PostPayrollSet(lo_Menu, "Week 23")

      ' the client's filled-in set, handed in complete
      Dim lo_Guid As New Guid(RenbeTix.modMain.go_Company.GetSetting("Identification", "Remote GUID", ""))
      Dim lo_Posted As Proxy.cPySet = cRmBase.Service.PySet_ProcessById(CInt(cRmBase.Service.PySetList_GetByCoGUID(lo_Guid).Tables(0).Rows(0)("Id")), "Hazel Row Farm")
      lo_Posted.PyDoc.SelectSingleNode("//PayrollRecords/Record/Inc[IdCoInc='" & li_Bonus & "']/Amount").InnerText = "250"
      Dim lo_Record As Xml.XmlNode = lo_Posted.PyDoc.SelectSingleNode("//PayrollRecords/Record")
      Dim lo_Ghost As Xml.XmlNode = lo_Record.SelectSingleNode("Inc").CloneNode(True)
      lo_Ghost.SelectSingleNode("IdCoInc").InnerText = "99999"
      lo_Ghost.SelectSingleNode("Title").InnerText = "Ghost Pay"
      lo_Record.AppendChild(lo_Ghost)
      lo_Record.SelectSingleNode("Terminate").InnerText = "True"
      lo_Record.SelectSingleNode("TermDate").InnerText = "2006-06-30"
      Dim lo_Filled As New Proxy.cPySet With {.CoGUID = lo_Guid, .CoName = lo_Posted.CoName, .CustomerNo = lo_Posted.CustomerNo,
        .PayDate = lo_Posted.PayDate, .Title = "Week 23 filled", .Availability = Proxy.Availability.Unlocked,
        .Status = Proxy.Status.Complete, .PyDoc = lo_Posted.PyDoc}
      Assert.Equal(Proxy.Result.AddedOK, cRmBase.Service.PySet_PostNew(lo_Filled))

      ' the company's sets, listed again when the menu's link opens the window anew
      lo_Sel.Close()
      Application.DoEvents()
      ClickLink(lo_Menu.lnkPayrollSet)
      lo_Sel = Application.OpenForms.OfType(Of RenbeTix.frmRmPayrollSel)().Single()
      lo_Sel.lsvPy.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(2).Text = "Week 23 filled").Selected = True
      lo_Sel.btnPyProcess.PerformClick()
      Application.DoEvents()
      Dim lo_Process As RenbeTix.frmRmPayrollProcess = Application.OpenForms.OfType(Of RenbeTix.frmRmPayrollProcess)().Single()
      lo_Process.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Equal(250D, CDec(ActivitiesMenuTests.Scalar("SELECT Amount FROM aPyInc INNER JOIN aPy ON aPy.Id = aPyInc.IdPy WHERE aPy.IdEm = ? AND aPyInc.IdCoInc = ?", lo_Em.Id, li_Bonus)))
    End Using
    Dim lo_Display As RenbeTix.frmRxDisplay = Application.OpenForms.OfType(Of RenbeTix.frmRxDisplay)().Single()
    Dim lo_Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Dim lo_Report As Object = CType(GetType(RenbeTix.frmRxDisplay).GetField("ClickPrintEvent", lo_Flags).GetValue(lo_Display), [Delegate]).Target
    Dim lo_Data As Xml.XmlElement = CType(lo_Report.GetType().GetField("mx_Data", lo_Flags).GetValue(lo_Report), Xml.XmlElement)
    Assert.Equal("Income Ignored: Ghost Pay is not in this employee's setup" & vbCrLf & "Terminated: (This employee was terminated by the client)" & vbCrLf,
                 lo_Data.SelectSingleNode("Employee/Notes").InnerText)
  End Sub

  <Fact>
  Public Sub TheBillingReportListsTheMonthsBillsOfTheSignedInCustomer()
    AddCustomer("moss4", "opal-7")
    Using lo_Watch As New DialogWatch
      Dim lo_Menu As RenbeTix.frmRmMenu = OpenMenu("Dogwood Orchard", lo_Watch)
      TaxReportsTests.PayEmployee("101", "Okafor", "123-45-6789", 20D, New Date() {#6/9/2006#})
      SignIn(lo_Menu, "moss4", "opal-7")
      PostPayrollSet(lo_Menu, "Week 23")
      Assert.True(lo_Menu.lnkBillingReport.Enabled)

      ' the billing report over this month
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmRxDates)(
        Sub(f)
          f.dtpStart.Value = Today.AddDays(1 - Today.Day)
          f.dtpEnd.Value = Today
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      ClickLink(lo_Menu.lnkBillingReport)
      Assert.Empty(lo_Failures)
    End Using

    ' the report shown is the billing report: the customer's one bill of this month, then the total
    Dim lo_Display As RenbeTix.frmRxDisplay = Application.OpenForms.OfType(Of RenbeTix.frmRxDisplay)().Single()
    Dim lo_Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Dim lo_Report As Object = CType(GetType(RenbeTix.frmRxDisplay).GetField("ClickPrintEvent", lo_Flags).GetValue(lo_Display), [Delegate]).Target
    Dim lo_Xml As Xml.XmlDocument = CType(GetType(RenbeTix.cRxBase).GetField("bo_RpXML", lo_Flags).GetValue(lo_Report), Xml.XmlDocument)
    Dim lo_Bills As Xml.XmlNodeList = lo_Xml.SelectNodes("//*[local-name()='Bill']")
    Assert.Equal(2, lo_Bills.Count)
    Assert.Equal("Dogwood Orchard", lo_Bills(0).SelectSingleNode("*[local-name()='CoName']").InnerText)
    Assert.Equal("1", lo_Bills(0).SelectSingleNode("*[local-name()='ItemCount']").InnerText)
    Assert.Equal("Pending", lo_Bills(0).SelectSingleNode("*[local-name()='Status']").InnerText)
    Assert.Equal("Total", lo_Bills(1).SelectSingleNode("*[local-name()='CoName']").InnerText)
    Assert.Equal("1", lo_Bills(1).SelectSingleNode("*[local-name()='ItemCount']").InnerText)
  End Sub

  ''' <summary>
  ''' A client added from the menu's Add Client link (frmRmUserMod's OK) is enrolled with a temporary password of
  ''' its own, so the one fixed password PASSWORD does not sign in as that client.
  ''' </summary>
  <Fact>
  Public Sub AClientAddedFromTheMenuGetsATemporaryPasswordOfItsOwn()
    AddCustomer("moss6", "opal-7")
    Using lo_Watch As New DialogWatch
      Dim lo_Menu As RenbeTix.frmRmMenu = OpenMenu("Elm Bank Nursery", lo_Watch)
      SignIn(lo_Menu, "moss6", "opal-7")
      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmRmUserMod)(
        Sub(f)
          f.txtUserName.Text = "client6"
          f.txtFirstName.Text = "Cal"
          f.txtLastName.Text = "Reyes"
          f.chkEmail.Checked = False
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      ClickLink(lo_Menu.lnkAddClient)
      Assert.Empty(lo_Failures)
      Assert.Contains("Client Added: This client has been added to the system. ", lo_Watch.Messages)
    End Using
    Assert.Equal(Proxy.Result.BadSignIn, cRmBase.Service.User_SignIn("client6", "PASSWORD").Result)
  End Sub

End Class
