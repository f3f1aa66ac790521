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

  Private Shared Function Ctl(Of T As Control)(ByVal ao_Form As Form, ByVal as_Name As String) As T
    Return CType(ao_Form.Controls.Find(as_Name, True)(0), T)
  End Function

  ''' <summary>
  ''' Last year's data: a common database with a designee setting in its old place, and one company
  ''' with an employee (015's clsEm) and an old-style company setting. Returns the common database.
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
    modMain.go_Company.Close()
    modMain.go_Company = Nothing

    Return lo_Old.JETCommonFileSpec
  End Function

  <Fact>
  Public Sub TransferWizardMovesLastYearToANewJetCommonDatabaseAndConvertsTheCompany()
    Dim ls_OldCoFile As String = Nothing
    Dim ls_OldCommon As String = LastYear(ls_OldCoFile)
    Dim ls_NewFolder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_NewFolder)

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
      Ctl(Of RadioButton)(lo_Wizard, "rdoInactive_Active").Checked = True
      lo_Next.PerformClick()                                   ' Inactive
      Ctl(Of RadioButton)(lo_Wizard, "rdoArchive_Active").Checked = True
      lo_Next.PerformClick()                                   ' Archive
      Ctl(Of RadioButton)(lo_Wizard, "rdoOldCommonDatabase_JET").Checked = True
      Ctl(Of TextBox)(lo_Wizard, "txtOldCommonDatabase_JETFile").Text = ls_OldCommon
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

      ' The company came over with its employee, and its settings in the new places.
      Dim lo_Co As New cCo(lo_New.Connection, lo_New.Persisted.Provider)
      Assert.True(lo_Co.Open(ls_NewCoFile))
      Assert.Equal("Harbor Bakery", lo_Co.GetSetting("Identification", "DBA Name", ""))
      lo_Co.Command.CommandText = "SELECT LastName FROM aEm WHERE EmNumber = '101'"
      Assert.Equal("Okafor", CStr(lo_Co.Command.ExecuteScalar()))
      lo_Co.Close()
      ' Last year's company file is left as it was.
      Assert.True(File.Exists(ls_OldCoFile))
    Finally
      If Not lo_Wizard.IsDisposed Then lo_Wizard.Dispose()
    End Try
  End Sub

End Class
