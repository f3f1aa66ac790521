' Stand-in for System.Data.OleDb.OleDbException: the error of a failed open or command, with the HRESULT that
' OLE DB gives (ErrorCode), e.g. -2147217900 (DB_E_ERRORSINCOMMAND) or -2147467259 (E_FAIL).
Namespace System.Data.OleDb

    <Serializable()>
    Public NotInheritable Class OleDbException
        Inherits DbException

        Friend Const E_FAIL As Integer = -2147467259
        Friend Const DB_E_ERRORSINCOMMAND As Integer = -2147217900
        Friend Const DB_E_PARAMNOTOPTIONAL As Integer = -2147217904

        Friend Sub New(ByVal message As String, ByVal errorCode As Integer, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
            HResult = errorCode
        End Sub

        Public Overrides ReadOnly Property ErrorCode As Integer
            Get
                Return HResult
            End Get
        End Property

    End Class

End Namespace
