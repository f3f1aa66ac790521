' Stand-in for System.Data.OleDb.OleDbDataReader: reads the results of a command (already read from SQLite into
' memory), typed as Jet or SQL Server types them.
Namespace System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly mo_Sets As List(Of ResultSet)
        Private ReadOnly mi_Affected As Integer
        Private ReadOnly mo_Connection As OleDbConnection
        Private ReadOnly me_Behavior As CommandBehavior
        Private mi_Set As Integer
        Private mi_Row As Integer = -1
        Private mb_Closed As Boolean

        Friend Sub New(ByVal ao_Sets As List(Of ResultSet), ByVal ai_Affected As Integer, ByVal ao_Connection As OleDbConnection, ByVal ae_Behavior As CommandBehavior)
            mo_Sets = ao_Sets
            mi_Affected = ai_Affected
            mo_Connection = ao_Connection
            me_Behavior = ae_Behavior
        End Sub

        Private ReadOnly Property Current As ResultSet
            Get
                If mb_Closed Then Throw New InvalidOperationException("Invalid attempt to call this method when reader is closed.")
                If mi_Set < mo_Sets.Count Then Return mo_Sets(mi_Set)
                Return Nothing
            End Get
        End Property

        Private Function Row() As Object()
            Dim lo_Set As ResultSet = Current
            If lo_Set Is Nothing OrElse mi_Row < 0 OrElse mi_Row >= lo_Set.Rows.Count Then
                Throw New InvalidOperationException("No data exists for the row/column.")
            End If
            Return lo_Set.Rows(mi_Row)
        End Function

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Dim lo_Set As ResultSet = Current
                Return If(lo_Set Is Nothing, 0, lo_Set.Names.Length)
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Dim lo_Set As ResultSet = Current
                Return lo_Set IsNot Nothing AndAlso lo_Set.Rows.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mb_Closed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return mi_Affected
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return GetValue(index)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            Dim lo_Set As ResultSet = Current
            If lo_Set Is Nothing Then Return False
            If mi_Row < lo_Set.Rows.Count Then mi_Row += 1
            Return mi_Row < lo_Set.Rows.Count
        End Function

        Public Overrides Function NextResult() As Boolean
            If mb_Closed Then Throw New InvalidOperationException("Invalid attempt to call NextResult when reader is closed.")
            If mi_Set < mo_Sets.Count Then mi_Set += 1
            mi_Row = -1
            Return mi_Set < mo_Sets.Count
        End Function

        Public Overrides Sub Close()
            If mb_Closed Then Exit Sub
            mb_Closed = True
            If (me_Behavior And CommandBehavior.CloseConnection) <> 0 AndAlso mo_Connection IsNot Nothing Then mo_Connection.Close()
        End Sub

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return Current.Names(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Dim lo_Set As ResultSet = Current
            If lo_Set IsNot Nothing Then
                Dim li As Integer = Array.IndexOf(lo_Set.Names, name)
                If li >= 0 Then Return li
                For li = 0 To lo_Set.Names.Length - 1
                    If String.Equals(lo_Set.Names(li), name, StringComparison.OrdinalIgnoreCase) Then Return li
                Next
                ' Jet names a column written "Table.Column" by its column alone; where the FROM nests
                ' its joins in brackets SQLite names the second column of a name "Column:1".
                For li = 0 To lo_Set.Names.Length - 1
                    If lo_Set.Names(li).StartsWith(name & ":", StringComparison.OrdinalIgnoreCase) Then Return li
                Next
            End If
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return If(Current.Types(ordinal), GetType(Object))
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Dim lo_Set As ResultSet = Current
            If Not String.IsNullOrEmpty(lo_Set.Declared(ordinal)) Then Return lo_Set.Declared(ordinal)
            Return "DBTYPE_" & Store.OleDbTypeOf(GetFieldType(ordinal)).ToString().ToUpperInvariant()
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return Row()(ordinal)
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Dim lo_Row() As Object = Row()
            Dim n As Integer = Math.Min(values.Length, lo_Row.Length)
            Array.Copy(lo_Row, values, n)
            Return n
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return DirectCast(GetValue(ordinal), Boolean)
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return DirectCast(GetValue(ordinal), Byte)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return DirectCast(GetValue(ordinal), String)(0)
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As DateTime
            Return DirectCast(GetValue(ordinal), DateTime)
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return DirectCast(GetValue(ordinal), Decimal)
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return DirectCast(GetValue(ordinal), Double)
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return DirectCast(GetValue(ordinal), Single)
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return DirectCast(GetValue(ordinal), Guid)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return DirectCast(GetValue(ordinal), Short)
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return DirectCast(GetValue(ordinal), Integer)
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return DirectCast(GetValue(ordinal), Long)
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return DirectCast(GetValue(ordinal), String)
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Dim lo_Data() As Byte = DirectCast(GetValue(ordinal), Byte())
            If buffer Is Nothing Then Return lo_Data.Length
            Dim n As Integer = CInt(Math.Max(0, Math.Min(length, lo_Data.Length - dataOffset)))
            Array.Copy(lo_Data, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Dim ls_Data As String = DirectCast(GetValue(ordinal), String)
            If buffer Is Nothing Then Return ls_Data.Length
            Dim n As Integer = CInt(Math.Max(0, Math.Min(length, ls_Data.Length - dataOffset)))
            ls_Data.CopyTo(CInt(dataOffset), buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me, (me_Behavior And CommandBehavior.CloseConnection) <> 0)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Dim lo_Set As ResultSet = Current
            If lo_Set Is Nothing Then Return Nothing
            If lo_Set.Schema IsNot Nothing Then Return lo_Set.Schema
            Dim lo_Schema As New DataTable("SchemaTable")
            lo_Schema.Columns.Add(SchemaTableColumn.ColumnName, GetType(String))
            lo_Schema.Columns.Add(SchemaTableColumn.ColumnOrdinal, GetType(Integer))
            lo_Schema.Columns.Add(SchemaTableColumn.ColumnSize, GetType(Integer))
            lo_Schema.Columns.Add(SchemaTableColumn.DataType, GetType(Type))
            lo_Schema.Columns.Add(SchemaTableColumn.ProviderType, GetType(Integer))
            lo_Schema.Columns.Add(SchemaTableColumn.IsLong, GetType(Boolean))
            lo_Schema.Columns.Add(SchemaTableColumn.AllowDBNull, GetType(Boolean))
            For li As Integer = 0 To lo_Set.Names.Length - 1
                Dim lo_Type As Type = If(lo_Set.Types(li), GetType(Object))
                lo_Schema.Rows.Add(lo_Set.Names(li), li, -1, lo_Type, CInt(Store.OleDbTypeOf(lo_Type)), Store.IsLongType(lo_Set.Declared(li)), True)
            Next
            Return lo_Schema
        End Function

    End Class

End Namespace
