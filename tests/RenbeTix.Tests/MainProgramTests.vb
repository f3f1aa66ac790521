Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Common

''' <summary>
''' 014 N06P, the main program: its start path from after the activation check, as clsPMain.Main
''' sets it up (the program object on a common database, the signed-in user, the main window in
''' payroll mode, the objects handed to the parts), then a new Jet company made through
''' frmCoNew_JET's own OK.
''' </summary>
<Collection("N06S globals")>
Public Class MainProgramTests

  ''' <summary>
  ''' What clsPMain.Main builds once the program may run: go_Program on the common database,
  ''' go_User (user 1, as access level 1 signs in), the main window shown in payroll mode and
  ''' brought up to date with no company, and gu_Core.
  ''' </summary>
  Friend Shared Sub StartMain()
    RenbeTix.modMain.go_Program = New cProgram
    RenbeTix.modMain.go_Program.Persisted.Provider = cEnumB.Provider.JET
    RenbeTix.modMain.go_Program.Persisted.JETCommonFolder = CommonTests.NewCommonFolder()
    Assert.True(RenbeTix.modMain.go_Program.SetCmnConnection())
    RenbeTix.modMain.go_User = New cUser(1, RenbeTix.modMain.go_Program.Connection)

    RenbeTix.clsPMain.SwitchMode(cEnum.ProgramMode.Payroll)
    RenbeTix.modMain.fMain.Show()
    RenbeTix.clsPMain.Init()
    RenbeTix.modMain.gu_Core.fPrimary = RenbeTix.modMain.fMain
    RenbeTix.modMain.gu_Core.FormStack = RenbeTix.modMain.go_FormStack
    RenbeTix.modMain.gu_Core.User = RenbeTix.modMain.go_User
    RenbeTix.modMain.gu_Core.Pg = RenbeTix.modMain.go_Program
    RenbeTix.modMain.gu_Core.DC = RenbeTix.modMain.DTCHAR
    Application.DoEvents()
  End Sub

  <Fact>
  Public Sub StartsWithNoCompanyAndCreatesAJetCompanyThroughTheNewCompanyForm()
    StartMain()
    Assert.False(RenbeTix.modMain.go_Company.IsOpen)
    Assert.False(RenbeTix.modMain.fMain.mnuReports.Enabled)
    Assert.Equal(0, RenbeTix.modMain.go_Program.GetCompanyCount())

    ' The new-company form proposes PayN.D06 in the common folder; OK creates, lists and opens it.
    Dim lo_New As New RenbeTix.frmCoNew_JET
    lo_New.MdiParent = RenbeTix.modMain.fMain
    RenbeTix.modMain.go_FormStack.Push(lo_New)
    lo_New.Show()
    Application.DoEvents()
    Dim ls_FileSpec As String = lo_New.txtFileSpec.Text
    Assert.Equal(Path.Combine(RenbeTix.modMain.go_Program.Persisted.JETCommonFolder, "Pay1.D06"), ls_FileSpec.Replace("\", Path.DirectorySeparatorChar))
    lo_New.txtName.Text = "Cedar Ridge Roofing"
    lo_New.btnOK.PerformClick()
    Application.DoEvents()

    Assert.True(File.Exists(ls_FileSpec))
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
    Assert.Equal("Cedar Ridge Roofing", RenbeTix.modMain.go_Company.Name)
    Assert.Equal(1, RenbeTix.modMain.go_Program.GetCompanyCount())
    Assert.Contains("Cedar Ridge Roofing", RenbeTix.modMain.fMain.Text)
    Assert.True(RenbeTix.modMain.fMain.mnuReports.Enabled)
    ' The program's authorization is copied into the new company.
    Assert.Equal(RenbeTix.modMain.go_Program.GetSetting("Program", "Authorization", "1"), _
                 RenbeTix.modMain.go_Company.GetSetting("Identification", "Lock Option", ""))
  End Sub

End Class
