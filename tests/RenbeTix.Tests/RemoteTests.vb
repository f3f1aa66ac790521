Imports System.Data
Imports System.Net
Imports System.Net.Sockets
Imports RenbeTix.Remote
Imports Proxy = RenbeTix.VELRIVIK

''' <summary>
''' The remote data system (Activities > Remote Data System Manager): sign-in, password change, client users,
''' posting a payroll set, taking it for processing and the billing list, through 011's cRmBase and the client
''' proxy, against the service stand-in (stubs/RemoteService) on 127.0.0.1 with its data in a temporary SQLite file.
''' </summary>
Public Class RemoteFixture
  Implements IDisposable

  Public ReadOnly Host As RemoteService.cSoapHost
  Public ReadOnly DbFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "remote-" & Guid.NewGuid().ToString("N") & ".db3")
  Public ReadOnly CoGUID As Guid = Guid.NewGuid()
  Public ReadOnly CustomerNo As Integer

  Public Sub New()
    Dim lo_Port As New TcpListener(IPAddress.Loopback, 0)
    lo_Port.Start()
    Dim li_Port As Integer = CType(lo_Port.LocalEndpoint, IPEndPoint).Port
    lo_Port.Stop()
    Host = New RemoteService.cSoapHost(li_Port, DbFile)
    Host.Start()
    ' a client made for an earlier stand-in is made again at this one's address
    cRmBase.Service = Nothing
    ' the setting that points the client at this machine; cRmBase reads it when it makes the service client
    Environment.SetEnvironmentVariable("RENBETIX_REMOTE_URL", Host.Url)

    ' the payroll service's own account, as the service's administrator would add it
    Dim lo_Customer As New Proxy.cUser With {.UserName = "acme", .Password = "first-secret", .FirstName = "Ann",
      .LastName = "Lee", .Organization = "Acme Payroll", .UserType = Proxy.UserType.Customer, .Status = Proxy.Status.Active}
    Assert.Equal(Proxy.Result.AddedOK, cRmBase.Service.User_Add(lo_Customer))
    CustomerNo = cRmBase.Service.User_SignIn("acme", "first-secret").CustomerNo
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Host.Stop()
    Try
      IO.File.Delete(DbFile)
    Catch
    End Try
  End Sub
End Class

Public Class RemoteTests
  Implements IClassFixture(Of RemoteFixture)

  Private ReadOnly mo_Fx As RemoteFixture

  Public Sub New(ByVal ao_Fixture As RemoteFixture)
    mo_Fx = ao_Fixture
  End Sub

  Private Shared Function PayrollDoc(ByVal ai_Records As Integer) As Xml.XmlDocument
    ' the shape frmRmPayrollAdd posts: a declaration, Header, Options and one Record per employee
    Dim lo_Doc As New Xml.XmlDocument
    lo_Doc.LoadXml("<Payroll><Title>Remote Payroll</Title></Payroll>")
    lo_Doc.InsertBefore(lo_Doc.CreateXmlDeclaration("1.0", Nothing, Nothing), lo_Doc.DocumentElement)
    Dim lo_Records As Xml.XmlElement = lo_Doc.CreateElement("PayrollRecords")
    lo_Doc.DocumentElement.InnerXml &= "<Options><IncludeDepartments>False</IncludeDepartments></Options>"
    For li_I As Integer = 1 To ai_Records
      lo_Records.InnerXml &= "<Record><IdEm>" & li_I & "</IdEm><Skip>False</Skip><Name>Employee " & li_I & "</Name></Record>"
    Next
    lo_Doc.DocumentElement.AppendChild(lo_Records)
    Return lo_Doc
  End Function

  <Fact>
  Public Sub SignInGivesTheUserAndAWrongPasswordIsRefused()
    Dim lo_User As Proxy.cUser = cRmBase.Service.User_SignIn("ACME", "first-secret")
    Assert.Equal(Proxy.Result.OK, lo_User.Result)
    Assert.Equal(mo_Fx.CustomerNo, lo_User.CustomerNo)
    Assert.Equal("Lee", lo_User.LastName)

    Assert.Equal(Proxy.Result.BadSignIn, cRmBase.Service.User_SignIn("acme", "First-Secret").Result)
    Assert.Equal(Proxy.Result.BadSignIn, cRmBase.Service.User_SignIn("nobody", "first-secret").Result)
  End Sub

  <Fact>
  Public Sub ChangePasswordNeedsTheCurrentPasswordAndThenTheNewOneSignsIn()
    ' a user of its own, so the other tests keep the customer's password
    Dim lo_New As New Proxy.cUser With {.UserName = "clerk", .Password = "PASSWORD", .FirstName = "Cy", .LastName = "Roe",
      .UserType = Proxy.UserType.Client, .Status = Proxy.Status.Active, .CustomerNo = mo_Fx.CustomerNo, .CoGUID = mo_Fx.CoGUID}
    Assert.Equal(Proxy.Result.AddedOK, cRmBase.Service.User_Add(lo_New))
    cRmBase.CurrentUser = cRmBase.Service.User_SignIn("clerk", "PASSWORD")

    ' 011's password form for the signed-in user: a wrong current password leaves the form open, the right one closes it
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      CheckTests.WhenShown(Of frmRmChangePassword)(
        Sub(f)
          Dim lo_Text = Function(as_Name As String) CType(f.Controls.Find(as_Name, True)(0), Windows.Forms.TextBox)
          lo_Text("txtCurrent").Text = "wrong"
          lo_Text("txtNew").Text = "n3w"
          lo_Text("txtConfirm").Text = "n3w"
          CType(f.Controls.Find("btnOK", True)(0), Windows.Forms.Button).PerformClick()
          Assert.True(f.Visible)
          lo_Text("txtCurrent").Text = "PASSWORD"
          CType(f.Controls.Find("btnOK", True)(0), Windows.Forms.Button).PerformClick()
          Assert.False(f.Visible)
        End Sub, lo_Failures)
      Using lo_Form As New frmRmChangePassword
        lo_Form.ShowDialog()
      End Using
      Assert.Empty(lo_Failures)
      Assert.Equal({"Password Change Failed: Your password was not changed.", "Password Changed: Your password has been changed."}, lo_Watch.Messages)
    End Using

    Assert.Equal(Proxy.Result.BadSignIn, cRmBase.Service.User_SignIn("clerk", "PASSWORD").Result)
    Assert.Equal(Proxy.Result.OK, cRmBase.Service.User_SignIn("clerk", "n3w").Result)
  End Sub

  <Fact>
  Public Sub ClientUsersAreAddedListedModifiedAndReset()
    Dim lo_Client As New Proxy.cUser With {.UserName = "client1", .Password = "PASSWORD", .FirstName = "Bo", .LastName = "Fry",
      .Organization = "Fry Farms", .UserType = Proxy.UserType.Client, .Status = Proxy.Status.Active,
      .Permissions = Proxy.UserPermissionType.AddCompanies, .CustomerNo = mo_Fx.CustomerNo, .CoGUID = mo_Fx.CoGUID}
    Assert.Equal(Proxy.Result.AddedOK, cRmBase.Service.User_Add(lo_Client))
    Assert.Equal(Proxy.Result.DuplicateUserName, cRmBase.Service.User_Add(lo_Client))

    ' frmRmUserSel lists the company's users and reads one back by its id
    Dim lo_Row As DataRow = cRmBase.Service.UserList_GetByCoGUID(mo_Fx.CoGUID).Tables(0).Select("LastName = 'Fry'")(0)
    Dim lo_User As Proxy.cUser = cRmBase.Service.User_GetById(CInt(lo_Row("Id")))
    Assert.Equal("Fry Farms", lo_User.Organization)

    ' frmRmUserMod sends the old and the changed user
    Dim lo_Old As New Proxy.cUser With {.UserName = lo_User.UserName, .LastName = lo_User.LastName}
    lo_User.LastName = "Fry-Hale"
    Assert.Equal(Proxy.Result.ModifiedOK, cRmBase.Service.User_Modify(lo_Old, lo_User))
    Assert.Equal("Fry-Hale", cRmBase.Service.User_GetById(lo_User.Id).LastName)
    lo_User.UserName = "acme"
    Assert.Equal(Proxy.Result.DuplicateUserName, cRmBase.Service.User_Modify(lo_Old, lo_User))

    ' a reset password is PASSWORD again
    Assert.True(cRmBase.Service.User_ChangePassword(lo_User.Id, "Bo Fry", mo_Fx.CustomerNo, "PASSWORD", "mine"))
    Assert.True(cRmBase.Service.User_ResetPassword(lo_User.Id, "Ann Lee", mo_Fx.CustomerNo))
    Assert.Equal(Proxy.Result.OK, cRmBase.Service.User_SignIn("client1", "PASSWORD").Result)
  End Sub

  <Fact>
  Public Sub PostedPayrollSetIsListedBilledAndHandedForProcessing()
    Dim ld_PayDate As Date = Today.AddDays(3)
    ' the set frmRmPayrollAdd posts
    Dim lo_Set As New Proxy.cPySet With {.CoGUID = mo_Fx.CoGUID, .CoName = "Fry Farms", .CustomerNo = mo_Fx.CustomerNo,
      .PayDate = ld_PayDate, .Title = "Week 51", .Availability = Proxy.Availability.Unlocked,
      .Status = Proxy.Status.ReadyForEdit, .PyDoc = PayrollDoc(3)}
    Assert.Equal(Proxy.Result.AddedOK, cRmBase.Service.PySet_PostNew(lo_Set))

    ' frmRmPayrollSel's list
    Dim lo_Row As DataRow = cRmBase.Service.PySetList_GetByCoGUID(mo_Fx.CoGUID).Tables(0).Select("Title = 'Week 51'")(0)
    Assert.Equal(ld_PayDate, CDate(lo_Row("PayDate")))
    Assert.Equal(CInt(Proxy.Status.ReadyForEdit), CInt(lo_Row("Status")))
    Dim li_Id As Integer = CInt(lo_Row("Id"))
    Assert.Equal(Proxy.Availability.Unlocked, cRmBase.Service.PySet_GetAvailability(li_Id))

    ' the billing report's list: this month's bills of the customer
    Dim lo_Bills As DataTable = cRmBase.Service.Bill_GetListByCustomerNo(mo_Fx.CustomerNo, Today.AddDays(1 - Today.Day), Today).Tables(0)
    Dim lo_Bill As DataRow = lo_Bills.Select("CoName = 'Fry Farms'")(0)
    Assert.Equal(3, CInt(lo_Bill("ItemCount")))
    Assert.Equal(0, CInt(lo_Bill("IdPayment")))
    Assert.Equal(Today, CDate(lo_Bill("BillDate")).Date)
    Assert.Empty(cRmBase.Service.Bill_GetListByCustomerNo(mo_Fx.CustomerNo, Today.AddMonths(-2), Today.AddMonths(-1)).Tables(0).Rows)
    Assert.Empty(cRmBase.Service.Bill_GetListByCustomerNo(mo_Fx.CustomerNo + 1, Today, Today).Tables(0).Rows)

    ' frmRmPayrollProcess takes it with its payroll records
    Dim lo_Taken As Proxy.cPySet = cRmBase.Service.PySet_ProcessById(li_Id, "Fry Farms")
    Assert.Equal("Week 51", lo_Taken.Title)
    Assert.Equal(3, lo_Taken.PyDoc.SelectNodes("//PayrollRecords/Record").Count)
    Assert.Equal("False", lo_Taken.PyDoc.SelectSingleNode("//Options/IncludeDepartments").InnerText)
    Assert.Equal(Proxy.Status.Processed, cRmBase.Service.PySet_GetStatus(li_Id))
    Assert.Equal(Proxy.Availability.LockedByProcessor, cRmBase.Service.PySet_GetAvailability(li_Id))

    Assert.Equal(Proxy.Result.OK, cRmBase.Service.PySet_Delete(li_Id, "Ann Lee"))
    Assert.Equal(Proxy.Availability.Unknown, cRmBase.Service.PySet_GetAvailability(li_Id))
  End Sub

  <Fact>
  Public Sub EmployeeSetHandedInIsListedTakenAndDeleted()
    ' as the remote client program hands one in
    Dim lo_Doc As New Xml.XmlDocument
    lo_Doc.LoadXml("<Employee><SSAN>123-45-6789</SSAN><Name>Dee Poe</Name></Employee>")
    Dim lo_Set As New Proxy.cEmSet With {.CoGUID = mo_Fx.CoGUID, .CustomerNo = mo_Fx.CustomerNo, .Name = "Dee Poe", .XMLDoc = lo_Doc}
    Assert.Equal(Proxy.Result.AddedOK, cRmBase.Service.EmSet_PostComplete(lo_Set))

    ' frmRmEmployeeSel's list and the set it takes
    Dim lo_Row As DataRow = cRmBase.Service.EmSetList_GetByCoGUID(mo_Fx.CoGUID).Tables(0).Select("Name = 'Dee Poe'")(0)
    Assert.Equal(CInt(Proxy.Availability.Unlocked), CInt(lo_Row("Availability")))
    Assert.Equal(CInt(Proxy.Status.Complete), CInt(lo_Row("Status")))
    Dim lo_Taken As Proxy.cEmSet = cRmBase.Service.EmSet_GetById(CInt(lo_Row("Id")))
    Assert.Equal("123-45-6789", lo_Taken.XMLDoc.SelectSingleNode("//SSAN").InnerText)

    Assert.True(cRmBase.Service.EmSet_SetStatusAndAvailability(lo_Taken.Id, Proxy.Status.Processed, Proxy.Availability.LockedByProcessor))
    Assert.Equal(Proxy.Availability.LockedByProcessor, cRmBase.Service.EmSet_GetAvailability(lo_Taken.Id))
    Assert.Equal(Proxy.Result.OK, cRmBase.Service.EmSet_Delete(lo_Taken.Id, "123-45-6789"))
    Assert.Equal(Proxy.Result.NotFound, cRmBase.Service.EmSet_GetById(lo_Taken.Id).Result)
  End Sub

End Class
