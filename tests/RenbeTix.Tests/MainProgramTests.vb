Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Common

''' <summary>
''' 014 N06P, the main program: its start path from after the activation check, as clsPMain.Main
''' sets it up (the program object on a common database, the signed-in user, the main window in
''' payroll mode, the objects handed to the parts), then the File menu (new, open, close and delete
''' a company on Jet files and on SQL Server, the last-used companies, Log Off) and Switch Mode,
''' each through the main window's own menu items.
''' </summary>
<Collection("N06S globals")>
Public Class MainProgramTests

  ''' <summary>
  ''' What clsPMain.Main builds once the program may run: go_Program on the common database,
  ''' go_User (user 1, as access level 1 signs in), the main window shown in payroll mode and
  ''' brought up to date with no company, and gu_Core; on a new common folder unless one is given.
  ''' </summary>
  Friend Shared Sub StartMain(Optional ByVal as_CommonFolder As String = Nothing)
    RenbeTix.modMain.go_Program = New cProgram
    RenbeTix.modMain.go_Program.Persisted.Provider = cEnumB.Provider.JET
    RenbeTix.modMain.go_Program.Persisted.JETCommonFolder = If(as_CommonFolder, CommonTests.NewCommonFolder())
    ShowMain()
  End Sub

  ''' <summary>
  ''' StartMain on the SQL Server provider (the stand-in): the common database N06 is made on the
  ''' server as the Start Wizard makes it; the program signs on with Windows security.
  ''' </summary>
  Friend Shared Sub StartMainOnSqlServer(ByVal as_Server As String)
    Dim lo_Setup As New RenbeTix.Database.cSQLSetup With {.ServerName = as_Server, .PasswordOption = True, .UserName = "", .Password = ""}
    Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateSQL(lo_Setup))
    RenbeTix.modMain.go_Program = New cProgram
    RenbeTix.modMain.go_Program.Persisted.Provider = cEnumB.Provider.SQL
    RenbeTix.modMain.go_Program.Persisted.SQLServer = as_Server
    RenbeTix.modMain.go_Program.Persisted.SQLPasswordOption = True
    ShowMain()
  End Sub

  Private Shared Sub ShowMain()
    ' The program starts with no company open (one an earlier test left open is closed, after its
    ' windows, as clsCMain.LogOff and OpenCompany close them before the company).
    RenbeTix.clsCMain.ClearAllForms()
    RenbeTix.modMain.go_Company.Close(False)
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

  ''' <summary>
  ''' The first start after setup (clsPMain.Main with no provider chosen yet) runs the Start Wizard
  ''' (clsPMain.TryStartWizard): on Jet a blank folder is refused, a chosen folder gets N06.cmn, and
  ''' the main window opens on it.
  ''' </summary>
  <Fact>
  Public Sub StartWizardMakesTheJetCommonDatabaseInTheChosenFolderAndTheMainWindowOpensOnIt()
    RenbeTix.modMain.go_Program = New cProgram
    Dim ls_Folder As String = DatabaseTests.NewFolder()
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      CheckTests.WhenShown(Of RenbeTix.frmMainStartWizard)(
        Sub(f)
          f.txtJETCommonFolder.Text = " "
          f.btnNext.PerformClick()                             ' JETCommonFolder: refused
          f.txtJETCommonFolder.Text = ls_Folder
          f.btnNext.PerformClick()                             ' JETCommonFolder: makes the common database
          Assert.Equal("Finish", f.btnNext.Text)
          f.btnNext.PerformClick()                             ' JETMakeDatabase: Finish
        End Sub, lo_Failures)
      Dim lo_Try As Reflection.MethodInfo = GetType(RenbeTix.clsPMain).GetMethod("TryStartWizard", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
      Dim lb_Done As Boolean = CBool(lo_Try.Invoke(Nothing, Nothing))
      Assert.Empty(lo_Failures)
      Assert.True(lb_Done)
      Assert.Equal({"Invalid Folder: The folder for common data cannot be blank."}, lo_Watch.Messages)
    End Using
    Assert.True(File.Exists(Path.Combine(ls_Folder, "N06.cmn")))
    ShowMain()
    Assert.Equal(0, RenbeTix.modMain.go_Program.GetCompanyCount())
  End Sub

  Friend Shared Sub ClickMenu(ByVal ao_Item As MenuItem)
    ao_Item.PerformClick()
    Application.DoEvents()
  End Sub

  ''' <summary>A new Jet company made through File > New Company and frmCoNew_JET's OK.</summary>
  Private Shared Sub NewJetCompany(ByVal as_Name As String)
    ClickMenu(RenbeTix.modMain.fMain.mnuFileNew)
    Dim lo_New As RenbeTix.frmCoNew_JET = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmCoNew_JET)().Single()
    lo_New.txtName.Text = as_Name
    lo_New.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Equal(as_Name, RenbeTix.modMain.go_Company.Name)
    SetupMenuTests.CloseWindows()
  End Sub

  ''' <summary>
  ''' Answers the file dialog shown next (Mono's FileDialog form) with this file, as a user types
  ''' its name and clicks Open; with Nothing, as a user clicks Cancel.
  ''' </summary>
  Friend Shared Sub WhenFileDialogShown(ByVal as_FileSpec As String)
    Dim lo_Timer As New Timer With {.Interval = 50}
    AddHandler lo_Timer.Tick,
      Sub()
        Dim lo_Form As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "DialogForm")
        If lo_Form Is Nothing Then Return
        lo_Timer.Stop()
        lo_Timer.Dispose()
        Dim lo_Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim lo_Owner As Object = Nothing
        For Each lo_Field As Reflection.FieldInfo In lo_Form.GetType().GetFields(lo_Flags)
          If GetType(CommonDialog).IsAssignableFrom(lo_Field.FieldType) Then lo_Owner = lo_Field.GetValue(lo_Form)
        Next
        If as_FileSpec Is Nothing Then
          CType(GetType(FileDialog).GetField("cancelButton", lo_Flags).GetValue(lo_Owner), Button).PerformClick()
          Return
        End If
        CType(GetType(FileDialog).GetField("fileNameComboBox", lo_Flags).GetValue(lo_Owner), ComboBox).Text = as_FileSpec
        CType(GetType(FileDialog).GetField("openSaveButton", lo_Flags).GetValue(lo_Owner), Button).PerformClick()
      End Sub
    lo_Timer.Start()
  End Sub

  ''' <summary>
  ''' File menu on the SQL Server provider: New Company opens frmCoNew_SQL, whose OK makes the
  ''' database N06_name on the server and opens it; Close closes it, Open Company reopens it by
  ''' the database name typed into frmCoOpen_SQL, and Delete Company drops the database and takes
  ''' it off the list.
  ''' </summary>
  <Fact>
  Public Sub SqlServerCompanyIsCreatedClosedReopenedAndDeletedFromTheFileMenu()
    Dim ls_Folder As String = DatabaseTests.NewFolder()
    Dim ls_Saved As String = Environment.GetEnvironmentVariable("RENBETIX_SQL_FOLDER")
    Environment.SetEnvironmentVariable("RENBETIX_SQL_FOLDER", ls_Folder)
    Try
      SetupMenuTests.CloseWindows()
      StartMainOnSqlServer("PAYROLL1")
      Dim ls_File As String = Path.Combine(ls_Folder, "PAYROLL1", "N06_HarborLight.sqlite")
      Using lo_Watch As New DialogWatch
        ClickMenu(RenbeTix.modMain.fMain.mnuFileNew)
        Dim lo_New As RenbeTix.frmCoNew_SQL = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmCoNew_SQL)().Single()
        lo_New.txtCoName.Text = "Harbor Light Bakery"
        lo_New.txtDBName.Text = "HarborLight"
        lo_New.btnOK.PerformClick()
        Application.DoEvents()
        Assert.Empty(lo_Watch.Messages)
      End Using
      Assert.True(File.Exists(ls_File))
      Assert.True(RenbeTix.modMain.go_Company.IsOpen)
      Assert.Equal("N06_HarborLight", RenbeTix.modMain.go_Company.Database)
      Assert.Contains("Harbor Light Bakery", RenbeTix.modMain.fMain.Text)
      Assert.Equal(1, RenbeTix.modMain.go_Program.GetCompanyCount())
      SetupMenuTests.CloseWindows()

      ' A database of that name is there already: the form asks whether to replace it; No keeps it.
      Using lo_Watch As New DialogWatch With {.Answer = DialogResult.No}
        ClickMenu(RenbeTix.modMain.fMain.mnuFileNew)
        Dim lo_New As RenbeTix.frmCoNew_SQL = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmCoNew_SQL)().Single()
        lo_New.txtCoName.Text = "Harbor Light Cafe"
        lo_New.txtDBName.Text = "N06_HarborLight"
        lo_New.btnOK.PerformClick()
        Application.DoEvents()
        Assert.Equal(1, lo_Watch.Messages.Count)
        Assert.StartsWith("Database Already Exists: N06_HarborLight", lo_Watch.Messages(0))
        Assert.True(lo_New.Visible)
      End Using
      Assert.Equal(1, RenbeTix.modMain.go_Program.GetCompanyCount())
      Assert.Equal("Harbor Light Bakery", RenbeTix.Company.cCo.GetName("N06_HarborLight"))
      SetupMenuTests.CloseWindows()

      ClickMenu(RenbeTix.modMain.fMain.mnuFileClose)
      Assert.False(RenbeTix.modMain.go_Company.IsOpen)
      Assert.False(RenbeTix.modMain.fMain.mnuFileClose.Enabled)

      Dim lo_Failures As New List(Of Exception)
      CheckTests.WhenShown(Of RenbeTix.frmCoOpen_SQL)(
        Sub(f)
          f.txtDataBase.Text = "HarborLight"
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      ClickMenu(RenbeTix.modMain.fMain.mnuFileOpen)
      Assert.Empty(lo_Failures)
      Assert.True(RenbeTix.modMain.go_Company.IsOpen)
      Assert.Equal("Harbor Light Bakery", RenbeTix.modMain.go_Company.Name)

      Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
        ClickMenu(RenbeTix.modMain.fMain.mnuFileDelete)
        Assert.Equal(1, lo_Watch.Messages.Count)
        Assert.StartsWith("Delete Company: This will remove Harbor Light Bakery", lo_Watch.Messages(0))
      End Using
      Assert.False(RenbeTix.modMain.go_Company.IsOpen)
      Assert.False(File.Exists(ls_File))
      Assert.Equal(0, RenbeTix.modMain.go_Program.GetCompanyCount())
    Finally
      Environment.SetEnvironmentVariable("RENBETIX_SQL_FOLDER", ls_Saved)
    End Try
  End Sub

  ''' <summary>
  ''' File menu on Jet files: the last-used companies are listed under File and open the company
  ''' chosen; Log Off reopens the last company; Open Company opens a closed company's file (the
  ''' file carries this copy's GUID); Delete Company deletes the open company's file and its entry.
  ''' </summary>
  <Fact>
  Public Sub JetCompanyIsReopenedFromTheLastUsedListAndByItsFileAndDeleted()
    SetupMenuTests.CloseWindows()
    StartMain()
    NewJetCompany("Cedar Ridge Roofing")
    Dim ls_Cedar As String = RenbeTix.modMain.go_Company.Database
    NewJetCompany("Alder Creek Farms")
    Dim ls_Alder As String = RenbeTix.modMain.go_Company.Database
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain

    ' Newest first: Alder Creek, then Cedar Ridge.
    Assert.True(lo_Main.mnuLastFour0.Visible)
    Assert.Equal("&1 Alder Creek Farms", lo_Main.mnuLastFour0.Text)
    Assert.Equal("&2 Cedar Ridge Roofing", lo_Main.mnuLastFour1.Text)
    Assert.False(lo_Main.mnuLastFour2.Visible)
    ClickMenu(lo_Main.mnuLastFour1)
    Assert.Equal("Cedar Ridge Roofing", RenbeTix.modMain.go_Company.Name)
    Assert.Equal("&1 Cedar Ridge Roofing", lo_Main.mnuLastFour0.Text)
    Assert.Equal("&2 Alder Creek Farms", lo_Main.mnuLastFour1.Text)

    ' Log Off closes the company and opens the user's last one again.
    ClickMenu(lo_Main.mnuExitLogOff)
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
    Assert.Equal(ls_Cedar, RenbeTix.modMain.go_Company.Database)

    ClickMenu(lo_Main.mnuFileClose)
    Assert.False(RenbeTix.modMain.go_Company.IsOpen)
    Using lo_Watch As New DialogWatch
      WhenFileDialogShown(ls_Alder)
      ClickMenu(lo_Main.mnuFileOpen)
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
    Assert.Equal("Alder Creek Farms", RenbeTix.modMain.go_Company.Name)

    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      ClickMenu(lo_Main.mnuFileDelete)
      Assert.Equal(1, lo_Watch.Messages.Count)
    End Using
    Assert.False(RenbeTix.modMain.go_Company.IsOpen)
    Assert.False(File.Exists(ls_Alder))
    Assert.True(File.Exists(ls_Cedar))
    Assert.Equal(1, RenbeTix.modMain.go_Program.GetCompanyCount())
    Assert.Equal("&1 Cedar Ridge Roofing", lo_Main.mnuLastFour1.Text)
    Assert.False(lo_Main.mnuLastFour0.Visible)
  End Sub

  <Fact>
  Public Sub NewCompanyWithoutANameOrAFileAsksForThem()
    SetupMenuTests.CloseWindows()
    StartMain()
    ClickMenu(RenbeTix.modMain.fMain.mnuFileNew)
    Dim lo_New As RenbeTix.frmCoNew_JET = RenbeTix.modMain.fMain.MdiChildren.OfType(Of RenbeTix.frmCoNew_JET)().Single()
    Using lo_Watch As New DialogWatch
      lo_New.btnOK.PerformClick()
      lo_New.txtName.Text = "Cedar Ridge Roofing"
      lo_New.txtFileSpec.Text = ""
      lo_New.btnOK.PerformClick()
      Assert.Equal({"No Company Name", "No File"}, lo_Watch.Messages.Select(Function(m) m.Split(":"c)(0)).ToArray())
    End Using
    lo_New.btnCancel.PerformClick()
  End Sub

  ''' <summary>The toolbar's company list with the open company picked: Modify opens its setup, OK closes the list.</summary>
  <Fact>
  Public Sub CompanyListModifiesOrKeepsTheCompanyAlreadyOpen()
    SetupMenuTests.CloseWindows()
    StartMain()
    NewJetCompany("Cedar Ridge Roofing")
    Using lo_Watch As New DialogWatch
      RenbeTix.modMain.fMain.btnToolPayCompany.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmCoSel = RenbeTix.frmCoSel.DefInstance
      lo_Sel.lst.SelectedIndex = 0
      lo_Sel.btnMod.PerformClick()
      Application.DoEvents()
      Assert.True(RenbeTix.frmCoMod.DefInstance.Visible)
      SetupMenuTests.CloseWindows()
      RenbeTix.modMain.fMain.btnToolPayCompany.PerformClick()
      Application.DoEvents()
      lo_Sel = RenbeTix.frmCoSel.DefInstance
      lo_Sel.lst.SelectedIndex = 0
      lo_Sel.btnOK.PerformClick()
      Application.DoEvents()
      Assert.False(lo_Sel.Visible)
      Assert.Empty(lo_Watch.Messages)
    End Using
  End Sub

  ''' <summary>The toolbar's company list, a company whose file is gone picked, OK: the list offers to drop it.</summary>
  <Fact>
  Public Sub CompanyListOffersToDropACompanyWhoseFileIsGone()
    SetupMenuTests.CloseWindows()
    StartMain()
    NewJetCompany("Cedar Ridge Roofing")
    Dim ls_Cedar As String = RenbeTix.modMain.go_Company.Database
    NewJetCompany("Alder Creek Farms")
    File.Delete(ls_Cedar)
    Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
      RenbeTix.modMain.fMain.btnToolPayCompany.PerformClick()
      Application.DoEvents()
      Dim lo_Sel As RenbeTix.frmCoSel = RenbeTix.frmCoSel.DefInstance
      lo_Sel.lst.SelectedItem = lo_Sel.lst.Items.Cast(Of cListItem)().Single(Function(i) i.Display = "Cedar Ridge Roofing")
      lo_Sel.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Contains(lo_Watch.Messages, Function(m) m.StartsWith("No Company File"))
    End Using
    Assert.Equal(1, RenbeTix.modMain.go_Program.GetCompanyCount())
    Assert.Equal("Alder Creek Farms", RenbeTix.modMain.go_Company.Name)
  End Sub

  ''' <summary>
  ''' File > New Company, then Cancel: the open company stays in payroll mode, with its payroll menus,
  ''' and File > Export > Employee Data lists and exports its two employees.
  ''' </summary>
  <Fact>
  Public Sub NewCompanyCancelledLeavesTheOpenCompanyInPayrollMode()
    SetupMenuTests.CloseWindows()
    Dim ls_File As String = Path.Combine(Path.GetDirectoryName(UtilitiesMenuTests.PaidCompany("Spruce Hill Bakery")), "employees.xml")
    Dim lo_Em As New PrivaDex.Employee With {.FirstName = "Ben", .LastName = "Moreau", .SSAN = "234567890"}
    lo_Em.Save()
    Call New N06S.clsEx(cEnumB.ExIdentifier.Employee).SaveSetting("File Spec", ls_File)
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain

    ClickMenu(lo_Main.mnuFileNew)
    lo_Main.MdiChildren.OfType(Of RenbeTix.frmCoNew_JET)().Single().btnCancel.PerformClick()
    Application.DoEvents()
    Assert.Equal(cEnum.ProgramMode.Payroll, RenbeTix.modMain.go_Program.ProgramMode)
    Assert.Equal("Payroll Mode", lo_Main.lblMode.Text)
    Assert.True(lo_Main.mnuReports.Visible)
    Assert.True(lo_Main.mnuExEmployees.Visible)

    Using lo_Watch As New DialogWatch
      ClickMenu(lo_Main.mnuExEmployees)
      Dim lo_Export As RenbeTix.frmEx_Employees = RenbeTix.frmEx_Employees.DefInstance
      Assert.Equal(2, lo_Export.lst.Items.Count)
      lo_Export.lst.SetSelected(0, True)
      lo_Export.lst.SetSelected(1, True)
      lo_Export.btnExport.PerformClick()
      Application.DoEvents()
      lo_Export.Close()
    End Using
    Assert.Contains("Okafor", File.ReadAllText(ls_File))
    Assert.Contains("Moreau", File.ReadAllText(ls_File))
  End Sub

  ''' <summary>
  ''' Activities > Switch Mode turns payroll mode into Form 1099 mode and back: the toolbar, the
  ''' mode label, the menu item's text and the mode's menus change with it, and the company opens
  ''' again in the mode it was closed in.
  ''' </summary>
  <Fact>
  Public Sub SwitchModeChangesToolbarAndMenusBetweenPayrollAnd1099Mode()
    SetupMenuTests.CloseWindows()
    StartMain()
    NewJetCompany("Maple Street Diner")
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain
    Assert.Equal(cEnum.ProgramMode.Payroll, RenbeTix.modMain.go_Program.ProgramMode)
    Assert.True(lo_Main.pnlToolbarPayroll.Visible)
    Assert.False(lo_Main.pnlToolBar1099.Visible)

    ClickMenu(lo_Main.mnuMode)
    Assert.Equal(cEnum.ProgramMode.Form1099, RenbeTix.modMain.go_Program.ProgramMode)
    Assert.False(lo_Main.pnlToolbarPayroll.Visible)
    Assert.True(lo_Main.pnlToolBar1099.Visible)
    Assert.Equal("Form 1099 Mode", lo_Main.lblMode.Text)
    Assert.Equal("Switch to Payroll Mode", lo_Main.mnuMode.Text)
    Assert.True(lo_Main.mnuReports1099.Visible)
    Assert.False(lo_Main.mnuReports.Visible)
    Assert.True(lo_Main.mnuSetupRc.Visible)
    Assert.False(lo_Main.mnuSetupEm.Visible)

    ' Left in 1099 mode (Log Off saves the mode with the company), the company opens again in it.
    ClickMenu(lo_Main.mnuExitLogOff)
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
    Assert.Equal("Form 1099 Mode", lo_Main.lblMode.Text)
    Assert.Equal(cEnum.ProgramMode.Form1099, RenbeTix.modMain.go_Program.ProgramMode)

    ClickMenu(lo_Main.mnuMode)
    Assert.Equal(cEnum.ProgramMode.Payroll, RenbeTix.modMain.go_Program.ProgramMode)
    Assert.True(lo_Main.pnlToolbarPayroll.Visible)
    Assert.False(lo_Main.pnlToolBar1099.Visible)
    Assert.Equal("Payroll Mode", lo_Main.lblMode.Text)
    Assert.True(lo_Main.mnuReports.Visible)
    Assert.True(lo_Main.mnuSetupEm.Visible)
  End Sub

  ''' <summary>
  ''' File > User Settings saves the signed-in user's choices with the user; File > System Settings >
  ''' Report Printer Options set to the installation's printer makes User Settings leave the printer
  ''' alone.
  ''' </summary>
  <Fact>
  Public Sub UserSettingsAndReportPrinterOptionsAreSaved()
    SetupMenuTests.CloseWindows()
    StartMain()
    Dim lo_Main As RenbeTix.frmMain = RenbeTix.modMain.fMain
    Dim lb_Capitals As Boolean = RenbeTix.modMain.go_User.Setting_AutoCapitals
    Using lo_Watch As New DialogWatch
      ClickMenu(lo_Main.mnuUserSettings)
      Dim lo_Settings As RenbeTix.frmUserSettings = RenbeTix.frmUserSettings.DefInstance
      Assert.True(lo_Settings.Visible)
      Assert.True(lo_Settings.cboPrinter.Enabled)
      Assert.NotEqual(-1, lo_Settings.cboPrinter.SelectedIndex)
      lo_Settings.chkAutoCapitals.Checked = Not lb_Capitals
      lo_Settings.chkUseSound.Checked = False
      ' The PDF printer's one tray (its PPD's InputSlot, as .ci/run sets it up).
      lo_Settings.cboPaperSource.SelectedIndex = lo_Settings.cboPaperSource.Items.Count - 1
      lo_Settings.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
      Assert.True(lo_Settings.IsDisposed)
    End Using
    Dim lo_User As New cUser(1, RenbeTix.modMain.go_Program.Connection)
    Assert.Equal(Not lb_Capitals, lo_User.Setting_AutoCapitals)
    Assert.False(lo_User.Setting_UseSound)
    Assert.Equal("Tray 1", lo_User.PaperSourceName)

    ClickMenu(lo_Main.mnuPrinterOptions)
    Dim lo_Printer As RenbeTix.frmMainPrinterOption = RenbeTix.frmMainPrinterOption.DefInstance
    Assert.True(lo_Printer.rdoUser.Checked)
    lo_Printer.rdoInstallation.Checked = True
    Assert.True(lo_Printer.cboPrinter.Enabled)
    lo_Printer.btnOK.PerformClick()
    Application.DoEvents()
    Assert.Equal("Computer", RenbeTix.modMain.go_Program.GetSetting("Program", "Printer Option", ""))
    Assert.Equal(lo_Printer.cboPrinter.Text, RenbeTix.modMain.go_Program.Persisted.PrinterName)

    ClickMenu(lo_Main.mnuUserSettings)
    Assert.False(RenbeTix.frmUserSettings.DefInstance.cboPrinter.Enabled)
    SetupMenuTests.CloseWindows()
  End Sub

  ''' <summary>
  ''' File > System Settings > Email Setup keeps the mail server settings in the common database.
  ''' </summary>
  <Fact>
  Public Sub EmailSetupSavesTheMailServerSettings()
    SetupMenuTests.CloseWindows()
    StartMain()
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmMainEmailSetup)(
      Sub(f)
        Assert.Equal("25", f.txtPort.Text)
        Assert.False(f.txtUserName.Enabled)
        f.txtServer.Text = "smtp.localhost"
        f.txtPort.Text = "2525"
        f.cboAuthentication.SelectedIndex = 1
        Assert.True(f.txtUserName.Enabled)
        f.txtUserName.Text = "payroll"
        f.cboEncoding.SelectedIndex = 4
        f.btnOK.PerformClick()
      End Sub, lo_Failures)
    ClickMenu(RenbeTix.modMain.fMain.mnuEmailSetup)
    Assert.Empty(lo_Failures)
    Assert.Equal("smtp.localhost", RenbeTix.modMain.go_Program.GetSetting("Email", "SMTP Server", ""))
    Assert.Equal("2525", RenbeTix.modMain.go_Program.GetSetting("Email", "Port", ""))
    Assert.Equal("1", RenbeTix.modMain.go_Program.GetSetting("Email", "Authentication", ""))
    Assert.Equal("payroll", RenbeTix.modMain.go_Program.GetSetting("Email", "User Name", ""))
    Assert.Equal("4", RenbeTix.modMain.go_Program.GetSetting("Email", "Encoding", ""))
  End Sub

  ''' <summary>
  ''' File > System Settings > Database Option moves the common data to a new folder: the common
  ''' database is made there, the program's settings point at it and the open company is closed.
  ''' </summary>
  <Fact>
  Public Sub DatabaseOptionMovesTheCommonDataToANewFolder()
    SetupMenuTests.CloseWindows()
    StartMain()
    NewJetCompany("Quarry Hill Stone")
    Dim ls_Folder As String = DatabaseTests.NewFolder()
    Using lo_Watch As New DialogWatch
      ClickMenu(RenbeTix.modMain.fMain.mnuDatabaseOption)
      Dim lo_Form As RenbeTix.frmMainDatabaseOption = RenbeTix.frmMainDatabaseOption.DefInstance
      Assert.True(lo_Form.Visible)
      Assert.Equal(RenbeTix.modMain.go_Program.Persisted.JETCommonFolder, lo_Form.txtJET.Text)
      lo_Form.txtJET.Text = ls_Folder
      lo_Form.btnOK.PerformClick()
      Application.DoEvents()
      Assert.Empty(lo_Watch.Messages)
    End Using
    Assert.True(File.Exists(Path.Combine(ls_Folder, "N06.cmn")))
    Assert.Equal(ls_Folder, RenbeTix.modMain.go_Program.Persisted.JETCommonFolder)
    Assert.False(RenbeTix.modMain.go_Company.IsOpen)
    Assert.Equal(0, RenbeTix.modMain.go_Program.GetCompanyCount())
    Assert.False(RenbeTix.modMain.fMain.mnuFileClose.Enabled)
  End Sub

  ''' <summary>
  ''' File > System Settings > Password Options set to a system password: the new password is asked
  ''' for and kept, every company's lock option follows, and File > Log Off asks for the password.
  ''' </summary>
  <Fact>
  Public Sub PasswordOptionsSetASystemPasswordThatLogOffAsksFor()
    SetupMenuTests.CloseWindows()
    StartMain()
    NewJetCompany("Willow Bend Nursery")
    ClickMenu(RenbeTix.modMain.fMain.mnuFileClose)
    Dim lo_Failures As New List(Of Exception)
    Dim lb_Asked As Boolean = False
    Using lo_Watch As New DialogWatch
      CheckTests.WhenShown(Of RenbeTix.frmMainPasswordOption)(
        Sub(f)
          Assert.True(f.rdoNone.Checked)
          f.rdoPassword.Checked = True
          f.chkPasswordSystem.Checked = True
          CheckTests.WhenShown(Of RenbeTix.frmMainPasswordNew)(
            Sub(n)
              n.txtPassword.Text = "Tulip"
              n.txtVerify.Text = "tulip"
              n.btnOK.PerformClick()
            End Sub, lo_Failures)
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      ClickMenu(RenbeTix.modMain.fMain.mnuPasswordOption)
      Assert.Empty(lo_Failures)
      ' The reminder about company passwords.
      Assert.Equal(1, lo_Watch.Messages.Count)
      Assert.StartsWith("Company Password:", lo_Watch.Messages(0))
    End Using
    Assert.Equal(CStr(CInt(cEnumB.PasswordOption.Password)), RenbeTix.modMain.go_Program.GetSetting("Program", "Authorization", ""))
    Assert.True(CBool(RenbeTix.modMain.go_Program.GetSetting("Program", "System Password", "False")))
    Assert.Equal(RenbeTix.Support.cGenB.EncryptString("TULIP"), RenbeTix.modMain.go_Program.GetSetting("Program", "Control", ""))

    ' Log Off asks for the system password before the last company opens again.
    CheckTests.WhenShown(Of RenbeTix.frmMainPassword)(
      Sub(p)
        lb_Asked = True
        p.txt.Text = "tulip"
        p.btnOK.PerformClick()
      End Sub, lo_Failures)
    ClickMenu(RenbeTix.modMain.fMain.mnuExitLogOff)
    Assert.Empty(lo_Failures)
    Assert.True(lb_Asked)
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
    Assert.Equal(CStr(CInt(cEnumB.PasswordOption.Password)), RenbeTix.modMain.go_Company.GetSetting("Identification", "Lock Option", ""))
  End Sub

  ''' <summary>
  ''' Help > Show Tip of the Week: clearing "show at startup" is kept for the next start; Help >
  ''' About shows the program's About box.
  ''' </summary>
  <Fact>
  Public Sub HelpMenuShowsTheTipOfTheWeekAndTheAboutBox()
    SetupMenuTests.CloseWindows()
    StartMain()
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.About.frmTipOfWeek)(
      Sub(f)
        Dim lo_Show As CheckBox = CType(f.Controls.Find("chk", True)(0), CheckBox)
        Assert.True(lo_Show.Checked)
        lo_Show.Checked = False
        f.Close()
      End Sub, lo_Failures)
    ClickMenu(RenbeTix.modMain.fMain.mnuHelp_TipOfWeek)
    Assert.Empty(lo_Failures)
    Assert.False(CBool(RenbeTix.modMain.go_Program.GetSetting("Program", "Show Tip of Week", "True")))

    Dim ls_Title As String = ""
    CheckTests.WhenShown(Of RenbeTix.About.frmAbout)(
      Sub(f)
        ls_Title = f.Text
        f.Close()
      End Sub, lo_Failures)
    ClickMenu(RenbeTix.modMain.fMain.mnuAbout)
    Assert.Empty(lo_Failures)
    Assert.Equal(" About RenbeTix Payroll Plus 2006", ls_Title)
  End Sub

  <Fact>
  Public Sub PasswordOptionsSetASystemPasswordBeforeAnyCompanyIsMade()
    SetupMenuTests.CloseWindows()
    StartMain()
    Assert.Equal(0, RenbeTix.modMain.go_Program.GetCompanyCount())
    Dim lo_Failures As New List(Of Exception)
    Using lo_Watch As New DialogWatch
      CheckTests.WhenShown(Of RenbeTix.frmMainPasswordOption)(
        Sub(f)
          f.rdoPassword.Checked = True
          f.chkPasswordSystem.Checked = True
          CheckTests.WhenShown(Of RenbeTix.frmMainPasswordNew)(
            Sub(n)
              n.txtPassword.Text = "Tulip"
              n.txtVerify.Text = "tulip"
              n.btnOK.PerformClick()
            End Sub, lo_Failures)
          f.btnOK.PerformClick()
        End Sub, lo_Failures)
      ClickMenu(RenbeTix.modMain.fMain.mnuPasswordOption)
      Assert.Empty(lo_Failures)
    End Using
    Assert.Equal(CStr(CInt(cEnumB.PasswordOption.Password)), RenbeTix.modMain.go_Program.GetSetting("Program", "Authorization", ""))
    Assert.True(CBool(RenbeTix.modMain.go_Program.GetSetting("Program", "System Password", "False")))
  End Sub

  ''' <summary>
  ''' Open Company on SQL Server takes a database name of four characters or fewer as frmCoNew_SQL
  ''' makes it: frmCoOpen_SQL gives "Elm" back as N06_Elm.
  ''' </summary>
  <Fact>
  Public Sub OpenCompanyOnSqlServerPrefixesAShortDatabaseName()
    Dim lo_Failures As New List(Of Exception)
    CheckTests.WhenShown(Of RenbeTix.frmCoOpen_SQL)(
      Sub(f)
        f.txtDataBase.Text = "Elm"
        f.btnOK.PerformClick()
      End Sub, lo_Failures)
    Using lo_Open As New RenbeTix.frmCoOpen_SQL
      Assert.Equal(DialogResult.OK, lo_Open.ShowDialog())
      Assert.Empty(lo_Failures)
      Assert.Equal("N06_Elm", lo_Open.DataBaseName)
    End Using
  End Sub

  ''' <summary>
  ''' Pay1 opened, then Pay2, whose permissions the user has without Open Company, refused by
  ''' OpenCompany; gives Pay2's file.
  ''' </summary>
  Private Shared Function RefuseASecondCompany() As String
    StartMain()
    Dim lo_Pg As cProgram = RenbeTix.modMain.go_Program
    Dim ls_Files As String() = {Path.Combine(lo_Pg.Persisted.JETCommonFolder, "Pay1.D06"), Path.Combine(lo_Pg.Persisted.JETCommonFolder, "Pay2.D06")}
    For Each ls_File As String In ls_Files
      Assert.Equal(cEnumB.NewCoStatus.OK, New RenbeTix.Database.cDbCompany().CreateJet(Path.GetFileNameWithoutExtension(ls_File), lo_Pg.Version, ls_File))
      RenbeTix.Company.cCo.AddToCmn(Path.GetFileNameWithoutExtension(ls_File), ls_File, 0, lo_Pg.Connection)
    Next
    Assert.Equal(cEnumB.OpenCoResults.Success, RenbeTix.clsCMain.OpenCompany(cEnumB.OpenCoCaller.FileOpen, 0, ls_Files(0)))
    lo_Pg.Connection.Open()
    Dim li_Id As Integer = CInt(DatabaseTests.Scalar(lo_Pg.Connection, "SELECT Id FROM aCompany WHERE Name = 'Pay2'"))
    lo_Pg.Connection.Close()
    Dim lo_Perm As New cPermissions(lo_Pg.Connection, li_Id, RenbeTix.modMain.go_User.Id)
    lo_Perm(cEnumB.UserPermission.OpenCompany) = False
    lo_Perm.Save(lo_Pg.Connection)
    Assert.Equal(cEnumB.OpenCoResults.PermissionLevel, RenbeTix.clsCMain.OpenCompany(cEnumB.OpenCoCaller.FileOpen, 0, ls_Files(1)))
    Assert.Equal("Pay1", RenbeTix.modMain.go_Company.Name)
    Return ls_Files(1)
  End Function

  ''' <summary>The refused company's database is closed again (the stand-in keeps count of open files).</summary>
  <Fact>
  Public Sub ACompanyTheUserMayNotOpenIsClosedAgain()
    Dim ls_File As String = RefuseASecondCompany()
    Dim lo_Store As Type = GetType(System.Data.OleDb.OleDbConnection).Assembly.GetType("System.Data.OleDb.Store")
    ls_File = CStr(lo_Store.GetMethod("LocalPath").Invoke(Nothing, {ls_File}))
    Assert.False(CBool(lo_Store.GetMethod("IsInUse").Invoke(Nothing, {ls_File})))
  End Sub

  ''' <summary>The program keeps the permissions of the company still open, not those of the refused one.</summary>
  <Fact>
  Public Sub ACompanyTheUserMayNotOpenLeavesThePermissionsOfTheOpenCompany()
    RefuseASecondCompany()
    Assert.True(RenbeTix.modMain.go_Permissions.Checked(cEnumB.UserPermission.OpenCompany))
  End Sub

End Class
