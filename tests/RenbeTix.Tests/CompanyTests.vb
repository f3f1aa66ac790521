Imports System.Data.OleDb
Imports System.IO
Imports RenbeTix.Common
Imports RenbeTix.Company

''' <summary>
''' 003 Company: cCo, the open company (go_Company), over a common database and company databases
''' that 008 creates, reached through the program object as the main program reaches them.
''' </summary>
Public Class CompanyTests

  ''' <summary>
  ''' The program object over a new common database, and a new company database (008's CreateJet)
  ''' listed in it as the main program lists a new company.
  ''' </summary>
  Friend Shared Function NewCompany(ByRef ao_Program As cProgram, ByVal as_Name As String) As String
    Dim ls_FileSpec As String

    If ao_Program Is Nothing Then
      ao_Program = New cProgram
      ao_Program.Persisted.JETCommonFolder = CommonTests.NewCommonFolder()
      Assert.True(ao_Program.SetCmnConnection())
    End If
    ls_FileSpec = Path.Combine(ao_Program.Persisted.JETCommonFolder, "Co" & Guid.NewGuid.ToString("N"))
    Assert.Equal(cEnumB.NewCoStatus.OK, New RenbeTix.Database.cDbCompany().CreateJet(as_Name, "3.06.0103", ls_FileSpec))
    cCo.AddToCmn(as_Name, ls_FileSpec, 0, ao_Program.Connection)
    Return ls_FileSpec
  End Function

  <Fact>
  Public Sub OpensACompanyAndKeepsItsYearSettingsAndMemos()
    Dim lo_Program As cProgram = Nothing
    Dim ls_FileSpec As String = NewCompany(lo_Program, "O'Brien Tools")
    Dim ls_Notes As String = New String("n"c, 400) & " - paid on Fridays"
    Dim lo_Co As New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)

    Assert.True(lo_Co.Open(ls_FileSpec))
    Assert.True(lo_Co.IsOpen)
    Assert.NotEqual(0, lo_Co.Id)
    Assert.Equal("O'Brien Tools", lo_Co.Name)
    lo_Co.SaveSettingYear("Report:TX_Form941", "Deposit State", "OH")
    lo_Co.SaveSettingYear("Report:TX_Form941", "Deposit State", "KY")
    lo_Co.SaveMemo("Company Setup", "Notes", ls_Notes)
    lo_Co.Close()
    Assert.False(lo_Co.IsOpen)

    ' Opened again by its Id, as the main program opens the last company used.
    Dim lo_Again As New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)
    Assert.True(lo_Again.Open(lo_Co.Id))
    Assert.Equal(ls_FileSpec, lo_Again.Database)
    Assert.Equal("KY", lo_Again.GetSettingYear("Report:TX_Form941", "Deposit State", "NY"))
    Assert.Equal(ls_Notes, lo_Again.GetMemo("Company Setup", "Notes", ""))
    Assert.Equal("NY", lo_Again.GetSettingYear("Report:TX_Form941", "Deposit Schedule", "NY"))
    ' Year settings and memos stay apart from the company settings.
    Assert.Equal("none", lo_Again.GetSetting("Report:TX_Form941", "Deposit State", "none"))
    lo_Again.Command.CommandText = "SELECT COUNT(*) FROM aCoSettingYear"
    Assert.Equal(1, CInt(lo_Again.Command.ExecuteScalar()))
    lo_Again.Close()
  End Sub

  <Fact>
  Public Sub CompanySettingsFeedAddressGroupsAndFormats()
    Dim lo_Program As cProgram = Nothing
    Dim ls_FileSpec As String = NewCompany(lo_Program, "Harbor Freight Lines")
    Dim lo_Co As New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)

    Assert.True(lo_Co.Open("Harbor", False))
    lo_Co.SaveSetting("Address", "Street1", "12 Dock St")
    lo_Co.SaveSetting("Address", "City", "Portland")
    lo_Co.SaveSetting("Address", "State", "ME")
    lo_Co.SaveSetting("Address", "Postal Code", "04101")
    Assert.Equal(New String() {"12 Dock St", "Portland ME 04101"}, lo_Co.Address.Lines)
    lo_Co.SaveSetting("Settings", "Date Format", "yyyy-MM-dd")
    lo_Co.SaveSetting("Em Groups", "Use Groups", CStr(CInt(True)))
    lo_Co.SaveSetting("Em Groups", "Group 2", "Drivers")
    lo_Co.DeleteSetting("Address", "City")
    lo_Co.Close()

    Assert.True(lo_Co.Open(ls_FileSpec))
    Assert.Equal("yyyy-MM-dd", lo_Co.DateFormat)
    Assert.True(lo_Co.UseEmGroups)
    Assert.False(lo_Co.UseRcGroups)
    Assert.Equal("Drivers", lo_Co(2))
    Assert.Equal(New String() {"12 Dock St", "ME 04101"}, lo_Co.Address.Lines)
    lo_Co.Close()
  End Sub

  <Fact>
  Public Sub TheCommonListFindsRenamesFlagsAndDropsTheCompany()
    Dim lo_Program As cProgram = Nothing
    Dim ls_FileSpec As String = NewCompany(lo_Program, "Acme Bakery")
    Dim lo_Co As New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)

    Assert.True(lo_Co.Open("Acme Bakery", True))
    Assert.False(New cCo(lo_Program.Connection, lo_Program.Persisted.Provider).Open("Acme", True))
    Assert.Equal("Acme Bakery", cCo.GetName(ls_FileSpec))
    Assert.Equal("Acme Bakery", cCo.GetName(lo_Co.Id, lo_Program.Connection))
    Assert.Equal(1, lo_Program.GetCompanyCount())

    ' Groups option and status go to the common list, where the permissions read them.
    lo_Co.SaveGroupsOption(lo_Program.Connection, cEnum.ProgramMode.Payroll, True)
    Assert.True(New cPermissions(lo_Program.Connection, lo_Co.Id, 1).UseEmGroups)
    Assert.False(New cPermissions(lo_Program.Connection, lo_Co.Id, 1).UseRcGroups)
    lo_Co.SaveName("Acme Bakery & Cafe", cEnum.Status.Archived, lo_Program.Connection)
    Assert.Equal("Acme Bakery & Cafe", cCo.GetName(lo_Co.Id, lo_Program.Connection))
    Assert.Equal(0, lo_Program.GetCompanyCount())

    ' Closed with compaction, the company is flagged for the launcher.
    lo_Co.Close(True)
    Assert.Equal(1, CompactFlag(lo_Program, lo_Co.Id))

    ' Listing the same file again renames and reactivates its entry.
    cCo.AddToCmn("Acme Bakery", ls_FileSpec, 0, lo_Program.Connection)
    Assert.Equal(1, lo_Program.GetCompanyCount())
    Assert.Equal("Acme Bakery", cCo.GetName(lo_Co.Id, lo_Program.Connection))

    cCo.RemoveFromCmn(ls_FileSpec, lo_Program.Connection)
    Assert.False(New cCo(lo_Program.Connection, lo_Program.Persisted.Provider).Open(lo_Co.Id))
    Assert.Equal("", cCo.GetName(lo_Co.Id, lo_Program.Connection))
  End Sub

  <Fact>
  Public Sub CompanyDataBelongsToTheCopyWhoseGuidItCarries()
    Dim lo_Program As cProgram = Nothing
    Dim ls_FileSpec As String = NewCompany(lo_Program, "Lakeside Dental")
    Dim lo_Co As New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)
    Dim ls_GUID As String = lo_Program.GetSetting("Program", "GUID", "")

    Assert.Equal("UNLOCKED", cCo.GetGUID(ls_FileSpec, True))
    Assert.True(lo_Co.Open(ls_FileSpec))
    lo_Co.SaveSetting("Identification", "GUID", ls_GUID)
    lo_Co.Close()
    Assert.Equal(ls_GUID, cCo.GetGUID(ls_FileSpec, True))
    Assert.Equal("", cCo.GetName(ls_FileSpec & ".missing"))
  End Sub

  <Fact>
  Public Sub AStateAddedToTheCompanyIsInItsStateList()
    Dim lo_Program As cProgram = Nothing
    Dim ls_FileSpec As String = NewCompany(lo_Program, "Prairie Farms")
    Dim lo_Co As New cCo(lo_Program.Connection, lo_Program.Persisted.Provider)

    Assert.True(lo_Co.Open(ls_FileSpec))
    lo_Co.AddState("KS")
    lo_Co.Command.CommandText = "SELECT Abbreviation FROM aCoState WHERE Status = " & CInt(cEnum.Status.Active)
    Assert.Equal("KS", CStr(lo_Co.Command.ExecuteScalar()))
    lo_Co.Close()
  End Sub

  Friend Shared Function CompactFlag(ByVal ao_Program As cProgram, ByVal ai_Id As Integer) As Integer
    ao_Program.Connection.Open()
    Try
      Dim lo_Cmd As New OleDbCommand("SELECT Compact FROM aCompany WHERE Id = ?", ao_Program.Connection)
      lo_Cmd.Parameters.AddWithValue("@Id", ai_Id)
      Return Math.Abs(CInt(lo_Cmd.ExecuteScalar()))
    Finally
      ao_Program.Connection.Close()
    End Try
  End Function

End Class
