Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Common
Imports RenbeTix.Company
Imports N06S

''' <summary>
''' 015 N06S, the setup program: the transfer wizard (frmWizard) walked page by page as a user walks
''' it, from last year's common database and a company made through the programs' own code, and the
''' conversion classes it runs. The program objects are built as N06S builds them after the
''' activation check.
''' </summary>
<Collection("N06S globals")>
Public Class N06STests

  ''' <summary>
  ''' A control or menu item of the form by its field name (the designer's Friend WithEvents field).
  ''' </summary>
  Friend Shared Function Ctl(Of T)(ByVal ao_Form As Form, ByVal as_Name As String) As T
    Const le_Any As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
    Dim lo_Property As Reflection.PropertyInfo = ao_Form.GetType().GetProperty(as_Name, le_Any)
    If lo_Property IsNot Nothing Then Return CType(lo_Property.GetValue(ao_Form, Nothing), T)
    Dim lo_Field As Reflection.FieldInfo = If(ao_Form.GetType().GetField("_" & as_Name, le_Any), ao_Form.GetType().GetField(as_Name, le_Any))
    Assert.True(lo_Field IsNot Nothing, as_Name)
    Return CType(lo_Field.GetValue(ao_Form), T)
  End Function

  ''' <summary>
  ''' Last year's data: a common database with a designee setting in its old place, and one company
  ''' with an active, an inactive and an archived employee (015's clsEm), an archived recipient and
  ''' an old-style company setting. Returns the common database.
  ''' </summary>
  Private Shared Function LastYear(ByRef as_CoFile As String) As String
    Dim lo_Old As cProgram = Nothing

    as_CoFile = CompanyTests.NewCompany(lo_Old, "Harbor Bakery")
    lo_Old.SaveSetting("Reports", "3rd Party Name", "Lakeside Payroll Service")

    modMain.go_Program = lo_Old
    modMain.go_User = New cUser(1, lo_Old.Connection)
    modMain.go_Company = New cCo(lo_Old.Connection, lo_Old.Persisted.Provider)
    Assert.True(modMain.go_Company.Open(as_CoFile))
    modMain.go_Company.SaveSetting("Federal", "Company Type", "1")
    Dim lo_Em As New clsEm("101", 0, "OH")
    lo_Em.Name.Last = "Okafor"
    lo_Em.Name.First = "Ada"
    lo_Em.Name.Middle = ""
    lo_Em.Save()
    For Each lo_Row As String() In {New String() {"202", "Lindqvist", "2"}, New String() {"303", "Marsh", "3"}}
      lo_Em = New clsEm(lo_Row(0), 0, "OH")
      lo_Em.Name.Last = lo_Row(1)
      lo_Em.Name.First = "Rune"
      lo_Em.Name.Middle = ""
      lo_Em.Status = CType(CInt(lo_Row(2)), cEnum.Status)
      lo_Em.Save()
    Next
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.NORMAL, 0, "OH")
    lo_Rc.Name.Last = "Marsh"
    lo_Rc.Name.First = "Ida"
    lo_Rc.Name.Middle = ""
    lo_Rc.Status = cEnum.Status.Archive
    lo_Rc.Save()
    modMain.go_Company.Close()
    modMain.go_Company = Nothing

    Return lo_Old.JETCommonFileSpec
  End Function

  ''' <summary>
  ''' The transfer wizard's program page picks the older program whose data it detects: with only
  ''' last year's RenbeTix Payroll Plus found (its registry key), Payroll Plus is the one chosen.
  ''' </summary>
  <Fact>
  Public Sub TransferWizardPicksTheOlderProgramItDetects()
    Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\RenbeTix\2005\").Close()
    modMain.go_Program = New cProgram
    modMain.go_FormStack = New cFormStack
    modMain.go_User = Nothing
    Dim lo_Wizard As New frmWizard
    Try
      lo_Wizard.Show()
      Application.DoEvents()
      Ctl(Of Button)(lo_Wizard, "btnNext").PerformClick()     ' Welcome
      Assert.True(Ctl(Of RadioButton)(lo_Wizard, "rdoProgram_Nemesis").Checked)
    Finally
      If Not lo_Wizard.IsDisposed Then lo_Wizard.Dispose()
      Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\RenbeTix\2005")
    End Try
  End Sub

  ''' <summary>
  ''' The older product's transfer of one company, its settings file holding the given
  ''' text and its data file the given rows (an Em and a Re table), with the archive page's radio
  ''' given. Returns the new company's file.
  ''' </summary>
  Private Shared Function OlderProductTransfer(ByVal as_Settings As String, ByVal as_Archive As String, ByVal ParamArray aa_Rows() As String) As String
    Dim ls_OldFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Dim ls_NewFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_OldFolder)
    Directory.CreateDirectory(ls_NewFolder)
    Dim ls_CoFile As String = Path.Combine(ls_OldFolder, "HARBOR.05C")
    File.WriteAllText(ls_CoFile, "[Identification]" & vbCrLf & "Name = Harbor Bakery" & vbCrLf & as_Settings)
    OlderProductData(Path.ChangeExtension(ls_CoFile, "05D"), New String() { _
        "CREATE TABLE Re (Id INT, [Order] INT, FormType INT DEFAULT 1, LastName VARCHAR(30), FirstName VARCHAR(30), " & _
        "MiddleInitial VARCHAR(1) DEFAULT '', Status INT, SSAN VARCHAR(11) DEFAULT '', FedEIN VARCHAR(10) DEFAULT '', " & _
        "Address1 VARCHAR(30) DEFAULT '', Address2 VARCHAR(30) DEFAULT '', City VARCHAR(30) DEFAULT '', State VARCHAR(2) DEFAULT 'ME', " & _
        "ZipCode VARCHAR(10) DEFAULT '', Country VARCHAR(30) DEFAULT '', Telephone VARCHAR(20) DEFAULT '', Spouse VARCHAR(30) DEFAULT '', " & _
        "Emergency VARCHAR(20) DEFAULT '', Contact VARCHAR(30) DEFAULT '', BirthDate DATETIME DEFAULT '1899-12-30', Race VARCHAR(1) DEFAULT '', " & _
        "Sex VARCHAR(1) DEFAULT 'F', Account VARCHAR(20) DEFAULT '', StartDate DATETIME DEFAULT '1899-12-30', " & _
        "TermDate DATETIME DEFAULT '1899-12-30', TermReason VARCHAR(30) DEFAULT '', Groups VARCHAR(1) DEFAULT '0', IdDp INT DEFAULT 1, " & _
        "PayByJob INT DEFAULT 0, IdJ1 INT DEFAULT 1, IdJ2 INT DEFAULT 1, IdJ3 INT DEFAULT 1, Notes TEXT DEFAULT '')", _
        "CREATE TABLE CoTax (Id INT, Anchor INT)", _
        "CREATE TABLE ReTax (IdRe INT, IdCoTax INT, Rate DECIMAL, Basis DECIMAL, Method INT, Cutoff DECIMAL)"}.Concat(aa_Rows).ToArray())
    File.WriteAllText(Path.Combine(ls_OldFolder, "S05.SYS"), ("00001" & ls_CoFile).PadRight(128))
    File.WriteAllText(Path.Combine(ls_OldFolder, "S05.cmn"), "[Sort Options]" & vbCrLf & "Company List=2" & vbCrLf)

    modMain.go_Program = New cProgram
    modMain.go_FormStack = New cFormStack
    modMain.go_User = Nothing
    Dim lo_Wizard As New frmWizard
    Try
      lo_Wizard.Show()
      Application.DoEvents()
      Dim lo_Next As Button = Ctl(Of Button)(lo_Wizard, "btnNext")
      lo_Next.PerformClick()                                   ' Welcome
      Ctl(Of RadioButton)(lo_Wizard, "rdoProgram_Solvino").Checked = True
      lo_Next.PerformClick()                                   ' Program
      lo_Next.PerformClick()                                   ' CoNotes
      lo_Next.PerformClick()                                   ' EmNotes
      lo_Next.PerformClick()                                   ' Inactive
      Ctl(Of RadioButton)(lo_Wizard, as_Archive).Checked = True
      lo_Next.PerformClick()                                   ' Archive
      Ctl(Of TextBox)(lo_Wizard, "txtOldCommonFolder").Text = ls_OldFolder
      lo_Next.PerformClick()                                   ' OldCommonFolder
      Ctl(Of TextBox)(lo_Wizard, "txtJETCommonFolder").Text = ls_NewFolder
      lo_Next.PerformClick()                                   ' JETCommonFolder: makes the common database
      lo_Next.PerformClick()                                   ' JETMakeDatabase
      lo_Next.PerformClick()                                   ' CoList
      lo_Next.PerformClick()                                   ' JETCoSetup: makes the company and converts it
      Assert.Contains("Company Data Transfer Complete.", Ctl(Of TextBox)(lo_Wizard, "txtCoConvert").Text)
    Finally
      lo_Wizard.Dispose()
    End Try
    Return Path.Combine(ls_NewFolder, "HARBOR.D06")
  End Function

  ''' <summary>
  ''' The older product's company with recipient groups on and employee groups off comes over the
  ''' same: the common list's groups options, which the permissions read, are set one each.
  ''' </summary>
  <Fact>
  Public Sub TransferFromTheOlderProductKeepsRecipientGroupsApartFromEmployeeGroups()
    OlderProductTransfer("[Settings]" & vbCrLf & "Use Employee Groups=0" & vbCrLf & "Use Recipient Groups=1" & vbCrLf, "rdoArchive_Archive")
    Dim lo_Co As New cCo(modMain.go_Program.Connection, modMain.go_Program.Persisted.Provider)
    Assert.True(lo_Co.Open("Harbor Bakery", True))
    lo_Co.Close()
    Dim lo_Permissions As New cPermissions(modMain.go_Program.Connection, lo_Co.Id, 1)
    Assert.False(lo_Permissions.UseEmGroups)
    Assert.True(lo_Permissions.UseRcGroups)
  End Sub

  ''' <summary>
  ''' The older product's transfer with "make archived employees inactive": an archived employee
  ''' and an archived recipient, each the first row, come over inactive.
  ''' </summary>
  <Fact>
  Public Sub TransferFromTheOlderProductMakingArchivedEmployeesInactiveBringsThemOverInactive()
    Dim ls_CoFile As String = OlderProductTransfer("", "rdoArchive_Inactive", _
        "INSERT INTO Em (Id, [Order], Number, LastName, FirstName, Status) VALUES (1, 1, '101', 'Okafor', 'Ada', 2)", _
        "INSERT INTO Re (Id, [Order], LastName, FirstName, Status) VALUES (1, 1, 'Quay Rentals', 'Ole', 2)")
    Dim lo_Co As New cCo(modMain.go_Program.Connection, modMain.go_Program.Persisted.Provider)
    Assert.True(lo_Co.Open(ls_CoFile))
    For Each ls_Row As String In {"aEm WHERE EmNumber = '101' AND LastName = 'Okafor'", "aRc WHERE LastName = 'Quay Rentals'"}
      lo_Co.Command.CommandText = "SELECT Status FROM " & ls_Row
      Assert.Equal(CInt(cEnum.Status.Inactive), CInt(lo_Co.Command.ExecuteScalar()))
    Next
    lo_Co.Close()
  End Sub

  ''' <summary>
  ''' Shift earnings: an earning whose link leads into a loop of two other earnings, listed before
  ''' them, does not stop the repair; the loop is broken at its first earning, the others' links kept.
  ''' </summary>
  <Fact>
  Public Sub ShiftFixBreaksALoopThatAnEarningBeforeItLeadsInto()
    Dim lo_Program As cProgram = Nothing
    Dim ls_CoFile As String = CompanyTests.NewCompany(lo_Program, "Harbor Bakery")
    modMain.go_Program = lo_Program
    modMain.go_Company = New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)
    Assert.True(modMain.go_Company.Open(ls_CoFile))
    Try
      modMain.go_Company.Command.CommandText = "SELECT MIN(Id) FROM aCoInc"
      Dim li_IdCoInc As Integer = CInt(modMain.go_Company.Command.ExecuteScalar())
      Dim lo_List As New clsEmIncArray
      For Each la_Link As Integer() In {New Integer() {10, 20}, New Integer() {20, 30}, New Integer() {30, 20}}
        Dim lo_Inc As New clsEmInc(0, li_IdCoInc)
        lo_Inc.IdCoInc = la_Link(0)
        lo_Inc.ShiftIdCoInc = la_Link(1)
        lo_List.Add(lo_Inc)
      Next
      Assert.True(Threading.Tasks.Task.Run(Sub() lo_List.ShiftFix()).Wait(10000), "ShiftFix did not end")
      Assert.Equal(New Integer() {20, 0, 20}, lo_List.Cast(Of clsEmInc)().Select(Function(i) i.ShiftIdCoInc).ToArray())
    Finally
      modMain.go_Company.Close()
      modMain.go_Company = Nothing
    End Try
  End Sub

  <Fact>
  Public Sub TransferWizardMovesLastYearToANewJetCommonDatabaseAndConvertsTheCompany()
    Dim ls_OldCoFile As String = Nothing
    Dim ls_OldCommon As String = LastYear(ls_OldCoFile)
    Dim ls_NewFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_NewFolder)
    ' Last year's program kept its common database as N05.cmn and named its folder in the registry.
    Dim ls_OldFolder As String = Path.GetDirectoryName(ls_OldCommon)
    File.Copy(ls_OldCommon, Path.Combine(ls_OldFolder, "N05.cmn"))
    Dim lo_Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\RenbeTix\2005\")
    lo_Key.SetValue("Provider", "JET")
    lo_Key.SetValue("JET Folder", ls_OldFolder)
    lo_Key.Close()

    ' The setup program's own start, behind the activation check.
    modMain.go_Program = New cProgram
    modMain.go_FormStack = New cFormStack
    modMain.go_User = Nothing

    Dim lo_Wizard As New frmWizard
    Try
      lo_Wizard.Show()
      Application.DoEvents()
      Dim lo_Next As Button = Ctl(Of Button)(lo_Wizard, "btnNext")

      lo_Next.PerformClick()                                   ' Welcome
      Ctl(Of RadioButton)(lo_Wizard, "rdoProgram_Nemesis").Checked = True
      lo_Next.PerformClick()                                   ' Program
      Ctl(Of RadioButton)(lo_Wizard, "rdoCoNotes_Copy").Checked = True
      lo_Next.PerformClick()                                   ' CoNotes
      Ctl(Of RadioButton)(lo_Wizard, "rdoEmNotes_Copy").Checked = True
      lo_Next.PerformClick()                                   ' EmNotes
      Ctl(Of RadioButton)(lo_Wizard, "rdoInactive_Inactive").Checked = True
      lo_Next.PerformClick()                                   ' Inactive
      Ctl(Of RadioButton)(lo_Wizard, "rdoArchive_Remove").Checked = True
      lo_Next.PerformClick()                                   ' Archive
      ' The page offers last year's common database that the registry names.
      Assert.True(Ctl(Of RadioButton)(lo_Wizard, "rdoOldCommonDatabase_JET").Checked)
      Assert.Equal(ls_OldFolder & "\N05.cmn", Ctl(Of TextBox)(lo_Wizard, "txtOldCommonDatabase_JETFile").Text)
      lo_Next.PerformClick()                                   ' OldCommonDatabase
      Ctl(Of TextBox)(lo_Wizard, "txtJETCommonFolder").Text = ls_NewFolder
      lo_Next.PerformClick()                                   ' JETCommonFolder: copies and converts the common data
      Assert.True(File.Exists(Path.Combine(ls_NewFolder, "N06.cmn")))
      Assert.True(lo_Next.Enabled)
      lo_Next.PerformClick()                                   ' JETCopyDatabase
      Dim lo_List As ListBox = Ctl(Of ListBox)(lo_Wizard, "lstCoList")
      Assert.Equal(1, lo_List.Items.Count)
      lo_Next.PerformClick()                                   ' CoList
      Dim ls_NewCoFile As String = Ctl(Of TextBox)(lo_Wizard, "txtJETCoSetup_NewFile").Text
      lo_Next.PerformClick()                                   ' JETCoSetup: converts the company
      Assert.Contains("Harbor Bakery", Ctl(Of TextBox)(lo_Wizard, "txtCoConvert").Text)
      lo_Next.PerformClick()                                   ' CoConvert
      lo_Next.PerformClick()                                   ' Done
      Assert.True(lo_Wizard.IsDisposed OrElse Not lo_Wizard.Visible)

      ' The new year's common database lists the company at its new file, flagged for N06C's
      ' compaction, and has the designee setting in its new place.
      Dim lo_New As New cProgram
      lo_New.Persisted.JETCommonFolder = ls_NewFolder
      Assert.True(lo_New.SetCmnConnection())
      Assert.Equal("Lakeside Payroll Service", lo_New.GetSetting("3rd Party Designee", "Name", ""))
      Assert.Equal("", lo_New.GetSetting("Reports", "3rd Party Name", ""))
      lo_New.Connection.Open()
      Dim lo_Cmd As New OleDb.OleDbCommand("SELECT FileSpec, Compact FROM aCompany WHERE Name = 'Harbor Bakery'", lo_New.Connection)
      Using lo_Reader As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader()
        Assert.True(lo_Reader.Read())
        Assert.Equal(ls_NewCoFile, CStr(lo_Reader("FileSpec")))
        Assert.True(CBool(lo_Reader("Compact")))
      End Using
      lo_New.Connection.Close()
      Assert.True(File.Exists(ls_NewCoFile))

      ' The company came over with its settings in the new places and its employees: the active
      ' one, the inactive one still inactive (brought forward and left inactive), and not the
      ' archived employee and recipient (removed).
      Dim lo_Co As New cCo(lo_New.Connection, lo_New.Persisted.Provider)
      Assert.True(lo_Co.Open(ls_NewCoFile))
      Assert.Equal("Harbor Bakery", lo_Co.GetSetting("Identification", "DBA Name", ""))
      lo_Co.Command.CommandText = "SELECT LastName FROM aEm WHERE EmNumber = '101'"
      Assert.Equal("Okafor", CStr(lo_Co.Command.ExecuteScalar()))
      lo_Co.Command.CommandText = "SELECT Status FROM aEm WHERE EmNumber = '202' AND LastName = 'Lindqvist'"
      Assert.Equal(CInt(cEnum.Status.Inactive), CInt(lo_Co.Command.ExecuteScalar()))
      lo_Co.Command.CommandText = "SELECT (SELECT COUNT(*) FROM aEm) + (SELECT COUNT(*) FROM aRc)"
      Assert.Equal(2, CInt(lo_Co.Command.ExecuteScalar()))
      lo_Co.Close()
      ' Last year's company file is left as it was.
      Assert.True(File.Exists(ls_OldCoFile))
    Finally
      If Not lo_Wizard.IsDisposed Then lo_Wizard.Dispose()
      Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\RenbeTix\2005")
    End Try
  End Sub

  ''' <summary>
  ''' Transfer Data with "stop and ask" for inactive and archived employees: the question about the
  ''' inactive and the archived employee is put in an employee's words, the archived recipient's in
  ''' a recipient's; the choices offered first keep each as it was.
  ''' </summary>
  <Fact>
  Public Sub TransferStopAndAskAsksAboutAnEmployeeInAnEmployeesWords()
    Dim ls_OldCoFile As String = Nothing
    Dim ls_OldCommon As String = LastYear(ls_OldCoFile)
    Dim ls_NewFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_NewFolder)
    modMain.go_Program = New cProgram
    modMain.go_FormStack = New cFormStack
    modMain.go_User = Nothing
    N06S.modMain.fMain = New N06S.frmMain
    Dim lo_Asked As New List(Of String)
    Dim lo_Timer As New Timer With {.Interval = 50}
    AddHandler lo_Timer.Tick, Sub()
                                For Each lo_Ask As frmWizardEmInactive In Application.OpenForms.OfType(Of frmWizardEmInactive)().Where(Function(f) f.Visible).ToList()
                                  lo_Asked.Add(lo_Ask.Text & " / " & Ctl(Of Label)(lo_Ask, "lblName").Text)
                                  Ctl(Of Button)(lo_Ask, "btnOK").PerformClick()
                                Next
                              End Sub
    Dim lo_Wizard As New frmWizard
    Try
      lo_Wizard.Show()
      Application.DoEvents()
      Dim lo_Next As Button = Ctl(Of Button)(lo_Wizard, "btnNext")
      lo_Next.PerformClick()                                   ' Welcome
      Ctl(Of RadioButton)(lo_Wizard, "rdoProgram_Nemesis").Checked = True
      lo_Next.PerformClick()                                   ' Program
      lo_Next.PerformClick()                                   ' CoNotes
      lo_Next.PerformClick()                                   ' EmNotes
      Ctl(Of RadioButton)(lo_Wizard, "rdoInactive_StopAndAsk").Checked = True
      lo_Next.PerformClick()                                   ' Inactive
      Ctl(Of RadioButton)(lo_Wizard, "rdoArchive_StopAndAsk").Checked = True
      lo_Next.PerformClick()                                   ' Archive
      Ctl(Of RadioButton)(lo_Wizard, "rdoOldCommonDatabase_JET").Checked = True
      Ctl(Of TextBox)(lo_Wizard, "txtOldCommonDatabase_JETFile").Text = ls_OldCommon
      lo_Next.PerformClick()                                   ' OldCommonDatabase
      Ctl(Of TextBox)(lo_Wizard, "txtJETCommonFolder").Text = ls_NewFolder
      lo_Next.PerformClick()                                   ' JETCommonFolder
      lo_Next.PerformClick()                                   ' JETCopyDatabase
      lo_Next.PerformClick()                                   ' CoList
      lo_Timer.Start()
      lo_Next.PerformClick()                                   ' JETCoSetup: converts the company, asking
      Assert.Contains("Harbor Bakery", Ctl(Of TextBox)(lo_Wizard, "txtCoConvert").Text)
    Finally
      lo_Timer.Dispose()
      lo_Wizard.Dispose()
      N06S.modMain.fMain.Dispose()
      N06S.modMain.fMain = Nothing
    End Try
    Assert.Equal({" Inactive Employee / Employee Name:", " Archived Employee / Employee Name:", " Archived Form 1099 Recipient / Recipient Name:"}, lo_Asked)
  End Sub

  <Fact>
  Public Sub SqlServerTransferCopiesLastYearsDatabasesAndConvertsTheCommonDataAndTheCompany()
    ' Last year on a SQL Server (the stand-in): common database N05 with one company, N05_Harbor.
    Dim lo_Setup As New RenbeTix.Database.cSQLSetup
    lo_Setup.ServerName = "PAYSRV" & Guid.NewGuid.ToString("N").Substring(0, 8)
    lo_Setup.PasswordOption = True
    lo_Setup.UserName = ""
    lo_Setup.Password = ""
    Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateSQL(lo_Setup))
    Dim lo_Old As New cProgram
    lo_Old.Persisted.Provider = cEnumB.Provider.SQL
    lo_Old.Persisted.SQLServer = lo_Setup.ServerName
    lo_Old.Persisted.SQLPasswordOption = True
    Assert.True(lo_Old.SetCmnConnection())
    lo_Old.SaveSetting("Reports", "Preparer Name", "R. Lindqvist")
    Assert.Equal(cEnumB.NewCoStatus.OK, New RenbeTix.Database.cDbCompany().CreateSQL("Harbor Bakery", "3.06.0103", lo_Setup, "N05_Harbor"))
    cCo.AddToCmn("Harbor Bakery", "N05_Harbor", 0, lo_Old.Connection)
    modMain.go_Program = lo_Old
    modMain.go_User = New cUser(1, lo_Old.Connection)
    modMain.go_Company = New cCo(lo_Old.Connection, cEnumB.Provider.SQL, lo_Setup)
    Assert.True(modMain.go_Company.Open("N05_Harbor"))
    Dim lo_Em As New clsEm("7", 0, "ME")
    lo_Em.Name.Last = "Thibodeau"
    lo_Em.Name.First = "Rene"
    lo_Em.Name.Middle = ""
    lo_Em.Save()
    modMain.go_Company.Close()
    Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.Success, clsConNemesis_Support.SQLDB_Copy("N06", "N05", lo_Setup, "N06", "N05"))
    Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.Success, clsConNemesis_Support.SQLDB_Delete("N06", lo_Setup))

    ' The transfer, step by step as the wizard's SQL Server pages run it.
    modMain.go_Program = New cProgram
    modMain.go_Program.Persisted.Provider = cEnumB.Provider.SQLProvider
    modMain.go_Program.Persisted.SQLServer = lo_Setup.ServerName
    modMain.go_Program.Persisted.SQLPasswordOption = True
    Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.Success, clsConNemesis_Support.SQLDB_Copy("N05", "N06", lo_Setup, "N05", "N06"))
    ' A second copy finds the new common database there already.
    Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.AlreadyExists, clsConNemesis_Support.SQLDB_Copy("N05", "N06", lo_Setup, "N05", "N06"))
    Assert.True(modMain.go_Program.SetCmnConnection())
    clsConNemesis_Common.ApplyOldUpdates()
    clsConNemesis_Common.ApplyNewUpdates()
    clsConNemesis_Common.ApplyNewChanges()
    clsConNemesis_Common.InitialReSet(Nothing)
    clsConNemesis_Common.UpdateStructure()
    Assert.Equal("R. Lindqvist", modMain.go_Program.GetSetting("Paid Preparer", "Name", ""))
    Assert.Equal("", modMain.go_Program.GetSetting("Reports", "Preparer Name", ""))
    modMain.go_Program.Connection.Open()
    Dim lo_Cmd As New OleDb.OleDbCommand("SELECT FileSpec, OldFileSpec, AddedThisYear FROM aCompany WHERE Name = 'Harbor Bakery'", modMain.go_Program.Connection)
    Using lo_Reader As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader()
      Assert.True(lo_Reader.Read())
      Assert.Equal("", CStr(lo_Reader("FileSpec")))
      Assert.Equal("N05_Harbor", CStr(lo_Reader("OldFileSpec")))
      Assert.False(CBool(lo_Reader("AddedThisYear")))
    End Using
    modMain.go_Program.Connection.Close()

    Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.Success, clsConNemesis_Support.SQLDB_Copy("N05_Harbor", "N06_Harbor", lo_Setup, "N05", "N06"))
    Assert.True(clsConNemesis_Support.SQLDB_Exist("N06_Harbor", lo_Setup))
    modMain.go_Company = New cCo(modMain.go_Program.Connection, cEnumB.Provider.SQLOLEDB, lo_Setup)
    Assert.True(modMain.go_Company.Open("N06_Harbor"))
    clsConNemesis_Company.UpdateStructure()
    Assert.Equal("Harbor Bakery", modMain.go_Company.GetSetting("Identification", "DBA Name", ""))
    modMain.go_Company.Command.CommandText = "SELECT FirstName FROM aEm WHERE LastName = 'Thibodeau'"
    Assert.Equal("Rene", CStr(modMain.go_Company.Command.ExecuteScalar()))
    modMain.go_Company.Close()
  End Sub

  ''' <summary>
  ''' The older product's company data file (.05D, a Jet database) with the tables the conversion
  ''' reads, and the rows given.
  ''' </summary>
  Private Shared Sub OlderProductData(ByVal as_File As String, ByVal ParamArray aa_Rows() As String)
    RenbeTix.Database.cDbCommon.CreateEmptyDB(as_File)
    Using lo_CNN As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & as_File)
      lo_CNN.Open()
      For Each ls_Sql As String In New String() { _
          "CREATE TABLE Em (Id INT, [Order] INT, Number VARCHAR(10), LastName VARCHAR(30), FirstName VARCHAR(30), " & _
          "MiddleInitial VARCHAR(1) DEFAULT '', Status INT, SSAN VARCHAR(11) DEFAULT '', Address1 VARCHAR(30) DEFAULT '', " & _
          "Address2 VARCHAR(30) DEFAULT '', City VARCHAR(30) DEFAULT '', State VARCHAR(2) DEFAULT 'ME', ZipCode VARCHAR(10) DEFAULT '', " & _
          "Country VARCHAR(30) DEFAULT '', CountryCode VARCHAR(2) DEFAULT '', [Foreign] INT DEFAULT 0, Telephone VARCHAR(20) DEFAULT '', " & _
          "Spouse VARCHAR(30) DEFAULT '', Emergency VARCHAR(20) DEFAULT '', Contact VARCHAR(30) DEFAULT '', EMail VARCHAR(50) DEFAULT '', " & _
          "BirthDate DATETIME DEFAULT '1899-12-30', Race VARCHAR(1) DEFAULT '', Sex VARCHAR(1) DEFAULT 'F', JobTitle VARCHAR(30) DEFAULT '', " & _
          "Badge VARCHAR(10) DEFAULT '', HireDate DATETIME DEFAULT '1899-12-30', RaiseDate DATETIME DEFAULT '1899-12-30', " & _
          "EvalDate DATETIME DEFAULT '1899-12-30', TermDate DATETIME DEFAULT '1899-12-30', TermReason VARCHAR(30) DEFAULT '', " & _
          "Frequency INT DEFAULT 26, Groups VARCHAR(1) DEFAULT '0', IdDp INT DEFAULT 1, PayByJob INT DEFAULT 0, IdJ1 INT DEFAULT 1, " & _
          "IdJ2 INT DEFAULT 1, IdJ3 INT DEFAULT 1, Notes TEXT DEFAULT '', Markers VARCHAR(1) DEFAULT '0', W2Box15 VARCHAR(1) DEFAULT '0', " & _
          "LV1BeginningBalance DECIMAL DEFAULT 0, LV1EarnPerPeriod DECIMAL DEFAULT 0, LV1MaxBalance DECIMAL DEFAULT -1, LV1MaxCarryOver DECIMAL DEFAULT -1, " & _
          "LV2BeginningBalance DECIMAL DEFAULT 0, LV2EarnPerPeriod DECIMAL DEFAULT 0, LV2MaxBalance DECIMAL DEFAULT -1, LV2MaxCarryOver DECIMAL DEFAULT -1, " & _
          "LV3BeginningBalance DECIMAL DEFAULT 0, LV3EarnPerPeriod DECIMAL DEFAULT 0, LV3MaxBalance DECIMAL DEFAULT -1, LV3MaxCarryOver DECIMAL DEFAULT -1, " & _
          "FedMarital VARCHAR(1) DEFAULT 'S', FedExempt INT DEFAULT 1, StateMarital VARCHAR(1) DEFAULT 'A', StateExempt1 INT DEFAULT 1, " & _
          "StateExempt2 INT DEFAULT 0, Education VARCHAR(30) DEFAULT '')", _
          "CREATE TABLE CoInc (Id INT, Anchor INT, Title0 VARCHAR(30), Abbrev0 VARCHAR(10), Method INT, Rate DECIMAL, Basis DECIMAL, " & _
          "[Order] INT, W2Code VARCHAR(2), Flags VARCHAR(8), ReportCode INT)", _
          "INSERT INTO CoInc VALUES (1, 1, 'Regular', 'REG', 1, 0, 0, 1, '', '00000000', 1)", _
          "INSERT INTO CoInc VALUES (2, 2, 'Overtime', 'OVT', 1, 0, 1.5, 2, '', '00000000', 1)", _
          "CREATE TABLE EmInc (IdEm INT, IdCoInc INT, Rate DECIMAL, Basis DECIMAL DEFAULT 0, Method INT DEFAULT 1, IdBinding INT DEFAULT 0, " & _
          "BindingMethod INT DEFAULT 0, BindingRate DECIMAL DEFAULT 0, Flags VARCHAR(8) DEFAULT '00000000')", _
          "CREATE TABLE CoDed (Id INT, Anchor INT, TaxDed INT, Title0 VARCHAR(30), Abbrev0 VARCHAR(10), State VARCHAR(2), ReportCode INT, " & _
          "IdTt INT, W2Code VARCHAR(2), EmCo INT, TaxEntityCode VARCHAR(10), TaxTypeCode VARCHAR(10), [Order] INT, Method INT, " & _
          "Rate1 DECIMAL, Rate2 DECIMAL, Rate3 DECIMAL, Rate4 DECIMAL, Basis DECIMAL, Wagebase DECIMAL, Flags VARCHAR(8))", _
          "CREATE TABLE EmDed (IdEm INT, IdCoDed INT, Rate DECIMAL, Basis DECIMAL, Method INT, Flags VARCHAR(8), UseCutoff INT, Cutoff DECIMAL)", _
          "CREATE TABLE Tt (Id INT, Anchor INT, TaxState VARCHAR(2), TaxDed INT, Mode INT, Title0 VARCHAR(30), IdCkAct INT, Payee VARCHAR(30), " & _
          "Address1 VARCHAR(30), Address2 VARCHAR(30), City VARCHAR(30), State VARCHAR(2), ZipCode VARCHAR(10), Country VARCHAR(30), " & _
          "Memo VARCHAR(30), [Order] INT)", _
          "CREATE TABLE CkAct (Id INT, Title0 VARCHAR(30), [Order] INT DEFAULT 1, MICR_ACH VARCHAR(9) DEFAULT '', MICR_Account VARCHAR(17) DEFAULT '', " & _
          "Include BIT DEFAULT 1, LastNumber INT DEFAULT 0, Style VARCHAR(30) DEFAULT '', PrinterName VARCHAR(50) DEFAULT '', " & _
          "FontName VARCHAR(30) DEFAULT '', FontSize INT DEFAULT 0, FontBold BIT DEFAULT 0, FontItalic BIT DEFAULT 0, UpDown INT DEFAULT 0, " & _
          "LeftRight INT DEFAULT 0, SignatureFile VARCHAR(50) DEFAULT '', PrintCompany BIT DEFAULT 1, MICR_FullCheck BIT DEFAULT 0, " & _
          "MICR_PrintAddress BIT DEFAULT 0, MICR_BankName VARCHAR(30) DEFAULT '', MICR_Address1 VARCHAR(30) DEFAULT '', " & _
          "MICR_Address2 VARCHAR(30) DEFAULT '', MICR_City VARCHAR(30) DEFAULT '', MICR_State VARCHAR(2) DEFAULT '', " & _
          "MICR_ZipCode VARCHAR(10) DEFAULT '', MICR_Country VARCHAR(30) DEFAULT '', MICR_NonACH VARCHAR(10) DEFAULT '', " & _
          "MICR_Lines INT DEFAULT 1, MICR_CkNumberInOnUs INT DEFAULT 0, MICR_OnUsStart INT DEFAULT 0, " & _
          "MICR_CoNm_FontName VARCHAR(30) DEFAULT 'Arial', MICR_CoNm_FontSize INT DEFAULT 10, MICR_CoNm_FontBold BIT DEFAULT 0, MICR_CoNm_FontItalic BIT DEFAULT 0, " & _
          "MICR_CoAd_FontName VARCHAR(30) DEFAULT 'Arial', MICR_CoAd_FontSize INT DEFAULT 10, MICR_CoAd_FontBold BIT DEFAULT 0, MICR_CoAd_FontItalic BIT DEFAULT 0, " & _
          "MICR_BkAd_FontName VARCHAR(30) DEFAULT 'Arial', MICR_BkAd_FontSize INT DEFAULT 10, MICR_BkAd_FontBold BIT DEFAULT 0, MICR_BkAd_FontItalic BIT DEFAULT 0, " & _
          "MICR_CkLb_FontName VARCHAR(30) DEFAULT 'Arial', MICR_CkLb_FontSize INT DEFAULT 10, MICR_CkLb_FontBold BIT DEFAULT 0, MICR_CkLb_FontItalic BIT DEFAULT 0)", _
          "INSERT INTO CkAct (Id, Title0) VALUES (1, 'Payroll')"}.Concat(aa_Rows)
        Dim lo_Cmd As New OleDb.OleDbCommand(ls_Sql, lo_CNN)
        lo_Cmd.ExecuteNonQuery()
      Next
    End Using
  End Sub

  <Fact>
  Public Sub TransferWizardFromTheOlderProductMakesTheCommonDatabaseAndConvertsTheCompany()
    ' The older product's common folder: the company list S05.SYS (128-character records: sort
    ' key, then the company's settings file), the common settings file S05.cmn and one company
    ' settings file, both INI style, beside the company's data file (.05D) with two employees.
    Dim ls_OldFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Dim ls_NewFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_OldFolder)
    Directory.CreateDirectory(ls_NewFolder)
    ' An earlier attempt left the new company's file behind.
    File.WriteAllText(Path.Combine(ls_NewFolder, "HARBOR.D06"), "")
    Dim ls_CoFile As String = Path.Combine(ls_OldFolder, "HARBOR.05C")
    ' Its invoice options, with an alternate client address.
    File.WriteAllText(ls_CoFile, "[Identification]" & vbCrLf & "Name = Harbor Bakery" & vbCrLf & vbCrLf & _
        "[Service Bureau]" & vbCrLf & "Include Invoice Memo=True" & vbCrLf & "Invoice Memo=Net 30 days" & vbCrLf & _
        "Use Alternate Client Address=True" & vbCrLf & "Client Name=Harbor Bakery Ltd" & vbCrLf & "Client City=Portland" & vbCrLf)
    OlderProductData(Path.ChangeExtension(ls_CoFile, "05D"), _
        "INSERT INTO Em (Id, [Order], Number, LastName, FirstName, Status, Notes) VALUES (1, 1, '101', 'Okafor', 'Ada', 0, 'Forklift certified')", _
        "INSERT INTO Em (Id, [Order], Number, LastName, FirstName, Status) VALUES (2, 2, '102', 'Lindqvist', 'Rune', 1)", _
        "INSERT INTO EmInc (IdEm, IdCoInc, Rate) VALUES (1, 1, 18.5)", _
        "INSERT INTO EmInc (IdEm, IdCoInc, Rate) VALUES (1, 2, 27.75)", _
        "INSERT INTO EmInc (IdEm, IdCoInc, Rate) VALUES (2, 1, 16)", _
        "INSERT INTO EmInc (IdEm, IdCoInc, Rate) VALUES (2, 2, 24)", _
        "INSERT INTO CoDed VALUES (1, 1000, 3, 'Uniform Rental', 'UNIF', 'ME', 0, 0, '', 1, '', '', 1, 17, 1.5, 1.5, 1.5, 1.5, 0, -1, '00000000')", _
        "CREATE TABLE CoTax (Id INT, Anchor INT, State VARCHAR(2), TaxDed INT, Title0 VARCHAR(30), Abbrev0 VARCHAR(10), IdTt INT, " & _
        "Box INT, [Order] INT, Method INT, Rate DECIMAL, Basis DECIMAL, Cutoff DECIMAL)", _
        "INSERT INTO CoTax VALUES (1, 3, 'VT', 2, 'Vermont Withholding', 'VT WH', 0, 64, 1, 4, 3, 0, -1)", _
        "INSERT INTO CoTax VALUES (2, 1, 'US', 2, 'Federal Withholding', 'FIT', 0, 61, 2, 4, 28, 0, -1)")
    File.WriteAllText(Path.Combine(ls_OldFolder, "S05.SYS"), ("00001" & ls_CoFile).PadRight(128) & ("00002" & "<DELETED>").PadRight(128))
    File.WriteAllText(Path.Combine(ls_OldFolder, "S05.cmn"), _
        "[Sort Options]" & vbCrLf & "Company List=2" & vbCrLf & vbCrLf & _
        "[service bureau]" & vbCrLf & _
        "Name=""Lakeside Payroll Service""" & vbCrLf & _
        "Address1=14 Quay Street" & vbCrLf & _
        "City=Portland" & vbCrLf & "State=ME" & vbCrLf & "Postal Code=04101" & vbCrLf & _
        "Include Invoice Memo=True" & vbCrLf & _
        "Invoice Memo=Thank you for your business" & vbCrLf & _
        "Last Invoice=1042" & vbCrLf)

    modMain.go_Program = New cProgram
    modMain.go_FormStack = New cFormStack
    modMain.go_User = Nothing

    Dim lo_Wizard As New frmWizard
    Try
      lo_Wizard.Show()
      Application.DoEvents()
      Dim lo_Next As Button = Ctl(Of Button)(lo_Wizard, "btnNext")

      lo_Next.PerformClick()                                   ' Welcome
      Ctl(Of RadioButton)(lo_Wizard, "rdoProgram_Solvino").Checked = True
      lo_Next.PerformClick()                                   ' Program
      lo_Next.PerformClick()                                   ' CoNotes
      lo_Next.PerformClick()                                   ' EmNotes
      lo_Next.PerformClick()                                   ' Inactive
      lo_Next.PerformClick()                                   ' Archive
      Ctl(Of TextBox)(lo_Wizard, "txtOldCommonFolder").Text = ls_OldFolder
      lo_Next.PerformClick()                                   ' OldCommonFolder
      Ctl(Of TextBox)(lo_Wizard, "txtJETCommonFolder").Text = ls_NewFolder
      lo_Next.PerformClick()                                   ' JETCommonFolder: makes the common database
      Assert.True(lo_Next.Enabled)

      Dim lo_New As New cProgram
      lo_New.Persisted.JETCommonFolder = ls_NewFolder
      Assert.True(lo_New.SetCmnConnection())
      Assert.Equal("2", lo_New.GetSetting("Program", "Company Sort", ""))
      Dim lo_Bureau As New clsDefOptSerBur(lo_New.Connection)
      Assert.Equal("Lakeside Payroll Service", lo_Bureau.SerBurName)
      Assert.Equal("14 Quay Street", lo_Bureau.Street1)
      Assert.Equal("04101", lo_Bureau.Postal)
      Assert.True(lo_Bureau.IncludeMemo)
      Assert.Equal("Thank you for your business", lo_Bureau.InvMemo)
      Assert.Equal("1042", lo_Bureau.GlbInvNum)

      lo_Next.PerformClick()                                   ' JETMakeDatabase
      ' The company list: deleted records are passed over, names come from the companies' files.
      Dim lo_List As ListBox = Ctl(Of ListBox)(lo_Wizard, "lstCoList")
      Assert.Equal(1, lo_List.Items.Count)
      Assert.Equal("Harbor Bakery", lo_List.GetItemText(lo_List.Items(0)))
      lo_Next.PerformClick()                                   ' CoList
      Assert.EndsWith("HARBOR.D06", Ctl(Of TextBox)(lo_Wizard, "txtJETCoSetup_NewFile").Text)
      Using lo_Watch As New DialogWatch With {.Answer = DialogResult.Yes}
        lo_Next.PerformClick()                                 ' JETCoSetup: makes the company and converts it
        Assert.StartsWith("Database Already Exists: A database with the file name", Assert.Single(lo_Watch.Messages))
      End Using
      Assert.Contains("Company Data Transfer Complete.", Ctl(Of TextBox)(lo_Wizard, "txtCoConvert").Text)
      lo_Next.PerformClick()                                   ' CoConvert
      lo_Next.PerformClick()                                   ' Done
      Assert.True(lo_Wizard.IsDisposed OrElse Not lo_Wizard.Visible)
    Finally
      If Not lo_Wizard.IsDisposed Then lo_Wizard.Dispose()
    End Try

    ' The main program on the new common folder lists the company among the user's last ones and
    ' opens it with its employees, their status, incomes and notes.
    SetupMenuTests.CloseWindows()
    MainProgramTests.StartMain(ls_NewFolder)
    Assert.Equal(1, RenbeTix.modMain.go_Program.GetCompanyCount())
    Assert.Equal("&1 Harbor Bakery", RenbeTix.modMain.fMain.mnuLastFour0.Text)
    MainProgramTests.ClickMenu(RenbeTix.modMain.fMain.mnuLastFour0)
    Assert.True(RenbeTix.modMain.go_Company.IsOpen)
    Assert.Equal("Harbor Bakery", RenbeTix.modMain.go_Company.Name)
    Dim lo_Opt As New clsCoInOptions(RenbeTix.modMain.go_Company.Connection)
    Assert.True(lo_Opt.AlterInfo)
    Assert.Equal("Harbor Bakery Ltd", lo_Opt.ClientName)
    Assert.Equal("Net 30 days", lo_Opt.InvMemo)
    Const ls_Em As String = "SELECT {0} FROM aEm WHERE EmNumber = ? AND LastName = ? AND FirstName = ?"
    Assert.Equal(CInt(cEnum.Status.Active), CInt(ActivitiesMenuTests.Scalar(String.Format(ls_Em, "Status"), "101", "Okafor", "Ada")))
    Assert.Equal(CInt(cEnum.Status.Inactive), CInt(ActivitiesMenuTests.Scalar(String.Format(ls_Em, "Status"), "102", "Lindqvist", "Rune")))
    Assert.Equal("Forklift certified", CStr(ActivitiesMenuTests.Scalar(String.Format(ls_Em, "Notes"), "101", "Okafor", "Ada")).Trim)
    Const ls_Rate As String = "SELECT i.Rate FROM aEmInc i, aEm e, aCoInc c WHERE i.IdEm = e.Id AND i.IdCoInc = c.Id AND e.EmNumber = ? AND c.Title = ?"
    Assert.Equal(18.5D, CDec(ActivitiesMenuTests.Scalar(ls_Rate, "101", "Regular Hourly Wages")))
    Assert.Equal(27.75D, CDec(ActivitiesMenuTests.Scalar(ls_Rate, "101", "Overtime Hourly Wages")))
    Assert.Equal(16D, CDec(ActivitiesMenuTests.Scalar(ls_Rate, "102", "Regular Hourly Wages")))
    ' Its report code keeps its meaning: the old Regular's 1 (minimum wage) still counts toward the minimum wage.
    Assert.Equal(CInt(cEnum.ReportCode.MinWage), CInt(ActivitiesMenuTests.Scalar("SELECT ReportCode FROM aCoInc WHERE Title = ?", "Regular Hourly Wages")))
    Assert.Equal(24D, CDec(ActivitiesMenuTests.Scalar(ls_Rate, "102", "Overtime Hourly Wages")))
    ' The older product's hourly income is the new hourly calculation, and a week's pay of the
    ' converted employee is hours x rate.
    Assert.Equal(CInt(cEnum.IncCalculation.Hourly), CInt(ActivitiesMenuTests.Scalar("SELECT Calculation FROM aCoInc WHERE Title = ?", "Regular Hourly Wages")))
    ' Its aggregate percent deduction (method 17) is the new Aggregate Percentage (15), not 17.
    Assert.Equal(CInt(cEnum.DedCalculation.AgPercent), CInt(ActivitiesMenuTests.Scalar("SELECT Calculation FROM aCoDed WHERE Title = ?", "Uniform Rental")))
    ' Its 1099 state withholding (tax box 11, code 64) stays in the state tax withheld box.
    Assert.Equal(CInt(cEnum.Form1099Box.TAX_State), CInt(ActivitiesMenuTests.Scalar("SELECT Box FROM aCoTax WHERE Title = ?", "Vermont Withholding")))
    ' Its 1099 federal withholding at 28 percent (method 4) stays a percent: a new recipient's
    ' payment of 1000.00 withholds 280.00.
    Dim lo_Rc As New clsRc(cEnum.Form1099Type.MISC, 0, "ME")
    lo_Rc.Name.Last = "Quay"
    lo_Rc.Name.First = "Ole"
    lo_Rc.Name.Middle = ""
    lo_Rc.TaxAL.Add(New clsRcTax(0, CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aCoTax WHERE Anchor = ?", CInt(cEnum.TaxAnchor.Fed))), cEnum.Form1099Type.MISC))
    lo_Rc.Save()
    Dim lo_Pa As New clsPa(#3/31/2006#, #3/1/2006#, #3/31/2006#, lo_Rc.Id)
    lo_Pa.CmpAL.Cast(Of clsPaCmp)().First(Function(c) c.Title = "Nonemployee Compensation").Amount = 1000D
    lo_Pa.Calculate(True)
    Assert.Equal(280D, Assert.Single(lo_Pa.TaxAL.Cast(Of clsPaTax)()).Amount)
    Dim li_IdEm As Integer = CInt(ActivitiesMenuTests.Scalar("SELECT Id FROM aEm WHERE EmNumber = ?", "101"))
    Assert.Equal(40D * 18.5D, New clsPy(PayrollTests.RunPay(li_IdEm, #1/13/2006#, 40D), True).GrossPay)
    SetupMenuTests.CloseWindows()
  End Sub

  ''' <summary>
  ''' The older product's transfer with "make inactive employees active": inactive employees and
  ''' 1099 recipients, the first rows among them, come over active, each with its own name.
  ''' </summary>
  <Fact>
  Public Sub TransferFromTheOlderProductMakingInactiveEmployeesActiveBringsThemAllOverActive()
    Dim ls_OldFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Dim ls_NewFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_OldFolder)
    Directory.CreateDirectory(ls_NewFolder)
    Dim ls_CoFile As String = Path.Combine(ls_OldFolder, "HARBOR.05C")
    File.WriteAllText(ls_CoFile, "[Identification]" & vbCrLf & "Name = Harbor Bakery" & vbCrLf)
    Const ls_Em As String = "INSERT INTO Em (Id, [Order], Number, LastName, FirstName, Status) VALUES "
    Const ls_Re As String = "INSERT INTO Re (Id, [Order], LastName, FirstName, Status) VALUES "
    OlderProductData(Path.ChangeExtension(ls_CoFile, "05D"), _
        ls_Em & "(1, 1, '101', 'Okafor', 'Ada', 1)", _
        ls_Em & "(2, 2, '102', 'Lindqvist', 'Rune', 0)", _
        ls_Em & "(3, 3, '103', 'Marsh', 'Ida', 1)", _
        "CREATE TABLE Re (Id INT, [Order] INT, FormType INT DEFAULT 1, LastName VARCHAR(30), FirstName VARCHAR(30), " & _
        "MiddleInitial VARCHAR(1) DEFAULT '', Status INT, SSAN VARCHAR(11) DEFAULT '', FedEIN VARCHAR(10) DEFAULT '', " & _
        "Address1 VARCHAR(30) DEFAULT '', Address2 VARCHAR(30) DEFAULT '', City VARCHAR(30) DEFAULT '', State VARCHAR(2) DEFAULT 'ME', " & _
        "ZipCode VARCHAR(10) DEFAULT '', Country VARCHAR(30) DEFAULT '', Telephone VARCHAR(20) DEFAULT '', Spouse VARCHAR(30) DEFAULT '', " & _
        "Emergency VARCHAR(20) DEFAULT '', Contact VARCHAR(30) DEFAULT '', BirthDate DATETIME DEFAULT '1899-12-30', Race VARCHAR(1) DEFAULT '', " & _
        "Sex VARCHAR(1) DEFAULT 'F', Account VARCHAR(20) DEFAULT '', StartDate DATETIME DEFAULT '1899-12-30', " & _
        "TermDate DATETIME DEFAULT '1899-12-30', TermReason VARCHAR(30) DEFAULT '', Groups VARCHAR(1) DEFAULT '0', IdDp INT DEFAULT 1, " & _
        "PayByJob INT DEFAULT 0, IdJ1 INT DEFAULT 1, IdJ2 INT DEFAULT 1, IdJ3 INT DEFAULT 1, Notes TEXT DEFAULT '')", _
        "CREATE TABLE CoTax (Id INT, Anchor INT)", _
        "CREATE TABLE ReTax (IdRe INT, IdCoTax INT, Rate DECIMAL, Basis DECIMAL, Method INT, Cutoff DECIMAL)", _
        ls_Re & "(1, 1, 'Quay Rentals', 'Ole', 1)", _
        ls_Re & "(2, 2, 'Nakamura', 'Ken', 0)", _
        ls_Re & "(3, 3, 'Fenwick', 'Bo', 1)")
    File.WriteAllText(Path.Combine(ls_OldFolder, "S05.SYS"), ("00001" & ls_CoFile).PadRight(128))
    File.WriteAllText(Path.Combine(ls_OldFolder, "S05.cmn"), "[Sort Options]" & vbCrLf & "Company List=2" & vbCrLf)

    modMain.go_Program = New cProgram
    modMain.go_FormStack = New cFormStack
    modMain.go_User = Nothing
    Dim lo_Wizard As New frmWizard
    Try
      lo_Wizard.Show()
      Application.DoEvents()
      Dim lo_Next As Button = Ctl(Of Button)(lo_Wizard, "btnNext")
      lo_Next.PerformClick()                                   ' Welcome
      Ctl(Of RadioButton)(lo_Wizard, "rdoProgram_Solvino").Checked = True
      lo_Next.PerformClick()                                   ' Program
      lo_Next.PerformClick()                                   ' CoNotes
      lo_Next.PerformClick()                                   ' EmNotes
      Ctl(Of RadioButton)(lo_Wizard, "rdoInactive_Active").Checked = True
      lo_Next.PerformClick()                                   ' Inactive
      lo_Next.PerformClick()                                   ' Archive
      Ctl(Of TextBox)(lo_Wizard, "txtOldCommonFolder").Text = ls_OldFolder
      lo_Next.PerformClick()                                   ' OldCommonFolder
      Ctl(Of TextBox)(lo_Wizard, "txtJETCommonFolder").Text = ls_NewFolder
      lo_Next.PerformClick()                                   ' JETCommonFolder: makes the common database
      lo_Next.PerformClick()                                   ' JETMakeDatabase
      lo_Next.PerformClick()                                   ' CoList
      lo_Next.PerformClick()                                   ' JETCoSetup: makes the company and converts it
      Assert.Contains("Company Data Transfer Complete.", Ctl(Of TextBox)(lo_Wizard, "txtCoConvert").Text)
    Finally
      lo_Wizard.Dispose()
    End Try

    Dim lo_Co As New cCo(modMain.go_Program.Connection, modMain.go_Program.Persisted.Provider)
    Assert.True(lo_Co.Open(Path.Combine(ls_NewFolder, "HARBOR.D06")))
    For Each ls_Row As String In {"aEm WHERE EmNumber = '101' AND LastName = 'Okafor'", "aEm WHERE EmNumber = '102' AND LastName = 'Lindqvist'", _
                                  "aEm WHERE EmNumber = '103' AND LastName = 'Marsh'", "aRc WHERE LastName = 'Quay Rentals'", _
                                  "aRc WHERE LastName = 'Nakamura'", "aRc WHERE LastName = 'Fenwick'"}
      lo_Co.Command.CommandText = "SELECT Status FROM " & ls_Row
      Assert.Equal(CInt(cEnum.Status.Active), CInt(lo_Co.Command.ExecuteScalar()))
    Next
    lo_Co.Close()
  End Sub

  ''' <summary>
  ''' The older product's conversion of a recipient's own compensation: Rent at a fixed 350.00
  ''' (its method 5) comes over fixed, and the recipient's payment pays the 350.00.
  ''' </summary>
  <Fact>
  Public Sub AConvertedRecipientsFixedCompensationPaysItsAmount()
    Dim lo_Program As cProgram = Nothing
    Dim ls_CoFile As String = CompanyTests.NewCompany(lo_Program, "Ostrom Holdings")
    modMain.go_Program = lo_Program
    modMain.go_User = New cUser(1, lo_Program.Connection)
    modMain.go_Company = New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)
    Assert.True(modMain.go_Company.Open(ls_CoFile))
    modMain.DTCHAR = "#"
    Dim ls_OldFile As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N") & ".05D")
    OlderProductData(ls_OldFile, _
        "CREATE TABLE ReCmp (IdRe INT, IdCoCmp INT, Rate DECIMAL, Basis DECIMAL, Method INT, TaxExempt BIT)", _
        "INSERT INTO ReCmp VALUES (1, 1, 0, 350, 5, 0)")
    Dim lo_Rc As New clsRc
    lo_Rc.Name.Last = "Ostrom"
    lo_Rc.Name.First = "Lars"
    lo_Rc.Name.Middle = ""
    lo_Rc.Save()
    Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Id FROM aCoCmp WHERE Title = ?", modMain.go_Company.Connection)
    lo_Cmd.Parameters.AddWithValue("@Title", "Rent")
    Dim li_Rent As Integer = CInt(lo_Cmd.ExecuteScalar())
    Using lo_OldCNN As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_OldFile)
      clsConSolvino_Recipient.Compensation(lo_OldCNN, 1, lo_Rc.Id, New Integer() {0, li_Rent})
    End Using

    Dim lo_Pa As New clsPa(#3/31/2006#, #3/1/2006#, #3/31/2006#, lo_Rc.Id)
    lo_Pa.Calculate(True)
    Assert.Equal(350D, Assert.Single(lo_Pa.CmpAL.Cast(Of clsPaCmp)()).Amount)
    Assert.Equal(350D, lo_Pa.GrossPay)
    modMain.go_Company.Close()
  End Sub

  ''' <summary>
  ''' The older product's transfer of company compensations that match none of the new company's:
  ''' each comes over under its form (1 MISC, 2 DIV, 3 INT), the form type a recipient's Add
  ''' Compensation list of that form offers.
  ''' </summary>
  <Fact>
  Public Sub TransferFromTheOlderProductKeepsTheFormOfACompensationMatchingNone()
    Dim ls_OldFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Dim ls_NewFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_OldFolder)
    Directory.CreateDirectory(ls_NewFolder)
    Dim ls_CoFile As String = Path.Combine(ls_OldFolder, "SKERRY.05C")
    File.WriteAllText(ls_CoFile, "[Identification]" & vbCrLf & "Name = Skerry Cooperative" & vbCrLf)
    Const ls_Cmp As String = "INSERT INTO CoCmp VALUES "
    OlderProductData(Path.ChangeExtension(ls_CoFile, "05D"), _
        "CREATE TABLE CoTax (Id INT, Anchor INT)", _
        "CREATE TABLE CoCmp (Id INT, Anchor INT, FormType INT, Title0 VARCHAR(30), Abbrev0 VARCHAR(10), Method INT, " & _
        "Rate DECIMAL, Basis DECIMAL, [Order] INT, Box INT, TaxExempt INT)", _
        ls_Cmp & "(1, 9001, 1, 'Boat Slip Rent', 'SLIP', 5, 0, 0, 1, 0, 0)", _
        ls_Cmp & "(2, 9002, 2, 'Patronage Dividend', 'PATR', 5, 0, 0, 2, 0, 0)", _
        ls_Cmp & "(3, 9003, 3, 'Member Loan Interest', 'LOAN', 5, 0, 0, 3, 0, 0)")
    File.WriteAllText(Path.Combine(ls_OldFolder, "S05.SYS"), ("00001" & ls_CoFile).PadRight(128))
    File.WriteAllText(Path.Combine(ls_OldFolder, "S05.cmn"), "[Sort Options]" & vbCrLf & "Company List=2" & vbCrLf)

    modMain.go_Program = New cProgram
    modMain.go_FormStack = New cFormStack
    modMain.go_User = Nothing
    Dim lo_Wizard As New frmWizard
    Try
      lo_Wizard.Show()
      Application.DoEvents()
      Dim lo_Next As Button = Ctl(Of Button)(lo_Wizard, "btnNext")
      lo_Next.PerformClick()                                   ' Welcome
      Ctl(Of RadioButton)(lo_Wizard, "rdoProgram_Solvino").Checked = True
      For li_Page As Integer = 1 To 5                          ' Program, CoNotes, EmNotes, Inactive, Archive
        lo_Next.PerformClick()
      Next
      Ctl(Of TextBox)(lo_Wizard, "txtOldCommonFolder").Text = ls_OldFolder
      lo_Next.PerformClick()                                   ' OldCommonFolder
      Ctl(Of TextBox)(lo_Wizard, "txtJETCommonFolder").Text = ls_NewFolder
      lo_Next.PerformClick()                                   ' JETCommonFolder: makes the common database
      lo_Next.PerformClick()                                   ' JETMakeDatabase
      lo_Next.PerformClick()                                   ' CoList
      lo_Next.PerformClick()                                   ' JETCoSetup: makes the company and converts it
      Assert.Contains("Company Data Transfer Complete.", Ctl(Of TextBox)(lo_Wizard, "txtCoConvert").Text)
    Finally
      lo_Wizard.Dispose()
    End Try

    Dim lo_Co As New cCo(modMain.go_Program.Connection, modMain.go_Program.Persisted.Provider)
    Assert.True(lo_Co.Open(Path.Combine(ls_NewFolder, "SKERRY.D06")))
    For Each lo_Cmp As KeyValuePair(Of String, cEnum.Form1099Type) In New Dictionary(Of String, cEnum.Form1099Type) From {
        {"Boat Slip Rent", cEnum.Form1099Type.Form1099Misc}, {"Patronage Dividend", cEnum.Form1099Type.Form1099Div},
        {"Member Loan Interest", cEnum.Form1099Type.Form1099Int}}
      lo_Co.Command.CommandText = "SELECT FormType FROM aCoCmp WHERE Title = '" & lo_Cmp.Key & "'"
      Assert.Equal(lo_Cmp.Key & " " & CInt(lo_Cmp.Value), lo_Cmp.Key & " " & CInt(lo_Co.Command.ExecuteScalar()))
    Next
    lo_Co.Close()
  End Sub

  ''' <summary>
  ''' Action > Enter Activation Code with a made-up code (one the program refuses): frmActivation
  ''' says "Invalid Activation Code" and stays on its code page, and the code is not kept.
  ''' </summary>
  <Fact>
  Public Sub AMadeUpActivationCodeIsRefusedAndNotKept()
    ' The setup program's own start (clsMain.Main), behind the activation check.
    modMain.go_Program = New cProgram
    modMain.go_FormStack = New cFormStack
    N06S.modMain.fMain = New N06S.frmMain
    N06S.modMain.fMenu = New frmMenu
    N06S.modMain.fMenu.MdiParent = N06S.modMain.fMain
    N06S.modMain.fMenu.Show()
    N06S.modMain.fMain.Show()
    Dim lo_Failures As New List(Of Exception)
    Try
      Using lo_Watch As New DialogWatch
        CheckTests.WhenShown(Of frmActivation)(
          Sub(f)
            Ctl(Of TextBox)(f, "txtAct").Text = "ZZ-ZZ"
            Ctl(Of Button)(f, "btnNext").PerformClick()
            Assert.True(Ctl(Of Panel)(f, "pnlAct").Visible)
            f.Close()
          End Sub, lo_Failures)
        Ctl(Of MenuItem)(N06S.modMain.fMain, "mnuActivation").PerformClick()
        Assert.Empty(lo_Failures)
        Assert.Equal(1, lo_Watch.Messages.Count)
        Assert.StartsWith("Invalid Activation Code: ", lo_Watch.Messages(0))
      End Using
      Assert.Equal("", modMain.go_Program.Persisted.Authentication.Activation)
    Finally
      N06S.modMain.fMain.Dispose()
      N06S.modMain.fMain = Nothing
      N06S.modMain.fMenu = Nothing
    End Try
  End Sub

  ''' <summary>
  ''' The older product's company: a company opened as the conversion opens it, and the older
  ''' product's data file with the rows given.
  ''' </summary>
  Private Shared Function OlderCompany(ByVal ParamArray aa_Rows() As String) As String
    Dim lo_Program As cProgram = Nothing
    Dim ls_CoFile As String = CompanyTests.NewCompany(lo_Program, "Ostrom Holdings")
    modMain.go_Program = lo_Program
    modMain.go_User = New cUser(1, lo_Program.Connection)
    modMain.go_Company = New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)
    Assert.True(modMain.go_Company.Open(ls_CoFile))
    If lo_Program.Connection.State = ConnectionState.Open Then lo_Program.Connection.Close()
    modMain.DTCHAR = "#"
    Dim ls_OldFile As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N") & ".05D")
    OlderProductData(ls_OldFile, aa_Rows)
    Return ls_OldFile
  End Function

  ''' <summary>The error that a step of the company conversion (clsConSolvino_Company) ends with.</summary>
  Private Shared Function ConversionError(ByVal as_Step As String, ByVal ParamArray ao_Args() As Object) As Exception
    Dim lo_Step As Reflection.MethodInfo = GetType(clsConverter).Assembly.GetType("N06S.clsConSolvino_Company").GetMethod(as_Step)
    Return Assert.Throws(Of Reflection.TargetInvocationException)(Function() lo_Step.Invoke(Nothing, ao_Args)).InnerException
  End Function

  ''' <summary>
  ''' The older product's saved report whose title is NULL stops the conversion with the error
  ''' rather than leaving the report unconverted unseen.
  ''' </summary>
  <Fact>
  Public Sub AnOldReportThatCannotBeConvertedStopsTheConversion()
    Dim ls_OldFile As String = OlderCompany( _
        "CREATE TABLE RpSetup (Identifier INT, Title0 VARCHAR(30), Button0 VARCHAR(30), LinesPerRow INT, Orientation INT)", _
        "INSERT INTO RpSetup VALUES (1053, NULL, 'User 1', 1, 0)")
    Try
      Using lo_OldCNN As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_OldFile)
        Dim la_None As Integer() = {}
        Assert.IsType(Of InvalidCastException)(ConversionError("Reports", lo_OldCNN, la_None, la_None, la_None, la_None, la_None))
      End Using
    Finally
      modMain.go_Company.Close()
    End Try
  End Sub

  ''' <summary>
  ''' The older product's invoice options whose memo flag is not a yes or no (here "Yes") stop the
  ''' conversion with the error rather than a "done" with the options unsaved.
  ''' </summary>
  <Fact>
  Public Sub OldInvoiceOptionsThatCannotBeReadStopTheConversion()
    OlderCompany()
    Dim ls_CoFile As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N") & ".05C")
    File.WriteAllText(ls_CoFile, "[Service Bureau]" & vbCrLf & "Include Invoice Memo=Yes" & vbCrLf)
    Dim lo_Converter As Object = Activator.CreateInstance(GetType(clsConverter), True)
    GetType(clsConverter).GetProperty("OLD_CFileName", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(lo_Converter, ls_CoFile)
    Try
      Assert.IsType(Of InvalidCastException)(ConversionError("CoInOptions", lo_Converter))
    Finally
      modMain.go_Company.Close()
    End Try
  End Sub

  ''' <summary>
  ''' The older product's invoice item with a NULL rate stops the conversion with the error rather
  ''' than a "done" with the items after it left behind.
  ''' </summary>
  <Fact>
  Public Sub AnOldInvoiceItemThatCannotBeReadStopsTheConversion()
    Dim ls_OldFile As String = OlderCompany( _
        "CREATE TABLE CoItem (IdMaster INT, [Order] INT, Method INT, Rate DECIMAL, Amount DECIMAL, PrintZero INT, " & _
        "PrintCount INT, PrintRate INT, Negative INT)", _
        "INSERT INTO CoItem VALUES (1, 1, 1, NULL, 0, 0, 0, 0, 0)")
    Try
      Using lo_OldCNN As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_OldFile)
        Assert.IsType(Of InvalidCastException)(ConversionError("CoInvItm", lo_OldCNN))
      End Using
    Finally
      modMain.go_Company.Close()
    End Try
  End Sub

  ''' <summary>
  ''' The payroll-by-month conversion of the older product's leave: a converted employee's leave row
  ''' with no paycheck on its pay date gets a zero paycheck of its own.
  ''' </summary>
  <Fact>
  Public Sub LeaveWithoutAPaycheckGetsAZeroPaycheck()
    Dim ls_OldFile As String = OlderCompany(ma_OldLeave)
    Try
      Dim lo_Em As New clsEm("101", 0, "OH")
      lo_Em.Name.Last = "Okafor"
      lo_Em.Name.First = "Ada"
      lo_Em.Name.Middle = ""
      lo_Em.Save()
      N06S.modMain.go_IdEmOldConvtAL.Clear()
      N06S.modMain.go_IdEmOldConvtAL.Add(New clsConMdYr_OldEmRcIdToNewId With {.IdOld = 7, .IdNew = lo_Em.Id})
      Assert.Equal(1, OldLeaveConverted(ls_OldFile))
      modMain.go_Company.Command.CommandText = "SELECT COUNT(*) FROM aPy WHERE NetPay = 0 AND IdEm = " & lo_Em.Id
      Assert.Equal(1, CInt(modMain.go_Company.Command.ExecuteScalar()))
    Finally
      modMain.go_Company.Close()
    End Try
  End Sub

  ''' <summary>The older product's Py and Lv tables, with one leave row of old employee 7.</summary>
  Private Shared ReadOnly ma_OldLeave As String() = {"CREATE TABLE Py (Id INT, IdEm INT)", _
      "CREATE TABLE Lv (IdEm INT, PayDate DATETIME, LvType INT, UseEarn INT, StartDate DATETIME, EndDate DATETIME, Amount DECIMAL)", _
      "INSERT INTO Lv VALUES (7, '2005-06-10', 1, 1, '2005-06-01', '2005-06-10', 8)"}

  ''' <summary>
  ''' The payroll-by-month conversion run on the older product's data file, without a message; returns
  ''' the zero paychecks it added for leave.
  ''' </summary>
  Private Shared Function OldLeaveConverted(ByVal as_OldFile As String) As Integer
    modMain.go_Company.Command.CommandText = "SELECT MIN(Id) FROM aCoLv"
    Dim li_IdCoLv As Integer = CInt(modMain.go_Company.Command.ExecuteScalar())
    Dim lo_Task As New clsConMdYr_Solvino
    Using lo_Watch As New DialogWatch()
      lo_Task.TransferPayrollData(New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & as_OldFile), New Integer(9) {}, New Integer() {0, li_IdCoLv, li_IdCoLv, li_IdCoLv}, "", False)
      lo_Task.Save_Extras()
      Assert.True(lo_Watch.Messages.Count = 0, String.Join("|", lo_Watch.Messages))
    End Using
    Return lo_Task.NewPyAdded
  End Function

  ''' <summary>
  ''' The payroll-by-month conversion of the older product's leave: a leave row of an employee who
  ''' did not come over (not in the employee map) is left behind, as his paychecks are, rather than
  ''' ending the conversion on a paycheck for no employee.
  ''' </summary>
  <Fact>
  Public Sub LeaveOfAnEmployeeWhoDidNotComeOverIsLeftBehind()
    Dim ls_OldFile As String = OlderCompany(ma_OldLeave)
    Try
      N06S.modMain.go_IdEmOldConvtAL.Clear()
      Assert.Equal(0, OldLeaveConverted(ls_OldFile))
      modMain.go_Company.Command.CommandText = "SELECT COUNT(*) FROM aEmLv WHERE IdEm = 0"
      Assert.Equal(0, CInt(modMain.go_Company.Command.ExecuteScalar()))
    Finally
      modMain.go_Company.Close()
    End Try
  End Sub

  ''' <summary>
  ''' The company conversion's new tax and new deduction saved into a list already holding every
  ''' Id (1 to 279) say the list is full, rather than returning as if saved.
  ''' </summary>
  <Fact>
  Public Sub ANewTaxOrDeductionThatFindsItsListFullSaysSo()
    OlderCompany()
    Try
      For li_Count As Integer = CInt(DatabaseTests.Scalar(modMain.go_Company.Connection, "SELECT COUNT(*) FROM aCoTax")) To 278
        Call New clsCoTax(cEnum.TaxDed.DEDUCTION).Save()
      Next
      For li_Count As Integer = CInt(DatabaseTests.Scalar(modMain.go_Company.Connection, "SELECT COUNT(*) FROM aCoDed")) To 278
        Call New clsCoDed(cEnum.TaxDed.Ded).Save()
      Next
      Assert.Equal("aCoTax Full", Assert.ThrowsAny(Of Exception)(Sub() Call New clsCoTax(cEnum.TaxDed.DEDUCTION).Save()).Message)
      Assert.Equal("aCoDed Full", Assert.ThrowsAny(Of Exception)(Sub() Call New clsCoDed(cEnum.TaxDed.Ded).Save()).Message)
    Finally
      modMain.go_Company.Close()
    End Try
  End Sub

  ''' <summary>
  ''' A default invoice item loaded by an Id that has no row says so, rather than an item of
  ''' defaults under that Id.
  ''' </summary>
  <Fact>
  Public Sub ADefaultInvoiceItemWithoutItsRowIsNotLoaded()
    OlderCompany()
    Try
      Assert.ThrowsAny(Of Exception)(Function() New clsDefInvItm(modMain.go_Program.Connection, 4242))
    Finally
      modMain.go_Company.Close()
    End Try
  End Sub

  ''' <summary>
  ''' The older product's inactive invoice master item with a one-letter title stops the common
  ''' conversion with the error rather than a "done" with the import ended there.
  ''' </summary>
  <Fact>
  Public Sub AnOldMasterInvoiceItemThatCannotBeConvertedStopsTheConversion()
    OlderCompany()
    Dim ls_OldFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_OldFolder)
    Dim ls_InvFile As String = Path.Combine(ls_OldFolder, "S05.inv")
    RenbeTix.Database.cDbCommon.CreateEmptyDB(ls_InvFile)
    Using lo_CNN As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_InvFile)
      lo_CNN.Open()
      For Each ls_Sql As String In {"CREATE TABLE MasterItem (Id INT, Title0 VARCHAR(30), Status INT, Method INT, Rate DECIMAL, " & _
          "Amount DECIMAL, PrintZero INT, PrintCount INT, PrintRate INT, Negative INT)", "INSERT INTO MasterItem VALUES (1, 'X', 2, 1, 0, 0, 0, 0, 0, 0)"}
        Call New OleDb.OleDbCommand(ls_Sql, lo_CNN).ExecuteNonQuery()
      Next
    End Using
    Dim lo_Converter As Object = Activator.CreateInstance(GetType(clsConverter), True)
    GetType(clsConverter).GetProperty("OLD_CommonFolder", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(lo_Converter, ls_OldFolder)
    GetType(clsConverter).GetProperty("OLD_Year2", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(lo_Converter, "05")
    Try
      Assert.Throws(Of ArgumentOutOfRangeException)(Function() clsConSolvino_Common.InvoiceDB(CType(lo_Converter, clsConverter)))
    Finally
      modMain.go_Company.Close()
    End Try
  End Sub

  ''' <summary>
  ''' A SQL Server transfer of a company typed by its file, its name undetermined until it is opened,
  ''' lists it in the common list under its new database, found there by its name.
  ''' </summary>
  <Fact>
  Public Sub SqlServerTransferOfACompanyTypedByItsFileListsItUnderItsNewDatabase()
    Dim lo_Setup As New RenbeTix.Database.cSQLSetup
    lo_Setup.ServerName = "PAYSRV" & Guid.NewGuid.ToString("N").Substring(0, 8)
    lo_Setup.PasswordOption = True
    lo_Setup.UserName = ""
    lo_Setup.Password = ""
    Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateSQL(lo_Setup))
    Assert.Equal(cEnumB.NewCoStatus.OK, New RenbeTix.Database.cDbCompany().CreateSQL("Harbor Bakery", "3.06.0103", lo_Setup, "N05_Harbor"))
    modMain.go_Program = New cProgram
    modMain.go_Program.Persisted.Provider = cEnumB.Provider.SQL
    modMain.go_Program.Persisted.SQLServer = lo_Setup.ServerName
    modMain.go_Program.Persisted.SQLPasswordOption = True
    Assert.True(modMain.go_Program.SetCmnConnection())
    modMain.go_User = New cUser(1, modMain.go_Program.Connection)
    modMain.go_FormStack = New cFormStack

    ' The company list as the wizard's link for a company file leaves it, and the SQL Server pages.
    Const le_Any As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
    Dim lo_Wizard As New frmWizard
    Try
      lo_Wizard.Show()
      Application.DoEvents()
      Dim lo_Converter As clsConverter = CType(GetType(frmWizard).GetField("mo_Converter", le_Any).GetValue(lo_Wizard), clsConverter)
      Dim lo_Co As Object = Activator.CreateInstance(GetType(frmWizard).GetNestedType("clsOldCompany", Reflection.BindingFlags.NonPublic))
      For Each lo_Value As String() In {New String() {"FileSpec", "N05_Harbor"}, New String() {"Name", "Undetermined"}, New String() {"Sort", "10000"}}
        lo_Co.GetType().GetProperty(lo_Value(0)).SetValue(lo_Co, lo_Value(1))
      Next
      For Each lo_Value As Object() In {New Object() {"CoAL", New ArrayList From {lo_Co}}, New Object() {"IndexCurrentCompany", 0}, _
          New Object() {"NEW_SQLSetup", lo_Setup}, New Object() {"NEW_SQLCoDBName", "N06_Harbor"}}
        GetType(clsConverter).GetProperty(CStr(lo_Value(0)), le_Any).SetValue(lo_Converter, lo_Value(1))
      Next
      Assert.True(CBool(GetType(frmWizard).GetMethod("GetOldCoData", le_Any).Invoke(lo_Wizard, Nothing)))
      Assert.True(CBool(GetType(frmWizard).GetMethod("Convert_Company_Nemesis", le_Any).Invoke(lo_Wizard, Nothing)))
    Finally
      lo_Wizard.Dispose()
      If modMain.go_Company IsNot Nothing Then modMain.go_Company.Close()
    End Try
    modMain.go_Program.Connection.Open()
    Dim lo_Cmd As New OleDb.OleDbCommand("SELECT FileSpec FROM aCompany WHERE Name = 'Harbor Bakery'", modMain.go_Program.Connection)
    Assert.Equal("N06_Harbor", CStr(lo_Cmd.ExecuteScalar()))
    modMain.go_Program.Connection.Close()
  End Sub

  ''' <summary>
  ''' The older product's service bureau invoice defaults whose memo flag is not a yes or no (here
  ''' "Yes") stop the common conversion with the error rather than a "done" with the defaults unsaved.
  ''' </summary>
  <Fact>
  Public Sub OldServiceBureauInvoiceDefaultsThatCannotBeReadStopTheConversion()
    OlderCompany()
    Dim ls_OldFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_OldFolder)
    File.WriteAllText(Path.Combine(ls_OldFolder, "S05.cmn"), "[Service Bureau]" & vbCrLf & "Include Invoice Memo=Yes" & vbCrLf)
    Dim lo_Converter As Object = Activator.CreateInstance(GetType(clsConverter), True)
    GetType(clsConverter).GetProperty("OLD_CommonFolder", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(lo_Converter, ls_OldFolder)
    GetType(clsConverter).GetProperty("OLD_Year2", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(lo_Converter, "05")
    Try
      Assert.Throws(Of InvalidCastException)(Function() clsConSolvino_Common.DefaultInvoice(CType(lo_Converter, clsConverter)))
    Finally
      modMain.go_Company.Close()
    End Try
  End Sub

End Class
