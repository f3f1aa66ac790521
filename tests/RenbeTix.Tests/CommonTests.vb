Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Common

''' <summary>
''' 001 Common: the program object (N06.cfg beside the programs, the common database and its
''' settings) and the stack of open child forms. The program object is built as the programs build
''' it after the activation check.
''' </summary>
Public Class CommonTests

  ''' <summary>
  ''' A new common database (008's CreateJET) in a folder of its own.
  ''' </summary>
  Friend Shared Function NewCommonFolder() As String
    Dim ls_Folder As String = Path.Combine(Path.GetTempPath(), "RenbeTix-" & Guid.NewGuid.ToString("N"))
    Directory.CreateDirectory(ls_Folder)
    Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ls_Folder))
    Return ls_Folder
  End Function

  <Fact>
  Public Sub SavesAndReloadsItsSettingsFileAndOpensTheCommonDatabase()
    Dim ls_Folder As String = NewCommonFolder()
    Dim lo_Program As New cProgram

    lo_Program.Persisted.Provider = cEnumB.Provider.JET
    lo_Program.Persisted.JETCommonFolder = ls_Folder
    lo_Program.Persisted.PrinterName = "Office Laser"
    lo_Program.SavePersistedData()
    Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "N06.cfg")))

    Dim lo_Reloaded As New cProgram
    lo_Reloaded.GetPersistedData()
    Assert.Equal(ls_Folder, lo_Reloaded.Persisted.JETCommonFolder)
    Assert.Equal(cEnumB.Provider.JET, lo_Reloaded.Persisted.Provider)
    Assert.Equal("Office Laser", lo_Reloaded.Persisted.PrinterName)

    Assert.True(lo_Reloaded.SetCmnConnection())
    Assert.Equal(ConnectionState.Closed, lo_Reloaded.Connection.State)
    Assert.Equal(0, lo_Reloaded.GetCompanyCount())
    ' The common database comes with its own GUID.
    Assert.NotEqual("", lo_Reloaded.GetSetting("Program", "GUID", ""))
  End Sub

  <Fact>
  Public Sub CommonSettingsAreSavedUpdatedAndDeleted()
    Dim lo_Program As New cProgram

    lo_Program.Persisted.JETCommonFolder = NewCommonFolder()
    Assert.True(lo_Program.SetCmnConnection())

    Assert.Equal("7", lo_Program.GetSetting("Program", "Payroll Day", "7"))
    lo_Program.SaveSetting("Program", "Payroll Day", "Friday's")
    lo_Program.SaveSetting("Program", "Payroll Day", "Thursday's")
    Assert.Equal("Thursday's", lo_Program.GetSetting("Program", "Payroll Day", "7"))
    lo_Program.DeleteSetting("Program", "Payroll Day")
    Assert.Equal("7", lo_Program.GetSetting("Program", "Payroll Day", "7"))
  End Sub

  <Fact>
  Public Sub DbVersionIsMajorAndMinorOfTheCommonDatabaseVersion()
    Dim lo_Program As New cProgram

    lo_Program.Persisted.JETCommonFolder = NewCommonFolder()
    Assert.True(lo_Program.SetCmnConnection())
    lo_Program.SaveSetting("Program", "Version", "1.46.0201")
    Assert.Equal(1.46, lo_Program.DbVersion)
    lo_Program.SaveSetting("Program", "Version", "3.06.0103")
    Assert.Equal(3.06, lo_Program.DbVersion)
  End Sub

  ''' <summary>A user loaded and saved again keeps the place in the user list stored for it.</summary>
  <Fact>
  Public Sub AUserSavedAgainKeepsItsListPosition()
    Dim lo_Program As New cProgram

    lo_Program.Persisted.JETCommonFolder = NewCommonFolder()
    Assert.True(lo_Program.SetCmnConnection())
    Dim lo_CMD As New OleDbCommand("UPDATE aUser SET ListPosition = ? WHERE Id = ?", lo_Program.Connection)
    lo_CMD.Parameters.AddWithValue("@ListPosition", 5)
    lo_CMD.Parameters.AddWithValue("@Id", 1)
    lo_Program.Connection.Open()
    Assert.Equal(1, lo_CMD.ExecuteNonQuery())
    lo_Program.Connection.Close()

    Dim lo_User As New cUser(1, lo_Program.Connection)
    lo_User.Save(lo_Program.Connection)

    lo_CMD = New OleDbCommand("SELECT ListPosition FROM aUser WHERE Id = ?", lo_Program.Connection)
    lo_CMD.Parameters.AddWithValue("@Id", 1)
    lo_Program.Connection.Open()
    Assert.Equal(5, CInt(lo_CMD.ExecuteScalar()))
    lo_Program.Connection.Close()
  End Sub

  <Fact>
  Public Sub FormStackHidesTheCallerAndShowsItAgainWhenTheChildCloses()
    Dim lo_Stack As New cFormStack
    Dim lo_List As New Form
    Dim lo_Detail As New Form

    Try
      lo_List.Show()
      lo_Detail.Show()

      ' The list opens the detail form, the detail form opens another one.
      lo_Stack.Push(lo_List)
      lo_Stack.Push(lo_Detail)
      Assert.False(lo_List.Visible)
      Assert.False(lo_Detail.Visible)

      lo_Stack.Pop()
      Assert.True(lo_Detail.Visible)
      Assert.False(lo_List.Visible)

      ' A form closed on the way to a report leaves the one below hidden.
      lo_Stack.PopWithoutShow()
      lo_Stack.Pop()
      Assert.False(lo_List.Visible)

      lo_Stack.Push(lo_List)
      lo_Stack.Clear()
      lo_Stack.Pop()
      Assert.False(lo_List.Visible)
    Finally
      lo_Detail.Dispose()
      lo_List.Dispose()
    End Try
  End Sub

  ''' <summary>
  ''' A SQL Server password saved with the settings is written neither to N06.cfg nor to the
  ''' registry key PrivaDex and N06S read as it was typed, and both give it back when read.
  ''' </summary>
  <Fact>
  Public Sub SavedSettingsHoldTheSqlServerPasswordProtectedAndGiveItBack()
    Dim lo_Program As New cProgram
    lo_Program.Persisted.Provider = cEnumB.Provider.JET
    lo_Program.Persisted.JETCommonFolder = NewCommonFolder()
    lo_Program.Persisted.SQLPasswordOption = False
    lo_Program.Persisted.SQLUserName = "payroll"
    lo_Program.Persisted.SQLPassword = "Maple-Leaf-42"
    lo_Program.SavePersistedData()
    Dim ls_Cfg As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "N06.cfg"))
    Dim ls_Key As String = CStr(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\\RenbeTix\\2006\\").GetValue("SQL Password", ""))

    Assert.DoesNotContain("Maple-Leaf-42", ls_Cfg)
    Assert.NotEqual("Maple-Leaf-42", ls_Key)
    ' read back as GetPersistedData reads the file, and as PrivaDex and N06S read the key
    Dim lo_Read As clsPersisted = CType(New Xml.Serialization.XmlSerializer(GetType(clsPersisted)).Deserialize(New StringReader(ls_Cfg)), clsPersisted)
    Assert.Equal("Maple-Leaf-42", lo_Read.SQLPassword)
    Assert.Equal("Maple-Leaf-42", cGenB.UnprotectString(ls_Key))
  End Sub

End Class
