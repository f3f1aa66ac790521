' Stand-in for System.Data.OleDb.OleDbCommandBuilder: writes the INSERT, UPDATE and DELETE commands an adapter's
' Update needs from its SELECT (System.Data.Common.DbCommandBuilder does the work; names in [ ], ? markers).
Namespace System.Data.OleDb

    Public NotInheritable Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New()
            MyBase.New()
            QuotePrefix = "["
            QuoteSuffix = "]"
        End Sub

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Me.New()
            DataAdapter = adapter
        End Sub

        Public Shadows Property DataAdapter As OleDbDataAdapter
            Get
                Return DirectCast(MyBase.DataAdapter, OleDbDataAdapter)
            End Get
            Set(ByVal value As OleDbDataAdapter)
                MyBase.DataAdapter = value
            End Set
        End Property

        Public Shadows Function GetInsertCommand() As OleDbCommand
            Return DirectCast(MyBase.GetInsertCommand(), OleDbCommand)
        End Function

        Public Shadows Function GetInsertCommand(ByVal useColumnsForParameterNames As Boolean) As OleDbCommand
            Return DirectCast(MyBase.GetInsertCommand(useColumnsForParameterNames), OleDbCommand)
        End Function

        Public Shadows Function GetUpdateCommand() As OleDbCommand
            Return DirectCast(MyBase.GetUpdateCommand(), OleDbCommand)
        End Function

        Public Shadows Function GetUpdateCommand(ByVal useColumnsForParameterNames As Boolean) As OleDbCommand
            Return DirectCast(MyBase.GetUpdateCommand(useColumnsForParameterNames), OleDbCommand)
        End Function

        Public Shadows Function GetDeleteCommand() As OleDbCommand
            Return DirectCast(MyBase.GetDeleteCommand(), OleDbCommand)
        End Function

        Public Shadows Function GetDeleteCommand(ByVal useColumnsForParameterNames As Boolean) As OleDbCommand
            Return DirectCast(MyBase.GetDeleteCommand(useColumnsForParameterNames), OleDbCommand)
        End Function

        Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal datarow As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
            Dim lo_P As OleDbParameter = DirectCast(parameter, OleDbParameter)
            Dim lo_Type As Object = datarow(SchemaTableColumn.ProviderType)
            If Not TypeOf lo_Type Is DBNull Then lo_P.OleDbType = CType(CInt(lo_Type), OleDbType)
        End Sub

        Protected Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal.ToString(CultureInfo.InvariantCulture)
        End Function

        Protected Overrides Function GetParameterName(ByVal parameterName As String) As String
            Return "@" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
            Return "?"
        End Function

        Public Overrides Function QuoteIdentifier(ByVal unquotedIdentifier As String) As String
            Return "[" & unquotedIdentifier.Replace("]", "]]") & "]"
        End Function

        Public Overrides Function UnquoteIdentifier(ByVal quotedIdentifier As String) As String
            If quotedIdentifier.StartsWith("[") AndAlso quotedIdentifier.EndsWith("]") Then
                Return quotedIdentifier.Substring(1, quotedIdentifier.Length - 2).Replace("]]", "]")
            End If
            Return quotedIdentifier
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
            Dim lo_Adapter As OleDbDataAdapter = DirectCast(adapter, OleDbDataAdapter)
            If adapter Is MyBase.DataAdapter Then
                RemoveHandler lo_Adapter.RowUpdating, AddressOf OnRowUpdating
            Else
                AddHandler lo_Adapter.RowUpdating, AddressOf OnRowUpdating
            End If
        End Sub

        Private Sub OnRowUpdating(ByVal sender As Object, ByVal e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub

    End Class

End Namespace
