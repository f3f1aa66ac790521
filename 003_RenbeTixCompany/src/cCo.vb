Public Class cCo


  ' *******************************************************************************************************
  ' *
  ' *   Getting preference settings from aCoSetting
  ' *
  Public Function GetSetting(ByVal as_Section As String, ByVal as_Key As String, ByVal as_DefaultValue As String) As String
    Dim ls_Value As String

    Try
      mo_Cmd.CommandText = "SELECT [Value] FROM aCoSetting WHERE [Section] = '" & SqlText(as_Section) & "' AND [Key] = '" & SqlText(as_Key) & "';"
      ' A NULL Value cannot convert to String and throws, so it also ends in the Catch and returns
      ' the default.
      ls_Value = mo_Cmd.ExecuteScalar

      ' ExecuteScalar returns Nothing when no row matches; a stored empty string is returned as is
      ' and so overrides the default.
      If ls_Value Is Nothing Then
        Return as_DefaultValue
      ElseIf ls_Value = "" Then
        Return ""
      Else
        Return ls_Value
      End If      '-- If ls_Value Is Nothing Then
    Catch ex As Exception
      ' Any failure, including an unset command, yields the default instead of an error.
      Return as_DefaultValue
    End Try      '-- Try
  End Function      '-- Public Function GetSetting

  ' *******************************************************************************************************
  ' *
  ' *   Saving preference settings to aCoSetting
  ' *
  Public Sub SaveSetting(ByVal as_Section As String, ByVal as_Key As String, ByVal as_Value As String)
    Dim li_Exists As Integer
    Dim ls_Value As String

    '-- Handle the single quotes in the string 
    ls_Value = as_Value
    ' as_Value must not be Nothing, since IndexOf is called on it.
    If ls_Value.IndexOf("'") <> -1 Then
      ls_Value = Support.cGen.DblApostrophe(as_Value)
    End If      '-- If ls_Value.IndexOf("'") <> -1 Then

    '-- Check if the section/key exists in the table, then do an update or insert new row
    mo_Cmd.CommandText = "SELECT Id FROM aCoSetting WHERE [Section] = '" & SqlText(as_Section) & "' AND [Key] = '" & SqlText(as_Key) & "';"
    ' With no matching row the Nothing result converts to 0 and leads to an insert; with duplicate
    ' rows only the first returned Id is updated.
    li_Exists = Cmd.ExecuteScalar
    If li_Exists > 0 Then
      mo_Cmd.CommandText = "UPDATE aCoSetting SET [Value] = '" & ls_Value & "' WHERE Id =" & li_Exists
    Else
      mo_Cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES ('" & SqlText(as_Section) & "', '" & SqlText(as_Key) & "', '" & ls_Value & "')"
    End If      '-- If li_Exists > 0 Then
    ' Errors here are not caught and reach the caller.
    mo_Cmd.ExecuteNonQuery()
  End Sub      '-- Public Sub SaveSetting

  ' *******************************************************************************************************
  ' *
  ' *   Doubling the single quotes of a text used in SQL
  ' *
  Private Function SqlText(ByVal as_Text As String) As String
    If as_Text Is Nothing Then
      Return ""
    End If
    ' Example: O'Brien becomes O''Brien. Nothing becomes "", so a missing section or key matches
    ' ''.
    Return as_Text.Replace("'", "''")
  End Function      '-- Private Function SqlText

  ' *******************************************************************************************************
  ' *
  ' *   Properties
  ' *
  Public Property Name() As String
    Get
      Return ms_Name
    End Get

    Set(ByVal Value As String)
      ms_Name = Value
    End Set
  End Property   

  ''' <summary>
  ''' Must be set to a command with an open connection before GetSetting or SaveSetting is called.
  ''' </summary>
  Public Property Cmd() As OleDb.OleDbCommand
    Get
      Return mo_Cmd
    End Get

    Set(ByVal Value As OleDb.OleDbCommand)
      mo_Cmd = Value
    End Set
  End Property   

  Public Property NameFormat() As Support.cEnum.FormatName
    Get
      Return me_NameFormat
    End Get

    Set(ByVal Value As Support.cEnum.FormatName)
      me_NameFormat = Value
    End Set
  End Property   

  Public Property DateFormat() As String
    Get
      Return ms_DateFormat
    End Get

    Set(ByVal Value As String)
      ms_DateFormat = Value
    End Set
  End Property   


  ' *******************************************************************************************************
  ' *
  ' *   Private variables 
  ' *
  Private ms_Name As String     '-- Company name 
  Private mo_Cmd As OleDb.OleDbCommand     '-- Company database command 
  Private ms_DateFormat As String     '-- Date format string 
  Private me_NameFormat As Support.cEnum.FormatName     '-- Name format

  ' *******************************************************************************************************
  ' *
  ' *   The open company: opening its database (a Jet file, or a SQL Server database on the server
  ' *   of the common database) through its entry in the common database's aCompany table
  ' *
  Public Sub New()
  End Sub

  Public Sub New(ByVal ao_CmnCNN As OleDb.OleDbConnection, ByVal ae_Provider As Support.cEnumB.Provider)
    mo_CmnCNN = ao_CmnCNN
    me_Provider = ae_Provider
  End Sub

  ''' <summary>
  ''' ao_SQLSetup is a RenbeTix.Database.cSQLSetup (ServerName, PasswordOption, UserName, Password);
  ''' it is read late bound because that project stands above this one.
  ''' </summary>
  Public Sub New(ByVal ao_CmnCNN As OleDb.OleDbConnection, ByVal ae_Provider As Support.cEnumB.Provider, ByVal ao_SQLSetup As Object)
    Me.New(ao_CmnCNN, ae_Provider)
    If ao_SQLSetup IsNot Nothing Then
      SetSQL(ao_SQLSetup.ServerName, ao_SQLSetup.PasswordOption, ao_SQLSetup.UserName, ao_SQLSetup.Password)
    End If
  End Sub

  Public Sub New(ByVal ao_CmnCNN As OleDb.OleDbConnection, ByVal ae_Provider As Support.cEnumB.Provider, _
                 ByVal as_Server As String, ByVal ab_PasswordOption As Boolean, ByVal as_UserName As String, ByVal as_Password As String)
    Me.New(ao_CmnCNN, ae_Provider)
    SetSQL(as_Server, ab_PasswordOption, as_UserName, as_Password)
  End Sub

  ''' <summary>
  ''' The server settings are kept for the whole program, so the shared GetName and GetGUID can reach
  ''' a SQL Server database by its name too.
  ''' </summary>
  Private Shared Sub SetSQL(ByVal as_Server As String, ByVal ab_PasswordOption As Boolean, ByVal as_UserName As String, ByVal as_Password As String)
    ms_SQLServer = as_Server
    mb_SQLPasswordOption = ab_PasswordOption
    ms_SQLUserName = as_UserName
    ms_SQLPassword = as_Password
  End Sub

  Private Shared Function IsSQL(ByVal ae_Provider As Support.cEnumB.Provider) As Boolean
    Select Case ae_Provider
      Case Support.cEnumB.Provider.SQL, Support.cEnumB.Provider.SQLOLEDB, Support.cEnumB.Provider.SQLOLEDB_1, _
           Support.cEnumB.Provider.SQLServer, Support.cEnumB.Provider.SQLProvider, Support.cEnumB.Provider.MSSQL
        Return True
      Case Else
        Return False
    End Select
  End Function

  ''' <summary>
  ''' A Jet file spec gives a Jet connection; a SQL Server database name gives a connection to that
  ''' database on the server of the common database.
  ''' </summary>
  Private Shared Function ConnectionString(ByVal ab_SQL As Boolean, ByVal as_Database As String) As String
    If ab_SQL Then
      If mb_SQLPasswordOption Then
        Return "Provider=SQLOLEDB.1;Persist Security Info=False;Integrated Security=SSPI;" & _
               "Data Source=" & ms_SQLServer & ";Initial Catalog = " & as_Database
      Else
        Return "Provider=SQLOLEDB.1;Persist Security Info=False;" & _
               "User ID=""" & Replace(ms_SQLUserName, """", """""") & """;Password=""" & Replace(ms_SQLPassword, """", """""") & """;" & _
               "Data Source=" & ms_SQLServer & ";Initial Catalog = " & as_Database
      End If
    Else
      Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & as_Database
    End If
  End Function

  ''' <summary>
  ''' Opens the company listed in aCompany under this Id.
  ''' </summary>
  Public Function Open(ByVal ai_Id As Integer) As Boolean
    Return OpenListed("SELECT Id, FileSpec FROM aCompany WHERE Id = ?", ai_Id, "")
  End Function

  ''' <summary>
  ''' Opens the company in this file (Jet) or database (SQL Server); its Id is that of its entry in
  ''' aCompany, 0 when it is not listed.
  ''' </summary>
  Public Function Open(ByVal as_FileSpec As String) As Boolean
    mi_Id = 0
    Try
      Dim lb_Opened As Boolean = OpenCommon()
      Try
        Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Id FROM aCompany WHERE FileSpec = ?", mo_CmnCNN)
        lo_Cmd.Parameters.AddWithValue("@FileSpec", as_FileSpec)
        Dim lo_Id As Object = lo_Cmd.ExecuteScalar()
        If lo_Id IsNot Nothing AndAlso Not IsDBNull(lo_Id) Then mi_Id = CInt(lo_Id)
      Finally
        If lb_Opened Then mo_CmnCNN.Close()
      End Try
    Catch ex As Exception
      ' Without the common database the company still opens, with Id 0.
    End Try
    Return OpenDatabase(as_FileSpec)
  End Function

  ''' <summary>
  ''' Opens the first company in aCompany (in list order) with this name, or, without an exact
  ''' match, whose name begins with it.
  ''' </summary>
  Public Function Open(ByVal as_Name As String, ByVal ab_ExactMatch As Boolean) As Boolean
    If ab_ExactMatch Then
      Return OpenListed("SELECT Id, FileSpec FROM aCompany WHERE Name = ? ORDER BY ListPosition", Nothing, as_Name)
    Else
      Return OpenListed("SELECT Id, FileSpec FROM aCompany WHERE Name LIKE ? ORDER BY ListPosition", Nothing, as_Name & "%")
    End If
  End Function

  Private Function OpenListed(ByVal as_Sql As String, ByVal ao_Value As Object, ByVal as_Value As String) As Boolean
    Dim ls_FileSpec As String = ""
    Dim li_Id As Integer = 0

    Try
      Dim lb_Opened As Boolean = OpenCommon()
      Try
        Dim lo_Cmd As New OleDb.OleDbCommand(as_Sql, mo_CmnCNN)
        If ao_Value Is Nothing Then
          lo_Cmd.Parameters.AddWithValue("@Value", as_Value)
        Else
          lo_Cmd.Parameters.AddWithValue("@Value", ao_Value)
        End If
        Dim lo_DR As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader()
        If lo_DR.Read() Then
          li_Id = CInt(lo_DR("Id"))
          If Not IsDBNull(lo_DR("FileSpec")) Then ls_FileSpec = CStr(lo_DR("FileSpec"))
        End If
        lo_DR.Close()
      Finally
        If lb_Opened Then mo_CmnCNN.Close()
      End Try
    Catch ex As Exception
      Return False
    End Try
    If ls_FileSpec = "" Then Return False
    mi_Id = li_Id
    Return OpenDatabase(ls_FileSpec)
  End Function

  ''' <summary>
  ''' The company connection stays open until Close; Cmd, Command and Connection work on it.
  ''' </summary>
  Private Function OpenDatabase(ByVal as_FileSpec As String) As Boolean
    Dim lb_SQL As Boolean = IsSQL(me_Provider)

    If Not lb_SQL AndAlso Not IO.File.Exists(as_FileSpec) Then Return False
    Try
      mo_Connection = New OleDb.OleDbConnection(ConnectionString(lb_SQL, as_FileSpec))
      mo_Connection.Open()
    Catch ex As Exception
      mo_Connection = Nothing
      Return False
    End Try
    mo_Cmd = New OleDb.OleDbCommand
    mo_Cmd.Connection = mo_Connection
    ms_Database = as_FileSpec
    mb_IsOpen = True

    ' In-memory copies of the settings the program reads most; the setup forms update them when
    ' they save the settings.
    ms_Name = GetSetting("Identification", "Name", "")
    ms_DateFormat = GetSetting("Settings", "Date Format", "MM/dd/yyyy")
    me_NameFormat = CType(CInt(Val(GetSetting("Settings", "Name Format", CStr(CInt(Support.cEnum.FormatName.First_Middle_Last))))), Support.cEnum.FormatName)
    mb_UseEmGroups = IsTrue(GetSetting("Em Groups", "Use Groups", "0"))
    mb_UseRcGroups = IsTrue(GetSetting("Rc Groups", "Use Groups", "0"))
    For li_Index As Integer = 0 To 7
      ms_GroupName(li_Index) = GetSetting("Em Groups", "Group " & li_Index, "")
      ms_RcGroup(li_Index) = GetSetting("Rc Groups", "Group " & li_Index, "")
    Next
    Return True
  End Function

  ''' <summary>
  ''' Flags are stored as "True"/"False" or as a number ("-1", "0").
  ''' </summary>
  Private Shared Function IsTrue(ByVal as_Value As String) As Boolean
    Return as_Value.Trim.ToUpper = "TRUE" OrElse Val(as_Value) <> 0
  End Function

  ''' <summary>
  ''' Closes the company database. With ab_Compact the company is flagged in aCompany, so the
  ''' launcher compacts its database at the next start.
  ''' </summary>
  Public Sub Close(Optional ByVal ab_Compact As Boolean = False)
    If ab_Compact AndAlso mi_Id <> 0 Then
      ExecuteCommon("UPDATE aCompany SET Compact = 1 WHERE Id = ?", mi_Id)
    End If
    If mo_Connection IsNot Nothing AndAlso mo_Connection.State <> ConnectionState.Closed Then
      mo_Connection.Close()
    End If
    mb_IsOpen = False
  End Sub

  ' *******************************************************************************************************
  ' *
  ' *   The company's entry in the common database (aCompany)
  ' *
  Public Sub SaveName(ByVal as_Name As String, ByVal ae_Status As Support.cEnum.Status, ByVal ao_CmnCNN As OleDb.OleDbConnection)
    mo_CmnCNN = ao_CmnCNN
    ExecuteCommon("UPDATE aCompany SET Name = ?, Status = ? WHERE Id = ?", as_Name, CInt(ae_Status), mi_Id)
  End Sub

  ''' <summary>
  ''' Stores in aCompany whether employee groups (payroll mode) or recipient groups (Form 1099
  ''' mode) are used, where the permissions read it.
  ''' </summary>
  Public Sub SaveGroupsOption(ByVal ao_CmnCNN As OleDb.OleDbConnection, ByVal ae_Mode As Support.cEnum.ProgramMode, ByVal ab_UseGroups As Boolean)
    mo_CmnCNN = ao_CmnCNN
    Select Case ae_Mode
      Case Support.cEnum.ProgramMode.Form1099, Support.cEnum.ProgramMode.Rc, Support.cEnum.ProgramMode.CH, _
           Support.cEnum.ProgramMode.Company, Support.cEnum.ProgramMode.Recipient, Support.cEnum.ProgramMode.RecipientMISC
        ExecuteCommon("UPDATE aCompany SET UseRcGroups = ? WHERE Id = ?", ab_UseGroups, mi_Id)
      Case Else
        ExecuteCommon("UPDATE aCompany SET UseEmGroups = ? WHERE Id = ?", ab_UseGroups, mi_Id)
    End Select
  End Sub

  ''' <summary>
  ''' Lists a company in the common database, or renames and reactivates the entry that already
  ''' holds this file spec.
  ''' </summary>
  Public Shared Sub AddToCmn(ByVal as_Name As String, ByVal as_FileSpec As String, ByVal ai_ListPosition As Integer, ByVal ao_CmnCNN As OleDb.OleDbConnection)
    Dim lb_Opened As Boolean = OpenConnection(ao_CmnCNN)
    Try
      Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Id FROM aCompany WHERE FileSpec = ?", ao_CmnCNN)
      lo_Cmd.Parameters.AddWithValue("@FileSpec", as_FileSpec)
      Dim lo_Id As Object = lo_Cmd.ExecuteScalar()
      lo_Cmd.Parameters.Clear()
      If lo_Id IsNot Nothing AndAlso Not IsDBNull(lo_Id) Then
        lo_Cmd.CommandText = "UPDATE aCompany SET Name = ?, Status = ? WHERE Id = ?"
        lo_Cmd.Parameters.AddWithValue("@Name", as_Name)
        lo_Cmd.Parameters.AddWithValue("@Status", CInt(Support.cEnum.Status.Active))
        lo_Cmd.Parameters.AddWithValue("@Id", CInt(lo_Id))
      Else
        lo_Cmd.CommandText = "INSERT INTO aCompany (ListPosition, Status, Name, UseEmGroups, UseRcGroups, IdDDOriginator, " & _
                             "DDInclude, MMInclude, FileSpec, OldFileSpec, AddedThisYear, Compact) " & _
                             "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        lo_Cmd.Parameters.AddWithValue("@ListPosition", ai_ListPosition)
        lo_Cmd.Parameters.AddWithValue("@Status", CInt(Support.cEnum.Status.Active))
        lo_Cmd.Parameters.AddWithValue("@Name", as_Name)
        lo_Cmd.Parameters.AddWithValue("@UseEmGroups", False)
        lo_Cmd.Parameters.AddWithValue("@UseRcGroups", False)
        lo_Cmd.Parameters.AddWithValue("@IdDDOriginator", 0)
        lo_Cmd.Parameters.AddWithValue("@DDInclude", False)
        lo_Cmd.Parameters.AddWithValue("@MMInclude", False)
        lo_Cmd.Parameters.AddWithValue("@FileSpec", as_FileSpec)
        lo_Cmd.Parameters.AddWithValue("@OldFileSpec", "")
        lo_Cmd.Parameters.AddWithValue("@AddedThisYear", True)
        lo_Cmd.Parameters.AddWithValue("@Compact", False)
      End If
      lo_Cmd.ExecuteNonQuery()
    Finally
      If lb_Opened Then ao_CmnCNN.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Takes the company with this file spec (Jet) or database name (SQL Server) off the list.
  ''' </summary>
  Public Shared Sub RemoveFromCmn(ByVal as_FileSpec As String, ByVal ao_CmnCNN As OleDb.OleDbConnection)
    Dim lb_Opened As Boolean = OpenConnection(ao_CmnCNN)
    Try
      Dim lo_Cmd As New OleDb.OleDbCommand("DELETE FROM aCompany WHERE FileSpec = ?", ao_CmnCNN)
      lo_Cmd.Parameters.AddWithValue("@FileSpec", as_FileSpec)
      lo_Cmd.ExecuteNonQuery()
    Finally
      If lb_Opened Then ao_CmnCNN.Close()
    End Try
  End Sub

  ''' <summary>
  ''' The name under which the company is listed; "" when no entry has this Id.
  ''' </summary>
  Public Shared Function GetName(ByVal ai_Id As Integer, ByVal ao_CmnCNN As OleDb.OleDbConnection) As String
    Try
      Dim lb_Opened As Boolean = OpenConnection(ao_CmnCNN)
      Try
        Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Name FROM aCompany WHERE Id = ?", ao_CmnCNN)
        lo_Cmd.Parameters.AddWithValue("@Id", ai_Id)
        Dim lo_Name As Object = lo_Cmd.ExecuteScalar()
        If lo_Name Is Nothing OrElse IsDBNull(lo_Name) Then Return ""
        Return CStr(lo_Name)
      Finally
        If lb_Opened Then ao_CmnCNN.Close()
      End Try
    Catch ex As Exception
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' The company name stored in a company file (Jet) or database (SQL Server); "" when it cannot be
  ''' opened or holds no company data.
  ''' </summary>
  Public Shared Function GetName(ByVal as_FileSpec As String) As String
    Return ReadIdentification(as_FileSpec, "Name", "")
  End Function

  ''' <summary>
  ''' The GUID of the program copy the company data belongs to, "UNLOCKED" when it belongs to none.
  ''' ab_File: as_FileSpec names a Jet file, not a SQL Server database.
  ''' </summary>
  Public Shared Function GetGUID(ByVal as_FileSpec As String, ByVal ab_File As Boolean) As String
    Dim ls_GUID As String

    If ab_File AndAlso Not IO.File.Exists(as_FileSpec) Then Return ""
    ls_GUID = ReadIdentification(as_FileSpec, "GUID", "")
    If ls_GUID = "" Then Return "UNLOCKED"
    Return ls_GUID
  End Function

  Private Shared Function ReadIdentification(ByVal as_FileSpec As String, ByVal as_Key As String, ByVal as_Default As String) As String
    Dim lb_SQL As Boolean = Not IO.File.Exists(as_FileSpec)
    Dim lo_CNN As OleDb.OleDbConnection

    If lb_SQL AndAlso (ms_SQLServer = "" Or as_FileSpec = "") Then Return as_Default
    lo_CNN = New OleDb.OleDbConnection(ConnectionString(lb_SQL, as_FileSpec))
    Try
      lo_CNN.Open()
      Dim lo_Cmd As New OleDb.OleDbCommand("SELECT [Value] FROM aCoSetting WHERE [Section] = ? AND [Key] = ?", lo_CNN)
      lo_Cmd.Parameters.AddWithValue("@Section", "Identification")
      lo_Cmd.Parameters.AddWithValue("@Key", as_Key)
      Dim lo_Value As Object = lo_Cmd.ExecuteScalar()
      If lo_Value Is Nothing OrElse IsDBNull(lo_Value) Then Return as_Default
      Return CStr(lo_Value)
    Catch ex As Exception
      Return as_Default
    Finally
      If lo_CNN.State <> ConnectionState.Closed Then lo_CNN.Close()
    End Try
  End Function

  ''' <summary>
  ''' The common connection is handed over closed; it is opened for the call and closed again.
  ''' </summary>
  Private Shared Function OpenConnection(ByVal ao_CNN As OleDb.OleDbConnection) As Boolean
    If ao_CNN.State = ConnectionState.Closed Then
      ao_CNN.Open()
      Return True
    End If
    Return False
  End Function

  Private Function OpenCommon() As Boolean
    Return OpenConnection(mo_CmnCNN)
  End Function

  Private Sub ExecuteCommon(ByVal as_Sql As String, ByVal ParamArray ao_Values() As Object)
    Dim lb_Opened As Boolean = OpenCommon()
    Try
      Dim lo_Cmd As New OleDb.OleDbCommand(as_Sql, mo_CmnCNN)
      For li_Index As Integer = 0 To ao_Values.GetUpperBound(0)
        lo_Cmd.Parameters.AddWithValue("@P" & li_Index, ao_Values(li_Index))
      Next
      lo_Cmd.ExecuteNonQuery()
    Finally
      If lb_Opened Then mo_CmnCNN.Close()
    End Try
  End Sub

  ' *******************************************************************************************************
  ' *
  ' *   Settings of the open company: year dependent (aCoSettingYear), memos (aCoMemo)
  ' *
  Public Function GetSettingYear(ByVal as_Section As String, ByVal as_Key As String, ByVal as_DefaultValue As String) As String
    Return GetValue("aCoSettingYear", as_Section, as_Key, as_DefaultValue)
  End Function

  Public Sub SaveSettingYear(ByVal as_Section As String, ByVal as_Key As String, ByVal as_Value As String)
    SaveValue("aCoSettingYear", as_Section, as_Key, as_Value)
  End Sub

  Public Function GetMemo(ByVal as_Section As String, ByVal as_Key As String, ByVal as_DefaultValue As String) As String
    Return GetValue("aCoMemo", as_Section, as_Key, as_DefaultValue)
  End Function

  Public Sub SaveMemo(ByVal as_Section As String, ByVal as_Key As String, ByVal as_Value As String)
    SaveValue("aCoMemo", as_Section, as_Key, as_Value)
  End Sub

  Public Sub DeleteSetting(ByVal as_Section As String, ByVal as_Key As String)
    Dim lo_Cmd As New OleDb.OleDbCommand("DELETE FROM aCoSetting WHERE [Section] = ? AND [Key] = ?", mo_Connection)
    lo_Cmd.Parameters.AddWithValue("@Section", as_Section)
    lo_Cmd.Parameters.AddWithValue("@Key", as_Key)
    lo_Cmd.ExecuteNonQuery()
  End Sub

  ''' <summary>
  ''' As GetSetting: a missing row or a failure gives the default, a stored empty text is returned.
  ''' </summary>
  Private Function GetValue(ByVal as_Table As String, ByVal as_Section As String, ByVal as_Key As String, ByVal as_DefaultValue As String) As String
    Try
      Dim lo_Cmd As New OleDb.OleDbCommand("SELECT [Value] FROM " & as_Table & " WHERE [Section] = ? AND [Key] = ?", mo_Connection)
      lo_Cmd.Parameters.AddWithValue("@Section", as_Section)
      lo_Cmd.Parameters.AddWithValue("@Key", as_Key)
      Dim lo_Value As Object = lo_Cmd.ExecuteScalar()
      If lo_Value Is Nothing OrElse IsDBNull(lo_Value) Then Return as_DefaultValue
      Return CStr(lo_Value)
    Catch ex As Exception
      Return as_DefaultValue
    End Try
  End Function

  ''' <summary>
  ''' As SaveSetting: the row of this section and key is updated, or inserted when there is none.
  ''' </summary>
  Private Sub SaveValue(ByVal as_Table As String, ByVal as_Section As String, ByVal as_Key As String, ByVal as_Value As String)
    Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Id FROM " & as_Table & " WHERE [Section] = ? AND [Key] = ?", mo_Connection)
    lo_Cmd.Parameters.AddWithValue("@Section", as_Section)
    lo_Cmd.Parameters.AddWithValue("@Key", as_Key)
    Dim lo_Id As Object = lo_Cmd.ExecuteScalar()
    lo_Cmd.Parameters.Clear()
    If lo_Id IsNot Nothing AndAlso Not IsDBNull(lo_Id) Then
      lo_Cmd.CommandText = "UPDATE " & as_Table & " SET [Value] = ? WHERE Id = ?"
      lo_Cmd.Parameters.AddWithValue("@Value", as_Value)
      lo_Cmd.Parameters.AddWithValue("@Id", CInt(lo_Id))
    Else
      lo_Cmd.CommandText = "INSERT INTO " & as_Table & " ([Section], [Key], [Value]) VALUES (?, ?, ?)"
      lo_Cmd.Parameters.AddWithValue("@Section", as_Section)
      lo_Cmd.Parameters.AddWithValue("@Key", as_Key)
      lo_Cmd.Parameters.AddWithValue("@Value", as_Value)
    End If
    lo_Cmd.ExecuteNonQuery()
  End Sub

  ''' <summary>
  ''' Adds a state to the company's list of taxation states (aCoState).
  ''' </summary>
  Public Sub AddState(ByVal as_State As String)
    Dim lo_Cmd As New OleDb.OleDbCommand("INSERT INTO aCoState (Status, Abbreviation, AccountUI, AccountWH, Round, MustRound) " & _
                                         "VALUES (?, ?, ?, ?, ?, ?)", mo_Connection)
    lo_Cmd.Parameters.AddWithValue("@Status", CInt(Support.cEnum.Status.Active))
    lo_Cmd.Parameters.AddWithValue("@Abbreviation", as_State)
    lo_Cmd.Parameters.AddWithValue("@AccountUI", "")
    lo_Cmd.Parameters.AddWithValue("@AccountWH", "")
    lo_Cmd.Parameters.AddWithValue("@Round", False)
    lo_Cmd.Parameters.AddWithValue("@MustRound", False)
    lo_Cmd.ExecuteNonQuery()
  End Sub

  ' *******************************************************************************************************
  ' *
  ' *   Properties of the open company
  ' *
  Public ReadOnly Property IsOpen() As Boolean
    Get
      Return mb_IsOpen
    End Get
  End Property

  ''' <summary>
  ''' The Id of the company's entry in aCompany.
  ''' </summary>
  Public ReadOnly Property Id() As Integer
    Get
      Return mi_Id
    End Get
  End Property

  ''' <summary>
  ''' The file spec (Jet) or database name (SQL Server) the company was opened from.
  ''' </summary>
  Public ReadOnly Property Database() As String
    Get
      Return ms_Database
    End Get
  End Property

  Public ReadOnly Property Connection() As OleDb.OleDbConnection
    Get
      Return mo_Connection
    End Get
  End Property

  Public ReadOnly Property Command() As OleDb.OleDbCommand
    Get
      Return mo_Cmd
    End Get
  End Property

  ''' <summary>
  ''' Read from the "Address" settings each time, so a saved change shows at once.
  ''' </summary>
  Public ReadOnly Property Address() As Support.cAddress
    Get
      Dim lo_Address As New Support.cAddress

      lo_Address.Street1 = GetSetting("Address", "Street1", "")
      lo_Address.Street2 = GetSetting("Address", "Street2", "")
      lo_Address.City = GetSetting("Address", "City", "")
      lo_Address.State = GetSetting("Address", "State", "")
      lo_Address.PostalCode = GetSetting("Address", "Postal Code", "")
      lo_Address.IncludeCountry = IsTrue(GetSetting("Address", "Include Country", "0"))
      lo_Address.Country = GetSetting("Address", "Country", "")
      lo_Address.UseCountryCode = IsTrue(GetSetting("Address", "Not in U.S.", "0"))
      lo_Address.Province = GetSetting("Address", "Province", "")
      lo_Address.CountryCode = GetSetting("Address", "Country Code", "")
      Return lo_Address
    End Get
  End Property

  Public Property UseEmGroups() As Boolean
    Get
      Return mb_UseEmGroups
    End Get
    Set(ByVal Value As Boolean)
      mb_UseEmGroups = Value
    End Set
  End Property

  Public Property UseRcGroups() As Boolean
    Get
      Return mb_UseRcGroups
    End Get
    Set(ByVal Value As Boolean)
      mb_UseRcGroups = Value
    End Set
  End Property

  ''' <summary>
  ''' Names of the eight employee groups (0 to 7); the company itself indexes them.
  ''' </summary>
  Default Public Property GroupName(ByVal ai_Index As Integer) As String
    Get
      Return ms_GroupName(ai_Index)
    End Get
    Set(ByVal Value As String)
      ms_GroupName(ai_Index) = Value
    End Set
  End Property

  Public ReadOnly Property EmpGroup(ByVal ai_Index As Integer) As String
    Get
      Return ms_GroupName(ai_Index)
    End Get
  End Property

  ''' <summary>
  ''' Names of the eight recipient groups (0 to 7).
  ''' </summary>
  Public Property RcGroup(ByVal ai_Index As Integer) As String
    Get
      Return ms_RcGroup(ai_Index)
    End Get
    Set(ByVal Value As String)
      ms_RcGroup(ai_Index) = Value
    End Set
  End Property

  Private mo_CmnCNN As OleDb.OleDbConnection     '-- Common database connection
  Private me_Provider As Support.cEnumB.Provider = Support.cEnumB.Provider.JET
  Private mo_Connection As OleDb.OleDbConnection     '-- Company database connection
  Private mi_Id As Integer     '-- Id in aCompany
  Private ms_Database As String = ""     '-- File spec or database name
  Private mb_IsOpen As Boolean
  Private mb_UseEmGroups As Boolean
  Private mb_UseRcGroups As Boolean
  Private ms_GroupName(7) As String
  Private ms_RcGroup(7) As String
  Private Shared ms_SQLServer As String = ""
  Private Shared mb_SQLPasswordOption As Boolean = True
  Private Shared ms_SQLUserName As String = ""
  Private Shared ms_SQLPassword As String = ""


End Class      '-- Public Class cCo
