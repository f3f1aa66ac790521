' Stand-in for System.Data.OleDb.OleDbParameter: a value for a ? marker, taken by position.
Namespace System.Data.OleDb

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter
        Implements ICloneable

        Private ms_Name As String = ""
        Private mo_Value As Object
        Private me_OleDbType As OleDbType = OleDbType.VarWChar
        Private mb_TypeSet As Boolean
        Private me_Direction As ParameterDirection = ParameterDirection.Input
        Private mb_IsNullable As Boolean
        Private mi_Size As Integer
        Private ms_SourceColumn As String = ""
        Private mb_SourceColumnNullMapping As Boolean
        Private me_SourceVersion As DataRowVersion = DataRowVersion.Current
        Private mi_Precision As Byte
        Private mi_Scale As Byte

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            mo_Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer)
            Me.New(name, dataType)
            mi_Size = size
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal srcColumn As String)
            Me.New(name, dataType, size)
            SourceColumn = srcColumn
        End Sub

        Friend ReadOnly Property TypeWasSet As Boolean
            Get
                Return mb_TypeSet
            End Get
        End Property

        Public Property OleDbType As OleDbType
            Get
                If mb_TypeSet Then Return me_OleDbType
                If mo_Value Is Nothing OrElse TypeOf mo_Value Is DBNull Then Return OleDbType.VarWChar
                If TypeOf mo_Value Is [Enum] Then Return Store.OleDbTypeOf([Enum].GetUnderlyingType(mo_Value.GetType()))
                Return Store.OleDbTypeOf(mo_Value.GetType())
            End Get
            Set(ByVal value As OleDbType)
                me_OleDbType = value
                mb_TypeSet = True
            End Set
        End Property

        Public Overrides Property DbType As DbType
            Get
                Return Store.DbTypeOf(OleDbType)
            End Get
            Set(ByVal value As DbType)
                OleDbType = Store.OleDbTypeOf(value)
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            mb_TypeSet = False
            me_OleDbType = OleDbType.VarWChar
        End Sub

        Public Overrides Property Direction As ParameterDirection
            Get
                Return me_Direction
            End Get
            Set(ByVal value As ParameterDirection)
                me_Direction = value
            End Set
        End Property

        Public Overrides Property IsNullable As Boolean
            Get
                Return mb_IsNullable
            End Get
            Set(ByVal value As Boolean)
                mb_IsNullable = value
            End Set
        End Property

        Public Overrides Property ParameterName As String
            Get
                Return ms_Name
            End Get
            Set(ByVal value As String)
                ms_Name = If(value, "")
            End Set
        End Property

        Public Overrides Property Size As Integer
            Get
                Return mi_Size
            End Get
            Set(ByVal value As Integer)
                mi_Size = value
            End Set
        End Property

        Public Overrides Property SourceColumn As String
            Get
                Return ms_SourceColumn
            End Get
            Set(ByVal value As String)
                ms_SourceColumn = If(value, "")
            End Set
        End Property

        Public Overrides Property SourceColumnNullMapping As Boolean
            Get
                Return mb_SourceColumnNullMapping
            End Get
            Set(ByVal value As Boolean)
                mb_SourceColumnNullMapping = value
            End Set
        End Property

        Public Overrides Property SourceVersion As DataRowVersion
            Get
                Return me_SourceVersion
            End Get
            Set(ByVal value As DataRowVersion)
                me_SourceVersion = value
            End Set
        End Property

        Public Overrides Property Value As Object
            Get
                Return mo_Value
            End Get
            Set(ByVal value As Object)
                mo_Value = value
            End Set
        End Property

        Public Overrides Property Precision As Byte
            Get
                Return mi_Precision
            End Get
            Set(ByVal value As Byte)
                mi_Precision = value
            End Set
        End Property

        Public Overrides Property Scale As Byte
            Get
                Return mi_Scale
            End Get
            Set(ByVal value As Byte)
                mi_Scale = value
            End Set
        End Property

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim lo_New As DbParameter = DirectCast(MemberwiseClone(), DbParameter)
            Return lo_New
        End Function

        Public Overrides Function ToString() As String
            Return ms_Name
        End Function

    End Class

End Namespace
