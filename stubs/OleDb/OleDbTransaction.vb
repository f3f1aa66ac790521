' Stand-in for System.Data.OleDb.OleDbTransaction: a SQLite transaction on the connection's file.
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction

        Private mo_Connection As OleDbConnection
        Private ReadOnly me_Level As IsolationLevel
        Private mo_Sqlite As SqliteTransaction

        Friend Sub New(ByVal ao_Connection As OleDbConnection, ByVal ae_Level As IsolationLevel)
            mo_Connection = ao_Connection
            me_Level = ae_Level
            mo_Sqlite = ao_Connection.Sqlite.BeginTransaction()
        End Sub

        Friend ReadOnly Property Sqlite As SqliteTransaction
            Get
                Return mo_Sqlite
            End Get
        End Property

        Public Shadows ReadOnly Property Connection As OleDbConnection
            Get
                Return mo_Connection
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return mo_Connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return me_Level
            End Get
        End Property

        Public Overrides Sub Commit()
            If mo_Sqlite Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            mo_Sqlite.Commit()
            Finish()
        End Sub

        Public Overrides Sub Rollback()
            If mo_Sqlite Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            mo_Sqlite.Rollback()
            Finish()
        End Sub

        Private Sub Finish()
            mo_Sqlite.Dispose()
            mo_Sqlite = Nothing
            If mo_Connection.CurrentTransaction Is Me Then mo_Connection.CurrentTransaction = Nothing
            mo_Connection = Nothing
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso mo_Sqlite IsNot Nothing Then Rollback()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
