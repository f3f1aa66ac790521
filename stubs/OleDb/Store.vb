' Part of the stand-in for System.Data.OleDb: where the databases live and how values cross between the program and
' SQLite. A Jet "Data Source" is a SQLite file at that path. A SQL Server connection (SQLOLEDB) maps server + catalog
' to <folder>/<server>/<catalog>.sqlite, where <folder> is the environment variable RENBETIX_SQL_FOLDER or, without
' it, the folder of the running programs; a connection without a catalog uses the server's "master" file.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Friend Enum ProviderKind
        Jet
        SqlServer
    End Enum

    ''' <summary>What a connection string points at.</summary>
    Friend NotInheritable Class StoreTarget
        Public Kind As ProviderKind
        Public FilePath As String
        Public ServerFolder As String
        Public ServerName As String
        Public Catalog As String
        Public ProviderName As String
    End Class

    Friend Module Store

        Public Const SqlFolderVariable As String = "RENBETIX_SQL_FOLDER"
        Public Const SqlFileExtension As String = ".sqlite"

        Private ReadOnly mo_OpenFiles As New Dictionary(Of String, Integer)(StringComparer.Ordinal)

        Public Function IsWindows() As Boolean
            Return Path.DirectorySeparatorChar = "\"c
        End Function

        ''' <summary>Splits "key=value;key=value" into a case-insensitive table (keys and values trimmed, quotes removed).</summary>
        Public Function ParseConnectionString(ByVal as_Cs As String) As Dictionary(Of String, String)
            Dim lo_Result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If as_Cs Is Nothing Then Return lo_Result
            For Each ls_Part As String In as_Cs.Split(";"c)
                Dim li_Eq As Integer = ls_Part.IndexOf("="c)
                If li_Eq <= 0 Then Continue For
                Dim ls_Key As String = Regex.Replace(ls_Part.Substring(0, li_Eq).Trim(), "\s+", " ")
                Dim ls_Value As String = ls_Part.Substring(li_Eq + 1).Trim()
                If ls_Value.Length >= 2 AndAlso ((ls_Value.StartsWith("""") AndAlso ls_Value.EndsWith("""")) OrElse
                                                 (ls_Value.StartsWith("'") AndAlso ls_Value.EndsWith("'"))) Then
                    ls_Value = ls_Value.Substring(1, ls_Value.Length - 2)
                End If
                lo_Result(ls_Key) = ls_Value
            Next
            Return lo_Result
        End Function

        Private Function Lookup(ByVal ao_Cs As Dictionary(Of String, String), ParamArray ByVal as_Keys() As String) As String
            For Each ls_Key As String In as_Keys
                Dim ls_Value As String = Nothing
                If ao_Cs.TryGetValue(ls_Key, ls_Value) AndAlso ls_Value <> "" Then Return ls_Value
            Next
            Return ""
        End Function

        ''' <summary>Works out the file (and for SQL Server the server folder) a connection string points at.</summary>
        Public Function Resolve(ByVal as_Cs As String) As StoreTarget
            If String.IsNullOrEmpty(as_Cs) Then
                Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            End If
            Dim lo_Cs As Dictionary(Of String, String) = ParseConnectionString(as_Cs)
            Dim ls_Provider As String = Lookup(lo_Cs, "Provider")
            Dim lo_Target As New StoreTarget With {.ProviderName = ls_Provider}
            If ls_Provider = "" Then
                Throw New ArgumentException("An OLE DB Provider was not specified in the ConnectionString.  An example would be, 'Provider=SQLOLEDB;'.")
            End If
            Dim ls_P As String = ls_Provider.ToUpperInvariant()
            If ls_P.StartsWith("MICROSOFT.JET.OLEDB") OrElse ls_P.StartsWith("MICROSOFT.ACE.OLEDB") Then
                lo_Target.Kind = ProviderKind.Jet
                Dim ls_File As String = Lookup(lo_Cs, "Data Source", "DataSource", "DBQ")
                If ls_File = "" Then
                    Throw New OleDbException("Could not find file ''.", OleDbException.E_FAIL)
                End If
                lo_Target.FilePath = LocalPath(ls_File)
            ElseIf ls_P.StartsWith("SQLOLEDB") OrElse ls_P.StartsWith("SQLNCLI") OrElse ls_P.StartsWith("MSOLEDBSQL") Then
                lo_Target.Kind = ProviderKind.SqlServer
                Dim ls_Server As String = Lookup(lo_Cs, "Data Source", "Server", "Address", "Addr", "Network Address")
                If ls_Server = "" Then ls_Server = "(local)"
                lo_Target.ServerName = ls_Server
                lo_Target.ServerFolder = ServerFolder(ls_Server)
                lo_Target.Catalog = Lookup(lo_Cs, "Initial Catalog", "Database")
                If lo_Target.Catalog = "" Then
                    lo_Target.FilePath = DatabaseFile(lo_Target.ServerFolder, "master", True)
                Else
                    lo_Target.FilePath = DatabaseFile(lo_Target.ServerFolder, lo_Target.Catalog, False)
                End If
            Else
                Throw New InvalidOperationException("The '" & ls_Provider & "' provider is not registered on the local machine.")
            End If
            Return lo_Target
        End Function

        ''' <summary>A path as written by the program (backslashes, any case) as a path of this machine.</summary>
        Public Function LocalPath(ByVal as_Path As String) As String
            Dim ls_Path As String = as_Path.Trim()
            If Not IsWindows() Then ls_Path = ls_Path.Replace("\"c, "/"c)
            ls_Path = Path.GetFullPath(ls_Path)
            If File.Exists(ls_Path) OrElse Directory.Exists(ls_Path) OrElse IsWindows() Then Return ls_Path
            ' Windows paths ignore case: look each part up without it.
            Dim ls_Parts() As String = ls_Path.Split("/"c)
            Dim ls_Current As String = "/"
            For li_I As Integer = 1 To ls_Parts.Length - 1
                If ls_Parts(li_I) = "" Then Continue For
                Dim ls_Next As String = Path.Combine(ls_Current, ls_Parts(li_I))
                If Not File.Exists(ls_Next) AndAlso Not Directory.Exists(ls_Next) AndAlso Directory.Exists(ls_Current) Then
                    For Each ls_Entry As String In Directory.GetFileSystemEntries(ls_Current)
                        If String.Equals(Path.GetFileName(ls_Entry), ls_Parts(li_I), StringComparison.OrdinalIgnoreCase) Then
                            ls_Next = ls_Entry
                            Exit For
                        End If
                    Next
                End If
                ls_Current = ls_Next
            Next
            Return ls_Current
        End Function

        ''' <summary>The folder that holds the "SQL Server" databases: the setting, else the programs' folder.</summary>
        Public Function SqlFolder() As String
            Dim ls_Folder As String = Environment.GetEnvironmentVariable(SqlFolderVariable)
            If String.IsNullOrEmpty(ls_Folder) Then ls_Folder = AppDomain.CurrentDomain.BaseDirectory
            Return Path.GetFullPath(ls_Folder)
        End Function

        Public Function ServerFolder(ByVal as_Server As String) As String
            Dim lo_Name As New StringBuilder()
            For Each lc As Char In as_Server.Trim()
                If Array.IndexOf(Path.GetInvalidFileNameChars(), lc) >= 0 OrElse lc = "\"c OrElse lc = "/"c OrElse lc = ":"c Then
                    lo_Name.Append("_"c)
                Else
                    lo_Name.Append(lc)
                End If
            Next
            Dim ls_Root As String = SqlFolder()
            Dim ls_Folder As String = Path.Combine(ls_Root, lo_Name.ToString())
            If Directory.Exists(ls_Root) AndAlso Not Directory.Exists(ls_Folder) Then
                For Each ls_Dir As String In Directory.GetDirectories(ls_Root)
                    If String.Equals(Path.GetFileName(ls_Dir), lo_Name.ToString(), StringComparison.OrdinalIgnoreCase) Then Return ls_Dir
                Next
            End If
            Return ls_Folder
        End Function

        ''' <summary>The file of database as_Name on a server (names ignore case, as on SQL Server).</summary>
        Public Function DatabaseFile(ByVal as_ServerFolder As String, ByVal as_Name As String, ByVal ab_Create As Boolean) As String
            Dim ls_Existing As String = FindDatabase(as_ServerFolder, as_Name)
            If ls_Existing IsNot Nothing Then Return ls_Existing
            Dim ls_File As String = Path.Combine(as_ServerFolder, as_Name & SqlFileExtension)
            If ab_Create Then
                Directory.CreateDirectory(as_ServerFolder)
                If Not File.Exists(ls_File) Then File.WriteAllBytes(ls_File, New Byte() {})
            End If
            Return ls_File
        End Function

        Public Function FindDatabase(ByVal as_ServerFolder As String, ByVal as_Name As String) As String
            If Not Directory.Exists(as_ServerFolder) Then Return Nothing
            For Each ls_File As String In Directory.GetFiles(as_ServerFolder, "*" & SqlFileExtension)
                If String.Equals(Path.GetFileNameWithoutExtension(ls_File), as_Name, StringComparison.OrdinalIgnoreCase) Then Return ls_File
            Next
            Return Nothing
        End Function

        Public Function ListDatabases(ByVal as_ServerFolder As String) As List(Of String)
            Dim lo_Result As New List(Of String)
            If Directory.Exists(as_ServerFolder) Then
                For Each ls_File As String In Directory.GetFiles(as_ServerFolder, "*" & SqlFileExtension)
                    lo_Result.Add(ls_File)
                Next
            End If
            lo_Result.Sort(StringComparer.OrdinalIgnoreCase)
            Return lo_Result
        End Function

        ''' <summary>Opens SQLite on a file that must exist, with foreign keys on.</summary>
        Public Function OpenSqlite(ByVal as_File As String) As SqliteConnection
            Dim lo_Conn As New SqliteConnection("Data Source=" & as_File & ";Version=3;Pooling=False;FailIfMissing=True;Default Timeout=30")
            lo_Conn.Open()
            Using lo_Cmd As New SqliteCommand("PRAGMA foreign_keys = ON; PRAGMA synchronous = OFF;", lo_Conn)
                lo_Cmd.ExecuteNonQuery()
            End Using
            Return lo_Conn
        End Function

        Public Sub NoteOpened(ByVal as_File As String)
            SyncLock mo_OpenFiles
                Dim li_Count As Integer
                mo_OpenFiles.TryGetValue(as_File, li_Count)
                mo_OpenFiles(as_File) = li_Count + 1
            End SyncLock
        End Sub

        Public Sub NoteClosed(ByVal as_File As String)
            SyncLock mo_OpenFiles
                Dim li_Count As Integer
                If mo_OpenFiles.TryGetValue(as_File, li_Count) Then
                    If li_Count <= 1 Then mo_OpenFiles.Remove(as_File) Else mo_OpenFiles(as_File) = li_Count - 1
                End If
            End SyncLock
        End Sub

        Public Function IsInUse(ByVal as_File As String) As Boolean
            SyncLock mo_OpenFiles
                Return mo_OpenFiles.ContainsKey(as_File)
            End SyncLock
        End Function

        ' ---------------------------------------------------------------------------------------------------------
        ' Types: SQLite keeps each column's declared type; the value the program gets is typed from it, as Jet and
        ' SQL Server type it (INT -> Integer, DECIMAL/MONEY -> Decimal, DATETIME -> Date, BIT -> Boolean, ...).
        ' ---------------------------------------------------------------------------------------------------------

        ''' <summary>The .NET type of a declared column type, or Nothing when there is none (an expression).</summary>
        Public Function TypeOfDeclared(ByVal as_Declared As String) As Type
            If String.IsNullOrEmpty(as_Declared) Then Return Nothing
            Dim ls_T As String = as_Declared.Trim().ToUpperInvariant()
            Dim li_Paren As Integer = ls_T.IndexOf("("c)
            If li_Paren >= 0 Then ls_T = ls_T.Substring(0, li_Paren).Trim()
            Dim li_Space As Integer = ls_T.IndexOf(" "c)
            If li_Space >= 0 Then ls_T = ls_T.Substring(0, li_Space)
            Select Case ls_T
                Case "INT", "INTEGER", "LONG", "COUNTER", "AUTOINCREMENT", "IDENTITY", "MEDIUMINT", "INT4"
                    Return GetType(Integer)
                Case "SMALLINT", "SHORT", "INT2", "INTEGER2"
                    Return GetType(Short)
                Case "TINYINT", "BYTE", "INTEGER1"
                    Return GetType(Byte)
                Case "BIGINT", "INT8"
                    Return GetType(Long)
                Case "BIT", "YESNO", "LOGICAL", "LOGICAL1", "BOOLEAN", "BOOL"
                    Return GetType(Boolean)
                Case "DECIMAL", "DEC", "NUMERIC", "MONEY", "SMALLMONEY", "CURRENCY"
                    Return GetType(Decimal)
                Case "FLOAT", "DOUBLE", "FLOAT8", "NUMBER"
                    Return GetType(Double)
                Case "REAL", "SINGLE", "FLOAT4", "IEEESINGLE"
                    Return GetType(Single)
                Case "DATETIME", "SMALLDATETIME", "DATE", "TIME", "DATETIME2"
                    Return GetType(DateTime)
                Case "CHAR", "NCHAR", "VARCHAR", "NVARCHAR", "TEXT", "NTEXT", "MEMO", "LONGTEXT", "LONGCHAR", "STRING",
                     "CHARACTER", "NOTE", "ALPHANUMERIC", "CLOB"
                    Return GetType(String)
                Case "IMAGE", "BINARY", "VARBINARY", "LONGBINARY", "BLOB", "OLEOBJECT", "GENERAL"
                    Return GetType(Byte())
                Case "GUID", "UNIQUEIDENTIFIER"
                    Return GetType(Guid)
            End Select
            Return Nothing
        End Function

        ''' <summary>The width of a CHAR(n)/NCHAR(n) column (fixed-width text, padded with spaces), else 0.</summary>
        Public Function FixedWidth(ByVal as_Declared As String) As Integer
            If String.IsNullOrEmpty(as_Declared) Then Return 0
            Dim lo_M As Match = Regex.Match(as_Declared, "^\s*N?CHAR(ACTER)?\s*\(\s*(\d+)\s*\)", RegexOptions.IgnoreCase)
            If lo_M.Success Then Return Integer.Parse(lo_M.Groups(2).Value, CultureInfo.InvariantCulture)
            Return 0
        End Function

        Public Function IsLongType(ByVal as_Declared As String) As Boolean
            If String.IsNullOrEmpty(as_Declared) Then Return False
            Return Regex.IsMatch(as_Declared, "^\s*(TEXT|NTEXT|MEMO|LONGTEXT|LONGCHAR|NOTE|IMAGE|LONGBINARY|OLEOBJECT|GENERAL|BLOB)\b", RegexOptions.IgnoreCase) _
                AndAlso Not Regex.IsMatch(as_Declared, "^\s*TEXT\s*\(", RegexOptions.IgnoreCase)
        End Function

        Public Function OleDbTypeOf(ByVal ao_Type As Type) As OleDbType
            If ao_Type Is Nothing Then Return OleDbType.Variant
            Select Case Type.GetTypeCode(ao_Type)
                Case TypeCode.Int32 : Return OleDbType.Integer
                Case TypeCode.Int16 : Return OleDbType.SmallInt
                Case TypeCode.Byte : Return OleDbType.UnsignedTinyInt
                Case TypeCode.Int64 : Return OleDbType.BigInt
                Case TypeCode.Boolean : Return OleDbType.Boolean
                Case TypeCode.Decimal : Return OleDbType.Decimal
                Case TypeCode.Double : Return OleDbType.Double
                Case TypeCode.Single : Return OleDbType.Single
                Case TypeCode.DateTime : Return OleDbType.Date
                Case TypeCode.String : Return OleDbType.VarWChar
            End Select
            If ao_Type Is GetType(Byte()) Then Return OleDbType.VarBinary
            If ao_Type Is GetType(Guid) Then Return OleDbType.Guid
            Return OleDbType.Variant
        End Function

        Public Function TypeOfOleDb(ByVal ae_Type As OleDbType) As Type
            Select Case ae_Type
                Case OleDbType.Integer, OleDbType.UnsignedSmallInt : Return GetType(Integer)
                Case OleDbType.SmallInt, OleDbType.TinyInt : Return GetType(Short)
                Case OleDbType.UnsignedTinyInt : Return GetType(Byte)
                Case OleDbType.BigInt, OleDbType.UnsignedInt, OleDbType.UnsignedBigInt : Return GetType(Long)
                Case OleDbType.Boolean : Return GetType(Boolean)
                Case OleDbType.Currency, OleDbType.Decimal, OleDbType.Numeric, OleDbType.VarNumeric : Return GetType(Decimal)
                Case OleDbType.Double : Return GetType(Double)
                Case OleDbType.Single : Return GetType(Single)
                Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTime, OleDbType.DBTimeStamp, OleDbType.Filetime : Return GetType(DateTime)
                Case OleDbType.BSTR, OleDbType.Char, OleDbType.WChar, OleDbType.VarChar, OleDbType.VarWChar,
                     OleDbType.LongVarChar, OleDbType.LongVarWChar : Return GetType(String)
                Case OleDbType.Binary, OleDbType.VarBinary, OleDbType.LongVarBinary : Return GetType(Byte())
                Case OleDbType.Guid : Return GetType(Guid)
            End Select
            Return Nothing
        End Function

        Public Function DbTypeOf(ByVal ae_Type As OleDbType) As DbType
            Select Case ae_Type
                Case OleDbType.Integer : Return DbType.Int32
                Case OleDbType.SmallInt : Return DbType.Int16
                Case OleDbType.TinyInt : Return DbType.SByte
                Case OleDbType.UnsignedTinyInt : Return DbType.Byte
                Case OleDbType.BigInt : Return DbType.Int64
                Case OleDbType.Boolean : Return DbType.Boolean
                Case OleDbType.Currency : Return DbType.Currency
                Case OleDbType.Decimal, OleDbType.Numeric, OleDbType.VarNumeric : Return DbType.Decimal
                Case OleDbType.Double : Return DbType.Double
                Case OleDbType.Single : Return DbType.Single
                Case OleDbType.Date, OleDbType.DBTimeStamp, OleDbType.Filetime : Return DbType.DateTime
                Case OleDbType.DBDate : Return DbType.Date
                Case OleDbType.DBTime : Return DbType.Time
                Case OleDbType.Char, OleDbType.VarChar, OleDbType.LongVarChar : Return DbType.AnsiString
                Case OleDbType.BSTR, OleDbType.WChar, OleDbType.VarWChar, OleDbType.LongVarWChar : Return DbType.String
                Case OleDbType.Binary, OleDbType.VarBinary, OleDbType.LongVarBinary : Return DbType.Binary
                Case OleDbType.Guid : Return DbType.Guid
            End Select
            Return DbType.Object
        End Function

        Public Function OleDbTypeOf(ByVal ae_Type As DbType) As OleDbType
            Select Case ae_Type
                Case DbType.Int32 : Return OleDbType.Integer
                Case DbType.Int16 : Return OleDbType.SmallInt
                Case DbType.SByte : Return OleDbType.TinyInt
                Case DbType.Byte : Return OleDbType.UnsignedTinyInt
                Case DbType.Int64 : Return OleDbType.BigInt
                Case DbType.Boolean : Return OleDbType.Boolean
                Case DbType.Currency : Return OleDbType.Currency
                Case DbType.Decimal, DbType.VarNumeric : Return OleDbType.Decimal
                Case DbType.Double : Return OleDbType.Double
                Case DbType.Single : Return OleDbType.Single
                Case DbType.DateTime, DbType.DateTime2 : Return OleDbType.Date
                Case DbType.Date : Return OleDbType.DBDate
                Case DbType.Time : Return OleDbType.DBTime
                Case DbType.AnsiString, DbType.AnsiStringFixedLength : Return OleDbType.VarChar
                Case DbType.String, DbType.StringFixedLength : Return OleDbType.VarWChar
                Case DbType.Binary : Return OleDbType.VarBinary
                Case DbType.Guid : Return OleDbType.Guid
            End Select
            Return OleDbType.Variant
        End Function

        Private ReadOnly ms_DateFormats() As String = {
            "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.FFFFFFF",
            "yyyy-MM-dd HH:mm", "M/d/yyyy", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "M/d/yyyy H:mm", "M/d/yyyy h:mm tt",
            "M/d/yy", "M-d-yyyy", "yyyy/M/d", "yyyy/M/d H:mm:ss", "H:mm:ss", "h:mm:ss tt", "H:mm", "h:mm tt"}

        ''' <summary>Reads a date written as text: the stored form, the US form Jet expects, or this machine's form.</summary>
        Public Function TryParseDate(ByVal as_Text As String, ByRef ad_Date As DateTime) As Boolean
            Dim ls_Text As String = as_Text.Trim()
            If DateTime.TryParseExact(ls_Text, ms_DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, ad_Date) Then Return True
            If DateTime.TryParse(ls_Text, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, ad_Date) Then Return True
            Return DateTime.TryParse(ls_Text, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, ad_Date)
        End Function

        ''' <summary>The stored form of a date: text that sorts and compares in date order.</summary>
        Public Function DateText(ByVal ad_Date As DateTime) As String
            Return ad_Date.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        Private ReadOnly mo_IsoDate As New Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2}(\.\d+)?)?$", RegexOptions.Compiled)

        Public Function LooksLikeStoredDate(ByVal as_Text As String) As Boolean
            Return mo_IsoDate.IsMatch(as_Text)
        End Function

        ''' <summary>A program value as the value SQLite stores (Jet keeps True as -1, SQL Server as 1).</summary>
        Public Function ToStored(ByVal ao_Value As Object, ByVal ae_Type As OleDbType, ByVal ab_TypeSet As Boolean, ByVal ae_Kind As ProviderKind) As Object
            If ao_Value Is Nothing OrElse TypeOf ao_Value Is DBNull Then Return DBNull.Value
            Dim lo_Value As Object = ao_Value
            If ab_TypeSet Then
                ' OLE DB converts a value to the parameter's declared type.
                Dim lo_Target As Type = TypeOfOleDb(ae_Type)
                If lo_Target IsNot Nothing AndAlso lo_Target IsNot lo_Value.GetType() Then
                    Try
                        If lo_Target Is GetType(DateTime) AndAlso TypeOf lo_Value Is String Then
                            Dim ld As DateTime
                            If TryParseDate(CStr(lo_Value), ld) Then lo_Value = ld
                        ElseIf lo_Target Is GetType(Guid) AndAlso TypeOf lo_Value Is String Then
                            lo_Value = New Guid(CStr(lo_Value))
                        ElseIf lo_Target IsNot GetType(Byte()) AndAlso lo_Target IsNot GetType(Guid) AndAlso TypeOf lo_Value Is IConvertible Then
                            lo_Value = Convert.ChangeType(lo_Value, lo_Target, CultureInfo.CurrentCulture)
                        End If
                    Catch ex As Exception
                        lo_Value = ao_Value
                    End Try
                End If
            End If
            If TypeOf lo_Value Is [Enum] Then lo_Value = Convert.ChangeType(lo_Value, [Enum].GetUnderlyingType(lo_Value.GetType()), CultureInfo.InvariantCulture)
            Select Case Type.GetTypeCode(lo_Value.GetType())
                Case TypeCode.Boolean
                    If CBool(lo_Value) Then Return If(ae_Kind = ProviderKind.Jet, -1, 1)
                    Return 0
                Case TypeCode.DateTime
                    Return DateText(CDate(lo_Value))
                Case TypeCode.Decimal, TypeCode.Single, TypeCode.Double
                    Return Convert.ToDouble(lo_Value, CultureInfo.InvariantCulture)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64
                    Return Convert.ToInt64(lo_Value, CultureInfo.InvariantCulture)
                Case TypeCode.UInt64
                    Return Convert.ToDouble(lo_Value, CultureInfo.InvariantCulture)
                Case TypeCode.Char
                    Return CStr(lo_Value)
                Case TypeCode.String
                    Return lo_Value
            End Select
            If TypeOf lo_Value Is Byte() Then Return lo_Value
            If TypeOf lo_Value Is Guid Then Return DirectCast(lo_Value, Guid).ToString("B").ToUpperInvariant()
            If TypeOf lo_Value Is TimeSpan Then Return DateText(DateTime.MinValue.Add(DirectCast(lo_Value, TimeSpan)))
            Return lo_Value.ToString()
        End Function

        ''' <summary>A stored value as the program expects it for a column of type ao_Type (Nothing: leave it).</summary>
        Public Function FromStored(ByVal ao_Value As Object, ByVal ao_Type As Type, ByVal ai_FixedWidth As Integer) As Object
            If ao_Value Is Nothing OrElse TypeOf ao_Value Is DBNull Then Return DBNull.Value
            If ao_Type Is Nothing OrElse ao_Value.GetType() Is ao_Type Then
                If ai_FixedWidth > 0 AndAlso TypeOf ao_Value Is String Then Return CStr(ao_Value).PadRight(ai_FixedWidth)
                Return ao_Value
            End If
            Try
                If ao_Type Is GetType(String) Then
                    Dim ls As String
                    If TypeOf ao_Value Is Byte() Then
                        ls = Encoding.UTF8.GetString(DirectCast(ao_Value, Byte()))
                    ElseIf TypeOf ao_Value Is IFormattable Then
                        ls = DirectCast(ao_Value, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
                    Else
                        ls = ao_Value.ToString()
                    End If
                    If ai_FixedWidth > 0 Then ls = ls.PadRight(ai_FixedWidth)
                    Return ls
                ElseIf ao_Type Is GetType(DateTime) Then
                    If TypeOf ao_Value Is String Then
                        Dim ld As DateTime
                        If TryParseDate(CStr(ao_Value), ld) Then Return ld
                        Return ao_Value
                    End If
                    Return DateTime.FromOADate(Convert.ToDouble(ao_Value, CultureInfo.InvariantCulture))
                ElseIf ao_Type Is GetType(Boolean) Then
                    If TypeOf ao_Value Is String Then
                        Dim lb As Boolean
                        If Boolean.TryParse(CStr(ao_Value), lb) Then Return lb
                    End If
                    Return Convert.ToDouble(ao_Value, CultureInfo.InvariantCulture) <> 0
                ElseIf ao_Type Is GetType(Byte()) Then
                    If TypeOf ao_Value Is String Then Return Encoding.UTF8.GetBytes(CStr(ao_Value))
                    Return ao_Value
                ElseIf ao_Type Is GetType(Guid) Then
                    If TypeOf ao_Value Is Byte() Then Return New Guid(DirectCast(ao_Value, Byte()))
                    Return New Guid(ao_Value.ToString())
                ElseIf ao_Type Is GetType(Decimal) Then
                    If TypeOf ao_Value Is String Then Return Decimal.Parse(CStr(ao_Value), NumberStyles.Float, CultureInfo.InvariantCulture)
                    Return Convert.ToDecimal(ao_Value, CultureInfo.InvariantCulture)
                Else
                    If TypeOf ao_Value Is String Then
                        Return Convert.ChangeType(Double.Parse(CStr(ao_Value), NumberStyles.Float, CultureInfo.InvariantCulture), ao_Type, CultureInfo.InvariantCulture)
                    End If
                    Return Convert.ChangeType(ao_Value, ao_Type, CultureInfo.InvariantCulture)
                End If
            Catch ex As Exception
                Return ao_Value
            End Try
        End Function

    End Module

End Namespace
