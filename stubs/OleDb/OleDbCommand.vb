' Stand-in for System.Data.OleDb.OleDbCommand: the command text is translated to SQLite (SqlDialect) and run on the
' connection's file (Engine); ? markers take the parameters by position, as in OLE DB.
Namespace System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand
        Implements ICloneable

        Private ms_CommandText As String = ""
        Private mi_CommandTimeout As Integer = 30
        Private me_CommandType As CommandType = CommandType.Text
        Private mo_Connection As OleDbConnection
        Private mo_Transaction As OleDbTransaction
        Private ReadOnly mo_Parameters As New OleDbParameterCollection()
        Private me_UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Private mb_DesignTimeVisible As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            mo_Connection = connection
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
            CommandText = cmdText
            mo_Connection = connection
            mo_Transaction = transaction
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return ms_CommandText
            End Get
            Set(ByVal value As String)
                ms_CommandText = If(value, "")
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return mi_CommandTimeout
            End Get
            Set(ByVal value As Integer)
                mi_CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return me_CommandType
            End Get
            Set(ByVal value As CommandType)
                me_CommandType = value
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return mo_Connection
            End Get
            Set(ByVal value As OleDbConnection)
                mo_Connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mo_Connection
            End Get
            Set(ByVal value As DbConnection)
                mo_Connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return mo_Parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return mo_Parameters
            End Get
        End Property

        Public Shadows Property Transaction As OleDbTransaction
            Get
                Return mo_Transaction
            End Get
            Set(ByVal value As OleDbTransaction)
                mo_Transaction = value
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return mo_Transaction
            End Get
            Set(ByVal value As DbTransaction)
                mo_Transaction = DirectCast(value, OleDbTransaction)
            End Set
        End Property

        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return me_UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                me_UpdatedRowSource = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible As Boolean
            Get
                Return mb_DesignTimeVisible
            End Get
            Set(ByVal value As Boolean)
                mb_DesignTimeVisible = value
            End Set
        End Property

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Public Shadows Function CreateParameter() As OleDbParameter
            Return New OleDbParameter()
        End Function

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return CreateParameter()
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim li_Affected As Integer
            Engine.Run(Me, CommandBehavior.Default, li_Affected)
            Return li_Affected
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Dim li_Affected As Integer
            For Each lo_Set As ResultSet In Engine.Run(Me, CommandBehavior.Default, li_Affected)
                If lo_Set.Rows.Count > 0 Then Return lo_Set.Rows(0)(0)
                Return Nothing
            Next
            Return Nothing
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim li_Affected As Integer
            Dim lo_Sets As List(Of ResultSet) = Engine.Run(Me, behavior, li_Affected)
            Return New OleDbDataReader(lo_Sets, li_Affected, mo_Connection, behavior)
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim lo_New As New OleDbCommand(ms_CommandText, mo_Connection, mo_Transaction)
            lo_New.CommandType = me_CommandType
            lo_New.CommandTimeout = mi_CommandTimeout
            lo_New.UpdatedRowSource = me_UpdatedRowSource
            For Each lo_P As OleDbParameter In mo_Parameters
                lo_New.Parameters.Add(DirectCast(lo_P.Clone(), OleDbParameter))
            Next
            Return lo_New
        End Function

    End Class

End Namespace
