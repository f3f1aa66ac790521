' Stand-in for System.Data.OleDb.OleDbConnection: a Jet connection opens the SQLite file named by Data Source; a
' SQL Server connection (SQLOLEDB) opens <folder>/<server>/<catalog>.sqlite (see Store). No server is contacted.
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection
        Implements ICloneable

        Private ms_ConnectionString As String = ""
        Private mo_Target As StoreTarget
        Private mo_Sqlite As SqliteConnection
        Private me_State As ConnectionState = ConnectionState.Closed
        Friend CurrentTransaction As OleDbTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return ms_ConnectionString
            End Get
            Set(ByVal value As String)
                If me_State <> ConnectionState.Closed Then
                    Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                End If
                ms_ConnectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property ConnectionTimeout As Integer
            Get
                Return 15
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Dim lo_Target As StoreTarget = TargetOrParsed()
                If lo_Target Is Nothing OrElse lo_Target.Kind = ProviderKind.Jet Then Return ""
                If lo_Target.Catalog = "" Then Return "master"
                Return lo_Target.Catalog
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Dim lo_Cs As Dictionary(Of String, String) = Store.ParseConnectionString(ms_ConnectionString)
                Dim ls_Value As String = ""
                lo_Cs.TryGetValue("Data Source", ls_Value)
                Return If(ls_Value, "")
            End Get
        End Property

        Public ReadOnly Property Provider As String
            Get
                Dim lo_Cs As Dictionary(Of String, String) = Store.ParseConnectionString(ms_ConnectionString)
                Dim ls_Value As String = ""
                lo_Cs.TryGetValue("Provider", ls_Value)
                Return If(ls_Value, "")
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                If me_State <> ConnectionState.Open Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
                Return If(mo_Target.Kind = ProviderKind.Jet, "04.00.0000", "08.00.2039")
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return me_State
            End Get
        End Property

        Private Function TargetOrParsed() As StoreTarget
            If mo_Target IsNot Nothing Then Return mo_Target
            Try
                Return Store.Resolve(ms_ConnectionString)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Friend ReadOnly Property Kind As ProviderKind
            Get
                Return mo_Target.Kind
            End Get
        End Property

        Friend ReadOnly Property Target As StoreTarget
            Get
                Return mo_Target
            End Get
        End Property

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return mo_Sqlite
            End Get
        End Property

        Public Overrides Sub Open()
            If me_State <> ConnectionState.Closed Then
                Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            End If
            Dim lo_Target As StoreTarget = Store.Resolve(ms_ConnectionString)
            If Not File.Exists(lo_Target.FilePath) Then
                If lo_Target.Kind = ProviderKind.Jet Then
                    Throw New OleDbException("Could not find file '" & lo_Target.FilePath & "'.", OleDbException.E_FAIL)
                End If
                Throw New OleDbException("Cannot open database """ & lo_Target.Catalog & """ requested by the login. The login failed.", OleDbException.E_FAIL)
            End If
            Try
                mo_Sqlite = Store.OpenSqlite(lo_Target.FilePath)
            Catch ex As Exception
                Throw New OleDbException(ex.Message, OleDbException.E_FAIL, ex)
            End Try
            mo_Target = lo_Target
            Store.NoteOpened(mo_Target.FilePath)
            me_State = ConnectionState.Open
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        Public Overrides Sub Close()
            If me_State = ConnectionState.Closed Then Exit Sub
            If CurrentTransaction IsNot Nothing Then
                Try
                    CurrentTransaction.Rollback()
                Catch ex As Exception
                End Try
            End If
            mo_Sqlite.Dispose()
            mo_Sqlite = Nothing
            Store.NoteClosed(mo_Target.FilePath)
            me_State = ConnectionState.Closed
            OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        ''' <summary>SQL Server: the connection moves to another database of the same server.</summary>
        Public Overrides Sub ChangeDatabase(ByVal value As String)
            If me_State <> ConnectionState.Open Then Throw New InvalidOperationException("ChangeDatabase requires an open and available Connection. The connection's current state is closed.")
            If mo_Target.Kind <> ProviderKind.SqlServer Then Throw New OleDbException("Multiple-step OLE DB operation generated errors.", OleDbException.E_FAIL)
            Dim ls_File As String = Store.FindDatabase(mo_Target.ServerFolder, value)
            If ls_File Is Nothing AndAlso String.Equals(value, "master", StringComparison.OrdinalIgnoreCase) Then ls_File = Store.DatabaseFile(mo_Target.ServerFolder, "master", True)
            If ls_File Is Nothing Then
                Throw New OleDbException("Could not locate entry in sysdatabases for database '" & value & "'. No entry found with that name. Make sure that the name is entered correctly.", OleDbException.DB_E_ERRORSINCOMMAND)
            End If
            Dim lo_New As SqliteConnection = Store.OpenSqlite(ls_File)
            mo_Sqlite.Dispose()
            Store.NoteClosed(mo_Target.FilePath)
            mo_Sqlite = lo_New
            mo_Target = New StoreTarget With {.Kind = mo_Target.Kind, .FilePath = ls_File, .ServerFolder = mo_Target.ServerFolder,
                                              .ServerName = mo_Target.ServerName, .Catalog = Path.GetFileNameWithoutExtension(ls_File),
                                              .ProviderName = mo_Target.ProviderName}
            Store.NoteOpened(ls_File)
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return BeginTransaction(isolationLevel)
        End Function

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return BeginTransaction(IsolationLevel.ReadCommitted)
        End Function

        Public Shadows Function BeginTransaction(ByVal isolationLevel As IsolationLevel) As OleDbTransaction
            If me_State <> ConnectionState.Open Then Throw New InvalidOperationException("BeginTransaction requires an open and available Connection. The connection's current state is closed.")
            If CurrentTransaction IsNot Nothing Then Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            CurrentTransaction = New OleDbTransaction(Me, isolationLevel)
            Return CurrentTransaction
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New OleDbConnection(ms_ConnectionString)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
