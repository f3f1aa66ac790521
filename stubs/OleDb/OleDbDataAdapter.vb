' Stand-in for System.Data.OleDb.OleDbDataAdapter: Fill and Update (through System.Data.Common.DbDataAdapter) over
' the stand-in's commands. After an insert, the row's identity column gets the number the database gave it.
Namespace System.Data.OleDb

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter
        Implements IDbDataAdapter, ICloneable

        Private mo_Select As OleDbCommand
        Private mo_Insert As OleDbCommand
        Private mo_Update As OleDbCommand
        Private mo_Delete As OleDbCommand

        Public Event RowUpdating As EventHandler(Of RowUpdatingEventArgs)
        Public Event RowUpdated As EventHandler(Of RowUpdatedEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            mo_Select = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            mo_Select = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            mo_Select = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return mo_Select
            End Get
            Set(ByVal value As OleDbCommand)
                mo_Select = value
            End Set
        End Property

        Public Shadows Property InsertCommand As OleDbCommand
            Get
                Return mo_Insert
            End Get
            Set(ByVal value As OleDbCommand)
                mo_Insert = value
            End Set
        End Property

        Public Shadows Property UpdateCommand As OleDbCommand
            Get
                Return mo_Update
            End Get
            Set(ByVal value As OleDbCommand)
                mo_Update = value
            End Set
        End Property

        Public Shadows Property DeleteCommand As OleDbCommand
            Get
                Return mo_Delete
            End Get
            Set(ByVal value As OleDbCommand)
                mo_Delete = value
            End Set
        End Property

        Private Property IDbDataAdapter_SelectCommand As IDbCommand Implements IDbDataAdapter.SelectCommand
            Get
                Return mo_Select
            End Get
            Set(ByVal value As IDbCommand)
                mo_Select = DirectCast(value, OleDbCommand)
            End Set
        End Property

        Private Property IDbDataAdapter_InsertCommand As IDbCommand Implements IDbDataAdapter.InsertCommand
            Get
                Return mo_Insert
            End Get
            Set(ByVal value As IDbCommand)
                mo_Insert = DirectCast(value, OleDbCommand)
            End Set
        End Property

        Private Property IDbDataAdapter_UpdateCommand As IDbCommand Implements IDbDataAdapter.UpdateCommand
            Get
                Return mo_Update
            End Get
            Set(ByVal value As IDbCommand)
                mo_Update = DirectCast(value, OleDbCommand)
            End Set
        End Property

        Private Property IDbDataAdapter_DeleteCommand As IDbCommand Implements IDbDataAdapter.DeleteCommand
            Get
                Return mo_Delete
            End Get
            Set(ByVal value As IDbCommand)
                mo_Delete = DirectCast(value, OleDbCommand)
            End Set
        End Property

        Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, value)
        End Sub

        Protected Overrides Sub OnRowUpdated(ByVal value As RowUpdatedEventArgs)
            If value.StatementType = StatementType.Insert AndAlso value.Status = UpdateStatus.Continue AndAlso value.Row IsNot Nothing Then
                Dim lo_Cmd As OleDbCommand = TryCast(value.Command, OleDbCommand)
                If lo_Cmd IsNot Nothing AndAlso lo_Cmd.Connection IsNot Nothing AndAlso lo_Cmd.Connection.State = ConnectionState.Open Then
                    Engine.FillIdentity(lo_Cmd, value.Row)
                End If
            End If
            RaiseEvent RowUpdated(Me, value)
        End Sub

        Private Function Clone() As Object Implements ICloneable.Clone
            Dim lo_New As New OleDbDataAdapter()
            lo_New.mo_Select = mo_Select
            lo_New.mo_Insert = mo_Insert
            lo_New.mo_Update = mo_Update
            lo_New.mo_Delete = mo_Delete
            Return lo_New
        End Function

    End Class

End Namespace
