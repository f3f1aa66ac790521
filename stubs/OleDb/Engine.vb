' Part of the stand-in for System.Data.OleDb: runs a command's statements on SQLite and reads the results into
' memory (so a reader never holds the file), runs the SQL Server statements that act on whole databases (CREATE /
' DROP DATABASE, DBCC SHRINKDATABASE, BACKUP / RESTORE DATABASE, sp_helpdb, USE) on the database files, and keeps
' what SQLite lacks: fixed-width CHAR(n) text padded with spaces, Yes/No (BIT) values kept as Jet or SQL Server keep
' them, ALTER TABLE ... ALTER COLUMN.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    ''' <summary>One result of a command, read into memory.</summary>
    Friend NotInheritable Class ResultSet
        Public Names() As String
        Public Declared() As String
        Public Types() As Type
        Public Widths() As Integer
        Public Rows As New List(Of Object())
        Public Schema As DataTable
    End Class

    Friend Module Engine

        ''' <summary>Runs a command. Returns its results; ai_Affected gets the rows changed (-1: none changed by DML).</summary>
        Public Function Run(ByVal ao_Cmd As OleDbCommand, ByVal ae_Behavior As CommandBehavior, ByRef ai_Affected As Integer) As List(Of ResultSet)
            Dim lo_Conn As OleDbConnection = ao_Cmd.Connection
            If lo_Conn Is Nothing OrElse lo_Conn.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
            End If
            Dim ls_Sql As String = ao_Cmd.CommandText
            If ao_Cmd.CommandType = CommandType.TableDirect Then ls_Sql = "SELECT * FROM " & SqlDialect.Quote(ls_Sql)
            If String.IsNullOrWhiteSpace(ls_Sql) Then
                Throw New InvalidOperationException("ExecuteReader: CommandText property has not been initialized")
            End If
            Dim lb_SchemaOnly As Boolean = (ae_Behavior And CommandBehavior.SchemaOnly) <> 0
            Dim lb_WantSchema As Boolean = lb_SchemaOnly OrElse (ae_Behavior And CommandBehavior.KeyInfo) <> 0
            Dim lo_Results As New List(Of ResultSet)
            ai_Affected = -1
            Dim lo_Statements As List(Of SqlStatement) = New SqlDialect(lo_Conn.Kind).Translate(ls_Sql)
            Try
                For Each lo_St As SqlStatement In lo_Statements
                    If lb_SchemaOnly AndAlso lo_St.Verb <> "SELECT" Then Continue For
                    If lo_Conn.Kind = ProviderKind.SqlServer AndAlso ServerStatement(lo_Conn, lo_St, lo_Results) Then Continue For
                    Dim lo_Values As Dictionary(Of Integer, Object) = ParameterValues(ao_Cmd, lo_St, lb_SchemaOnly)
                    If lo_St.AlterTable IsNot Nothing Then AlterColumn(lo_Conn, lo_St.AlterTable, lo_St.AlterColumn, lo_St.AlterDefinition)
                    If lo_St.Sql <> "" Then
                        Dim li_Changed As Integer = RunSqlite(lo_Conn, lo_St.Sql, lo_Values, lb_SchemaOnly, lb_WantSchema, lo_Results)
                        If lo_St.Verb = "INSERT" OrElse lo_St.Verb = "UPDATE" OrElse lo_St.Verb = "DELETE" Then
                            ai_Affected = Math.Max(ai_Affected, 0) + li_Changed
                        End If
                    End If
                    For Each ls_After As String In lo_St.AfterSql
                        RunSqlite(lo_Conn, ls_After, Nothing, False, False, lo_Results)
                    Next
                    If lo_St.RefreshTable IsNot Nothing Then RefreshTriggers(lo_Conn, lo_St.RefreshTable)
                Next
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, OleDbException.DB_E_ERRORSINCOMMAND, ex)
            End Try
            Return lo_Results
        End Function

        Private Function ParameterValues(ByVal ao_Cmd As OleDbCommand, ByVal ao_St As SqlStatement, ByVal ab_SchemaOnly As Boolean) As Dictionary(Of Integer, Object)
            Dim lo_Values As New Dictionary(Of Integer, Object)
            For Each li As Integer In ao_St.ParamIndexes
                If ab_SchemaOnly Then
                    ' Only the shape of the result is wanted: the values don't matter.
                    lo_Values(li) = DBNull.Value
                    Continue For
                End If
                If li >= ao_Cmd.Parameters.Count Then
                    Throw New OleDbException("No value given for one or more required parameters.", OleDbException.DB_E_PARAMNOTOPTIONAL)
                End If
                Dim lo_P As OleDbParameter = ao_Cmd.Parameters(li)
                If lo_P.Value Is Nothing Then
                    Throw New OleDbException("Parameter ?_" & (li + 1).ToString(CultureInfo.InvariantCulture) & " has no default value.", OleDbException.DB_E_PARAMNOTOPTIONAL)
                End If
                lo_Values(li) = Store.ToStored(lo_P.Value, lo_P.OleDbType, lo_P.TypeWasSet, ao_Cmd.Connection.Kind)
            Next
            Return lo_Values
        End Function

        ''' <summary>Runs one SQLite statement; a result with columns is read into ao_Results. Returns the rows changed.</summary>
        Private Function RunSqlite(ByVal ao_Conn As OleDbConnection, ByVal as_Sql As String, ByVal ao_Values As Dictionary(Of Integer, Object),
                                   ByVal ab_SchemaOnly As Boolean, ByVal ab_WantSchema As Boolean, ByVal ao_Results As List(Of ResultSet)) As Integer
            Using lo_Cmd As New SqliteCommand(as_Sql, ao_Conn.Sqlite)
                If ao_Conn.CurrentTransaction IsNot Nothing Then lo_Cmd.Transaction = ao_Conn.CurrentTransaction.Sqlite
                If ao_Values IsNot Nothing Then
                    For Each lo_Pair As KeyValuePair(Of Integer, Object) In ao_Values
                        lo_Cmd.Parameters.Add(New SqliteParameter("@p" & lo_Pair.Key.ToString(CultureInfo.InvariantCulture), lo_Pair.Value))
                    Next
                End If
                Using lo_R As SqliteDataReader = lo_Cmd.ExecuteReader(If(ab_SchemaOnly, CommandBehavior.SchemaOnly, CommandBehavior.Default))
                    If lo_R.FieldCount > 0 Then
                        Dim n As Integer = lo_R.FieldCount
                        Dim lo_Set As New ResultSet With {.Names = New String(n - 1) {}, .Declared = New String(n - 1) {}, .Types = New Type(n - 1) {}, .Widths = New Integer(n - 1) {}}
                        For li As Integer = 0 To n - 1
                            ' SQLite names a column of a parenthesized join that another table of the join
                            ' shares "Name:1"; Jet gives the column's own name.
                            lo_Set.Names(li) = Regex.Replace(lo_R.GetName(li), ":\d+$", "")
                            lo_Set.Declared(li) = lo_R.GetDataTypeName(li)
                            lo_Set.Types(li) = Store.TypeOfDeclared(lo_Set.Declared(li))
                            lo_Set.Widths(li) = Store.FixedWidth(lo_Set.Declared(li))
                        Next
                        If ao_Conn.Kind = ProviderKind.Jet Then NameByTable(lo_R, lo_Set.Names)
                        Dim lo_MonoSchema As DataTable = Nothing
                        If ab_WantSchema Then lo_MonoSchema = lo_R.GetSchemaTable()
                        If Not ab_SchemaOnly Then
                            While lo_R.Read()
                                Dim lo_Row(n - 1) As Object
                                For li As Integer = 0 To n - 1
                                    lo_Row(li) = ReadRaw(lo_R, li)
                                Next
                                lo_Set.Rows.Add(lo_Row)
                            End While
                        End If
                        TypeTheRows(lo_Set)
                        If lo_MonoSchema IsNot Nothing Then lo_Set.Schema = SchemaOf(ao_Conn, lo_Set, lo_MonoSchema)
                        ao_Results.Add(lo_Set)
                    End If
                    Return Math.Max(lo_R.RecordsAffected, 0)
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Jet names a column that shares its name with a column of another table in the result by its table
        ''' ("aCoInc.Abbreviation", "aDp.Abbreviation").
        ''' </summary>
        Private Sub NameByTable(ByVal ao_R As SqliteDataReader, ByVal ao_Names() As String)
            Dim n As Integer = ao_Names.Length
            If New HashSet(Of String)(ao_Names, StringComparer.OrdinalIgnoreCase).Count = n Then Exit Sub
            Dim lo_Schema As DataTable = ao_R.GetSchemaTable()
            Dim lo_Table(n - 1) As String
            For li As Integer = 0 To n - 1
                lo_Table(li) = If(TryCast(lo_Schema.Rows(li)(SchemaTableColumn.BaseTableName), String), "")
            Next
            Dim lo_Qualified(n - 1) As String
            For li As Integer = 0 To n - 1
                lo_Qualified(li) = ao_Names(li)
                For lj As Integer = 0 To n - 1
                    If lo_Table(li) <> "" AndAlso String.Equals(ao_Names(li), ao_Names(lj), StringComparison.OrdinalIgnoreCase) AndAlso
                       Not String.Equals(lo_Table(li), lo_Table(lj), StringComparison.OrdinalIgnoreCase) Then
                        lo_Qualified(li) = lo_Table(li) & "." & ao_Names(li)
                    End If
                Next
            Next
            Array.Copy(lo_Qualified, ao_Names, n)
        End Sub

        Private Function ReadRaw(ByVal ao_R As SqliteDataReader, ByVal ai As Integer) As Object
            Try
                Return ao_R.GetValue(ai)
            Catch ex As Exception
            End Try
            Try
                Return ao_R.GetString(ai)
            Catch ex As Exception
            End Try
            Try
                Return ao_R.GetDouble(ai)
            Catch ex As Exception
            End Try
            Return DBNull.Value
        End Function

        ''' <summary>Columns with a declared type get values of that type; an expression's column is typed from its values
        ''' (whole numbers: Integer; other numbers: Decimal, since the tables hold no floating-point columns; stored dates: Date).</summary>
        Private Sub TypeTheRows(ByVal ao_Set As ResultSet)
            For li As Integer = 0 To ao_Set.Names.Length - 1
                If ao_Set.Types(li) Is Nothing Then
                    Dim lb_Real, lb_Int, lb_Long, lb_Text, lb_AllDates, lb_Blob As Boolean
                    lb_AllDates = True
                    For Each lo_Row As Object() In ao_Set.Rows
                        Dim lo_V As Object = lo_Row(li)
                        If TypeOf lo_V Is Double OrElse TypeOf lo_V Is Decimal OrElse TypeOf lo_V Is Single Then
                            lb_Real = True
                        ElseIf TypeOf lo_V Is Long OrElse TypeOf lo_V Is Integer Then
                            lb_Int = True
                            Dim ll As Long = Convert.ToInt64(lo_V)
                            If ll > Integer.MaxValue OrElse ll < Integer.MinValue Then lb_Long = True
                        ElseIf TypeOf lo_V Is String Then
                            lb_Text = True
                            If Not Store.LooksLikeStoredDate(CStr(lo_V)) Then lb_AllDates = False
                        ElseIf TypeOf lo_V Is Byte() Then
                            lb_Blob = True
                        ElseIf Not TypeOf lo_V Is DBNull Then
                            ao_Set.Types(li) = lo_V.GetType()
                        End If
                    Next
                    If ao_Set.Types(li) IsNot Nothing Then
                        ' kept
                    ElseIf lb_Text Then
                        ao_Set.Types(li) = If(lb_AllDates AndAlso Not lb_Real AndAlso Not lb_Int, GetType(DateTime), GetType(String))
                    ElseIf lb_Blob Then
                        ao_Set.Types(li) = GetType(Byte())
                    ElseIf lb_Real Then
                        ao_Set.Types(li) = GetType(Decimal)
                    ElseIf lb_Int Then
                        ao_Set.Types(li) = If(lb_Long, GetType(Long), GetType(Integer))
                    Else
                        ao_Set.Types(li) = GetType(Object)
                    End If
                    If ao_Set.Types(li) Is GetType(Object) Then Continue For
                End If
                For Each lo_Row As Object() In ao_Set.Rows
                    lo_Row(li) = Store.FromStored(lo_Row(li), ao_Set.Types(li), ao_Set.Widths(li))
                Next
            Next
        End Sub

        ''' <summary>The schema the command builder reads (base table, key, autoincrement ...), typed as the values are.</summary>
        Private Function SchemaOf(ByVal ao_Conn As OleDbConnection, ByVal ao_Set As ResultSet, ByVal ao_Mono As DataTable) As DataTable
            Dim lo_Schema As DataTable = ao_Mono.Clone()
            lo_Schema.Columns(SchemaTableColumn.DataType).ReadOnly = False
            For Each lo_C As DataColumn In lo_Schema.Columns
                lo_C.ReadOnly = False
            Next
            Dim li As Integer = 0
            For Each lo_Row As DataRow In ao_Mono.Rows
                If li >= ao_Set.Names.Length Then Exit For
                Dim lo_New As DataRow = lo_Schema.NewRow()
                lo_New.ItemArray = lo_Row.ItemArray
                Dim lo_Type As Type = If(ao_Set.Types(li), GetType(Object))
                lo_New(SchemaTableColumn.DataType) = lo_Type
                lo_New(SchemaTableColumn.ProviderType) = CInt(Store.OleDbTypeOf(lo_Type))
                lo_New(SchemaTableColumn.IsLong) = Store.IsLongType(ao_Set.Declared(li))
                lo_Schema.Rows.Add(lo_New)
                li += 1
            Next
            Return lo_Schema
        End Function

        ' ------------------------------------------------------------------------------------------ table upkeep

        ''' <summary>Triggers that keep CHAR(n) text padded to n and Yes/No values as the engine keeps them
        ''' (Jet: -1/0, never Null; SQL Server: 1/0).</summary>
        Public Sub RefreshTriggers(ByVal ao_Conn As OleDbConnection, ByVal as_Table As String)
            Dim lo_Sets As New List(Of String)
            Dim lo_Cols As New List(Of String)
            Using lo_Cmd As New SqliteCommand("PRAGMA table_info(" & SqlDialect.Quote(as_Table) & ")", ao_Conn.Sqlite)
                Using lo_R As SqliteDataReader = lo_Cmd.ExecuteReader()
                    While lo_R.Read()
                        Dim ls_Name As String = Convert.ToString(lo_R.GetValue(1), CultureInfo.InvariantCulture)
                        Dim ls_Type As String = If(lo_R.IsDBNull(2), "", Convert.ToString(lo_R.GetValue(2), CultureInfo.InvariantCulture))
                        Dim q As String = SqlDialect.Quote(ls_Name)
                        Dim li_Width As Integer = Store.FixedWidth(ls_Type)
                        If li_Width > 0 Then
                            lo_Sets.Add(q & " = CASE WHEN " & q & " IS NULL THEN NULL ELSE substr(" & q & " || '" & New String(" "c, li_Width) & "', 1, " & li_Width & ") END")
                            lo_Cols.Add(q)
                        ElseIf Store.TypeOfDeclared(ls_Type) Is GetType(Boolean) Then
                            If ao_Conn.Kind = ProviderKind.Jet Then
                                lo_Sets.Add(q & " = CASE WHEN " & q & " IS NULL THEN 0 WHEN " & q & " <> 0 THEN -1 ELSE 0 END")
                            Else
                                lo_Sets.Add(q & " = CASE WHEN " & q & " IS NULL THEN NULL WHEN " & q & " <> 0 THEN 1 ELSE 0 END")
                            End If
                            lo_Cols.Add(q)
                        End If
                    End While
                End Using
            End Using
            Dim ls_T As String = SqlDialect.Quote(as_Table)
            Dim ls_Ins As String = SqlDialect.Quote("__rt_" & as_Table & "_ins")
            Dim ls_Upd As String = SqlDialect.Quote("__rt_" & as_Table & "_upd")
            Dim lo_Sql As New StringBuilder()
            lo_Sql.Append("DROP TRIGGER IF EXISTS ").Append(ls_Ins).Append("; DROP TRIGGER IF EXISTS ").Append(ls_Upd).Append(";")
            If lo_Sets.Count > 0 Then
                Dim ls_Body As String = " BEGIN UPDATE " & ls_T & " SET " & String.Join(", ", lo_Sets) & " WHERE rowid = NEW.rowid; END;"
                lo_Sql.Append(" CREATE TRIGGER ").Append(ls_Ins).Append(" AFTER INSERT ON ").Append(ls_T).Append(ls_Body)
                lo_Sql.Append(" CREATE TRIGGER ").Append(ls_Upd).Append(" AFTER UPDATE OF ").Append(String.Join(", ", lo_Cols)).Append(" ON ").Append(ls_T).Append(ls_Body)
            End If
            Using lo_Cmd As New SqliteCommand(lo_Sql.ToString(), ao_Conn.Sqlite)
                lo_Cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>ALTER TABLE t ALTER COLUMN c type: SQLite has no such statement; the column's definition is
        ''' rewritten in the stored schema (values stay as they are, as both engines keep them when a type widens).</summary>
        Public Sub AlterColumn(ByVal ao_Conn As OleDbConnection, ByVal as_Table As String, ByVal as_Column As String, ByVal as_Definition As String)
            Dim ls_Sql As String
            Using lo_Cmd As New SqliteCommand("SELECT name, sql FROM sqlite_master WHERE type = 'table' AND name = @t COLLATE NOCASE", ao_Conn.Sqlite)
                lo_Cmd.Parameters.Add(New SqliteParameter("@t", as_Table))
                Using lo_R As SqliteDataReader = lo_Cmd.ExecuteReader()
                    If Not lo_R.Read() Then Throw New OleDbException("Cannot find the object """ & as_Table & """ because it does not exist or you do not have permissions.", OleDbException.DB_E_ERRORSINCOMMAND)
                    as_Table = lo_R.GetString(0)
                    ls_Sql = lo_R.GetString(1)
                End Using
            End Using
            Dim lo_Toks As List(Of Tok) = SqlDialect.Tokenize(ls_Sql)
            Dim li_Open As Integer = lo_Toks.FindIndex(Function(t) t.IsOp("("))
            Dim li_Close As Integer = lo_Toks.FindLastIndex(Function(t) t.IsOp(")"))
            Dim lo_Defs As New List(Of String)
            Dim lo_Cur As New StringBuilder()
            Dim lb_Found As Boolean = False
            Dim li_Depth As Integer = 0
            Dim lo_Parts As New List(Of List(Of Tok))
            Dim lo_Part As New List(Of Tok)
            For li As Integer = li_Open + 1 To li_Close - 1
                Dim lo_T As Tok = lo_Toks(li)
                If lo_T.IsOp("(") Then li_Depth += 1
                If lo_T.IsOp(")") Then li_Depth -= 1
                If li_Depth = 0 AndAlso lo_T.IsOp(",") Then
                    lo_Parts.Add(lo_Part)
                    lo_Part = New List(Of Tok)
                Else
                    lo_Part.Add(lo_T)
                End If
            Next
            lo_Parts.Add(lo_Part)
            For Each lo_P As List(Of Tok) In lo_Parts
                Dim lo_First As Tok = lo_P.Find(Function(t) t.Kind <> TokKind.Space)
                If lo_First IsNot Nothing AndAlso String.Equals(lo_First.Name, as_Column, StringComparison.OrdinalIgnoreCase) Then
                    Dim li_Space As Integer = as_Definition.IndexOf(" "c)
                    lo_Defs.Add(lo_First.Text & If(li_Space > 0, as_Definition.Substring(li_Space), ""))
                    lb_Found = True
                Else
                    lo_Defs.Add(String.Concat(lo_P.ConvertAll(Function(t) t.Text)).Trim())
                End If
            Next
            If Not lb_Found Then
                Throw New OleDbException("Invalid column name '" & as_Column & "'.", OleDbException.DB_E_ERRORSINCOMMAND)
            End If
            Dim ls_New As String = String.Concat(lo_Toks.GetRange(0, li_Open).ConvertAll(Function(t) t.Text)) & "(" & String.Join(", ", lo_Defs) & ")"
            Dim li_Version As Long
            Using lo_Cmd As New SqliteCommand("PRAGMA schema_version", ao_Conn.Sqlite)
                li_Version = Convert.ToInt64(lo_Cmd.ExecuteScalar(), CultureInfo.InvariantCulture)
            End Using
            Using lo_Cmd As New SqliteCommand("PRAGMA writable_schema = ON; UPDATE sqlite_master SET sql = @s WHERE type = 'table' AND name = @t; PRAGMA writable_schema = OFF; PRAGMA schema_version = " &
                                              (li_Version + 1).ToString(CultureInfo.InvariantCulture) & ";", ao_Conn.Sqlite)
                lo_Cmd.Parameters.Add(New SqliteParameter("@s", ls_New))
                lo_Cmd.Parameters.Add(New SqliteParameter("@t", as_Table))
                lo_Cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>After an adapter inserts a row, its identity column gets the number the database gave it.</summary>
        Public Sub FillIdentity(ByVal ao_Cmd As OleDbCommand, ByVal ao_Row As DataRow)
            Dim lo_M As Match = Regex.Match(ao_Cmd.CommandText, "^\s*INSERT\s+INTO\s+(\[(?:[^\]]|\]\])+\]|""[^""]+""|[^\s(]+)", RegexOptions.IgnoreCase)
            If Not lo_M.Success Then Exit Sub
            Dim ls_Table As String = SqlDialect.Tokenize(lo_M.Groups(1).Value)(0).Name
            Dim ls_Key As String = Nothing
            Dim li_Keys As Integer = 0
            Using lo_Cmd As New SqliteCommand("PRAGMA table_info(" & SqlDialect.Quote(ls_Table) & ")", ao_Cmd.Connection.Sqlite)
                Using lo_R As SqliteDataReader = lo_Cmd.ExecuteReader()
                    While lo_R.Read()
                        If Convert.ToInt64(lo_R.GetValue(5), CultureInfo.InvariantCulture) > 0 Then
                            li_Keys += 1
                            If String.Equals(Convert.ToString(lo_R.GetValue(2), CultureInfo.InvariantCulture), "INTEGER", StringComparison.OrdinalIgnoreCase) Then
                                ls_Key = Convert.ToString(lo_R.GetValue(1), CultureInfo.InvariantCulture)
                            End If
                        End If
                    End While
                End Using
            End Using
            If ls_Key Is Nothing OrElse li_Keys <> 1 OrElse Not ao_Row.Table.Columns.Contains(ls_Key) Then Exit Sub
            Dim lo_Col As DataColumn = ao_Row.Table.Columns(ls_Key)
            If Not (ao_Row.IsNull(lo_Col) OrElse lo_Col.AutoIncrement) Then Exit Sub
            Dim ll_Id As Long
            Using lo_Cmd As New SqliteCommand("SELECT last_insert_rowid()", ao_Cmd.Connection.Sqlite)
                ll_Id = Convert.ToInt64(lo_Cmd.ExecuteScalar(), CultureInfo.InvariantCulture)
            End Using
            Dim lb_ReadOnly As Boolean = lo_Col.ReadOnly
            lo_Col.ReadOnly = False
            ao_Row(lo_Col) = Convert.ChangeType(ll_Id, lo_Col.DataType, CultureInfo.InvariantCulture)
            lo_Col.ReadOnly = lb_ReadOnly
        End Sub

        ' ------------------------------------------------------------------------------- SQL Server, whole databases

        Private Const NamePattern As String = "(\[(?:[^\]]|\]\])+\]|""[^""]+""|N?'(?:[^']|'')*'|[^\s,;()\[\]'""]+)"

        Private Function Unquote(ByVal as_Name As String) As String
            Dim ls As String = as_Name.Trim()
            If ls.StartsWith("N'") Then ls = ls.Substring(1)
            Return SqlDialect.Tokenize(ls)(0).Name
        End Function

        Private Function Failure(ByVal as_Message As String) As OleDbException
            Return New OleDbException(as_Message, OleDbException.DB_E_ERRORSINCOMMAND)
        End Function

        Private Function ExistingDatabase(ByVal ao_Conn As OleDbConnection, ByVal as_Name As String, ByVal as_Message As String) As String
            Dim ls_File As String = Store.FindDatabase(ao_Conn.Target.ServerFolder, as_Name)
            If ls_File Is Nothing Then Throw Failure(as_Message)
            Return ls_File
        End Function

        ''' <summary>A backup file named in a statement: a bare name lands in the server's folder, as SQL Server puts it in its backup folder.</summary>
        Private Function BackupFile(ByVal ao_Conn As OleDbConnection, ByVal as_File As String) As String
            Dim ls_File As String = as_File
            If Not Store.IsWindows() Then ls_File = ls_File.Replace("\"c, "/"c)
            If Not Path.IsPathRooted(ls_File) Then ls_File = Path.Combine(ao_Conn.Target.ServerFolder, ls_File)
            Return Store.LocalPath(ls_File)
        End Function

        Private Sub CopyDatabase(ByVal as_From As String, ByVal as_To As String)
            Directory.CreateDirectory(Path.GetDirectoryName(as_To))
            If File.Exists(as_To) Then File.Delete(as_To)
            Using lo_Conn As SqliteConnection = Store.OpenSqlite(as_From)
                Using lo_Cmd As New SqliteCommand("VACUUM INTO @f", lo_Conn)
                    lo_Cmd.Parameters.Add(New SqliteParameter("@f", as_To))
                    lo_Cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Private Sub Exec(ByVal as_File As String, ByVal as_Sql As String)
            Using lo_Conn As SqliteConnection = Store.OpenSqlite(as_File)
                Using lo_Cmd As New SqliteCommand(as_Sql, lo_Conn)
                    lo_Cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Private Function BackupName(ByVal as_File As String) As String
            Try
                Using lo_Conn As SqliteConnection = Store.OpenSqlite(as_File)
                    Using lo_Cmd As New SqliteCommand("SELECT name FROM __rt_backup", lo_Conn)
                        Return Convert.ToString(lo_Cmd.ExecuteScalar(), CultureInfo.InvariantCulture)
                    End Using
                End Using
            Catch ex As Exception
                Return Path.GetFileNameWithoutExtension(as_File)
            End Try
        End Function

        Private Function NewSet(ByVal ao_Names() As String, ByVal ao_Types() As Type) As ResultSet
            Return New ResultSet With {.Names = ao_Names, .Types = ao_Types, .Declared = New String(ao_Names.Length - 1) {},
                                       .Widths = New Integer(ao_Names.Length - 1) {}}
        End Function

        Private Function SizeText(ByVal as_File As String) As String
            Dim ll_Kb As Long = If(File.Exists(as_File), New FileInfo(as_File).Length \ 1024, 0)
            Return ll_Kb.ToString(CultureInfo.InvariantCulture) & " KB"
        End Function

        ''' <summary>Runs a SQL Server statement that acts on whole databases. False: not one of those.</summary>
        Private Function ServerStatement(ByVal ao_Conn As OleDbConnection, ByVal ao_St As SqlStatement, ByVal ao_Results As List(Of ResultSet)) As Boolean
            Dim ls_Text As String = String.Concat(ao_St.Tokens.ConvertAll(Function(t) t.Text)).Trim()
            Dim lo_O As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
            Dim lo_M As Match
            Dim ls_Server As String = ao_Conn.Target.ServerFolder

            lo_M = Regex.Match(ls_Text, "^CREATE\s+DATABASE\s+" & NamePattern, lo_O)
            If lo_M.Success Then
                Dim ls_Name As String = Unquote(lo_M.Groups(1).Value)
                If Store.FindDatabase(ls_Server, ls_Name) IsNot Nothing Then
                    Throw Failure("Database '" & ls_Name & "' already exists. Choose a different database name.")
                End If
                Store.DatabaseFile(ls_Server, ls_Name, True)
                Return True
            End If

            lo_M = Regex.Match(ls_Text, "^DROP\s+DATABASE\s+(.+)$", lo_O)
            If lo_M.Success Then
                For Each lo_N As Match In Regex.Matches(lo_M.Groups(1).Value, NamePattern)
                    Dim ls_Name As String = Unquote(lo_N.Value)
                    Dim ls_File As String = ExistingDatabase(ao_Conn, ls_Name, "Cannot drop the database '" & ls_Name & "', because it does not exist or you do not have permission.")
                    If Store.IsInUse(ls_File) Then Throw Failure("Cannot drop database """ & ls_Name & """ because it is currently in use.")
                    File.Delete(ls_File)
                    If File.Exists(ls_File & "-journal") Then File.Delete(ls_File & "-journal")
                Next
                Return True
            End If

            lo_M = Regex.Match(ls_Text, "^DBCC\s+SHRINKDATABASE\s*\(\s*" & NamePattern & "\s*(,[^)]*)?\)", lo_O)
            If lo_M.Success Then
                Dim ls_Name As String = Unquote(lo_M.Groups(1).Value)
                Dim ls_File As String
                If ls_Name = "0" Then
                    ls_File = ao_Conn.Target.FilePath
                Else
                    ls_File = ExistingDatabase(ao_Conn, ls_Name, "Could not locate entry in sysdatabases for database '" & ls_Name & "'. No entry found with that name. Make sure that the name is entered correctly.")
                End If
                If ls_File = ao_Conn.Target.FilePath Then
                    Using lo_Cmd As New SqliteCommand("VACUUM", ao_Conn.Sqlite)
                        lo_Cmd.ExecuteNonQuery()
                    End Using
                Else
                    Exec(ls_File, "VACUUM")
                End If
                Return True
            End If

            lo_M = Regex.Match(ls_Text, "^BACKUP\s+DATABASE\s+" & NamePattern & "\s+TO\s+DISK\s*=\s*N?'((?:[^']|'')*)'", lo_O)
            If lo_M.Success Then
                Dim ls_Name As String = Unquote(lo_M.Groups(1).Value)
                Dim ls_File As String = ExistingDatabase(ao_Conn, ls_Name, "Could not locate entry in sysdatabases for database '" & ls_Name & "'. No entry found with that name. Make sure that the name is entered correctly.")
                Dim ls_Target As String = BackupFile(ao_Conn, lo_M.Groups(2).Value.Replace("''", "'"))
                CopyDatabase(ls_File, ls_Target)
                Exec(ls_Target, "CREATE TABLE __rt_backup (name TEXT); INSERT INTO __rt_backup VALUES (" & SqlDialect.Literal(Path.GetFileNameWithoutExtension(ls_File)) & ");")
                Return True
            End If

            lo_M = Regex.Match(ls_Text, "^RESTORE\s+FILELISTONLY\s+FROM\s+DISK\s*=\s*N?'((?:[^']|'')*)'", lo_O)
            If lo_M.Success Then
                Dim ls_Bak As String = BackupFile(ao_Conn, lo_M.Groups(1).Value.Replace("''", "'"))
                If Not File.Exists(ls_Bak) Then Throw Failure("Cannot open backup device '" & ls_Bak & "'. Operating system error 2(The system cannot find the file specified.).")
                Dim ls_Logical As String = BackupName(ls_Bak)
                Dim lo_Set As ResultSet = NewSet({"LogicalName", "PhysicalName", "Type", "FileGroupName", "Size", "MaxSize"},
                                                 {GetType(String), GetType(String), GetType(String), GetType(String), GetType(Decimal), GetType(Decimal)})
                lo_Set.Rows.Add(New Object() {ls_Logical, Path.Combine(ls_Server, ls_Logical & Store.SqlFileExtension), "D", "PRIMARY", CDec(New FileInfo(ls_Bak).Length), 35184372080640D})
                lo_Set.Rows.Add(New Object() {ls_Logical & "_log", Path.Combine(ls_Server, ls_Logical & "_log.ldf"), "L", DBNull.Value, 0D, 2199023255552D})
                ao_Results.Add(lo_Set)
                Return True
            End If

            lo_M = Regex.Match(ls_Text, "^RESTORE\s+DATABASE\s+" & NamePattern & "\s+FROM\s+DISK\s*=\s*N?'((?:[^']|'')*)'(.*)$", lo_O)
            If lo_M.Success Then
                Dim ls_Name As String = Unquote(lo_M.Groups(1).Value)
                Dim ls_Bak As String = BackupFile(ao_Conn, lo_M.Groups(2).Value.Replace("''", "'"))
                If Not File.Exists(ls_Bak) Then Throw Failure("Cannot open backup device '" & ls_Bak & "'. Operating system error 2(The system cannot find the file specified.).")
                Dim ls_Existing As String = Store.FindDatabase(ls_Server, ls_Name)
                If ls_Existing IsNot Nothing Then
                    If Not Regex.IsMatch(lo_M.Groups(3).Value, "\bREPLACE\b", RegexOptions.IgnoreCase) Then
                        Throw Failure("The backup set holds a backup of a database other than the existing '" & ls_Name & "' database.")
                    End If
                    If Store.IsInUse(ls_Existing) Then Throw Failure("Exclusive access could not be obtained because the database is in use.")
                    File.Delete(ls_Existing)
                End If
                Dim ls_Target As String = Path.Combine(ls_Server, ls_Name & Store.SqlFileExtension)
                CopyDatabase(ls_Bak, ls_Target)
                Exec(ls_Target, "DROP TABLE IF EXISTS __rt_backup")
                Return True
            End If

            lo_M = Regex.Match(ls_Text, "^(?:EXEC(?:UTE)?\s+)?(?:dbo\.)?sp_helpdb(?:\s+(?:@dbname\s*=\s*)?" & NamePattern & ")?\s*$", lo_O)
            If lo_M.Success Then
                Dim lo_Summary As ResultSet = NewSet({"name", "db_size", "owner", "dbid", "created", "status", "compatibility_level"},
                                                     {GetType(String), GetType(String), GetType(String), GetType(Short), GetType(String), GetType(String), GetType(Byte)})
                If lo_M.Groups(1).Success Then
                    Dim ls_Name As String = Unquote(lo_M.Groups(1).Value)
                    Dim ls_File As String = ExistingDatabase(ao_Conn, ls_Name, "The database '" & ls_Name & "' does not exist. Supply a valid database name. To see available databases, use sys.databases.")
                    ls_Name = Path.GetFileNameWithoutExtension(ls_File)
                    lo_Summary.Rows.Add(New Object() {ls_Name, SizeText(ls_File), "sa", CShort(5), File.GetCreationTime(ls_File).ToString("MMM d yyyy", CultureInfo.InvariantCulture), "Status=ONLINE", CByte(80)})
                    Dim lo_Files As ResultSet = NewSet({"name", "fileid", "filename", "filegroup", "size", "maxsize", "growth", "usage"},
                                                       {GetType(String), GetType(Short), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
                    lo_Files.Rows.Add(New Object() {ls_Name, CShort(1), ls_File, "PRIMARY", SizeText(ls_File), "Unlimited", "1024 KB", "data only"})
                    lo_Files.Rows.Add(New Object() {ls_Name & "_log", CShort(2), Path.Combine(ls_Server, ls_Name & "_log.ldf"), DBNull.Value, "0 KB", "2147483648 KB", "10%", "log only"})
                    ao_Results.Add(lo_Summary)
                    ao_Results.Add(lo_Files)
                Else
                    Dim li_Id As Short = 5
                    For Each ls_File As String In Store.ListDatabases(ls_Server)
                        lo_Summary.Rows.Add(New Object() {Path.GetFileNameWithoutExtension(ls_File), SizeText(ls_File), "sa", li_Id, File.GetCreationTime(ls_File).ToString("MMM d yyyy", CultureInfo.InvariantCulture), "Status=ONLINE", CByte(80)})
                        li_Id += 1S
                    Next
                    ao_Results.Add(lo_Summary)
                End If
                Return True
            End If

            lo_M = Regex.Match(ls_Text, "^USE\s+" & NamePattern & "\s*$", lo_O)
            If lo_M.Success Then
                ao_Conn.ChangeDatabase(Unquote(lo_M.Groups(1).Value))
                Return True
            End If
            Return False
        End Function

    End Module

End Namespace
