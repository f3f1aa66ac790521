' Loads one payment-line record and writes it back to the aPyDD table. One constructor builds an
' unsaved record from a template row in aEmDD, and the other loads an existing aPyDD row by Id.
' Both run a parameterized query on the shared go_Company.Connection and copy the columns into
' private fields. Save looks up the same row by Id through a data adapter. It inserts when Id is
' zero and updates otherwise, then stores the new identity after an insert. The properties read
' and write the fields without checks.
Option Strict Off
Option Explicit On

Public Class clsPyDD

    Private mi_Index As Integer

    Private mi_Id As Integer

    Private mi_IdPy As Integer

    Private mi_ListPosition As Integer

    Private ms_BankACH As String

    Private ms_Account As String

    Private me_Calculation As RenbeTix.Support.cEnum.DDCalculation

    Private mc_Rate As Decimal

    Private mc_Amount As Decimal

    Private me_TransactionCode As RenbeTix.Support.cEnum.DDTransactionCode

    Private mb_Cleared As Boolean

    Private mb_IsProcessed As Boolean

    ''' <summary>
    ''' Copies only the template columns from aEmDD. Id and IdPy are zero, Amount is 0 and both
    ''' flags are False, so a later Save inserts a new aPyDD row. The caller must set IdPy before
    ''' saving.
    ''' </summary>
    Public Sub New(ByVal ai_IdEmDD As Integer, ByVal ai_Dummy As Integer)

        Dim loCmd As New OleDb.OleDbCommand
        Dim loDataReader As OleDb.OleDbDataReader

        loCmd.Connection = go_Company.Connection

        loCmd.CommandText = "SELECT * FROM aEmDD WHERE Id = ?"
        loCmd.Parameters.AddWithValue("Id", ai_IdEmDD)

        loDataReader = loCmd.ExecuteReader

        Try
        ' If no row matches, the loop body never runs and the fields keep their defaults (0,
        ' Nothing, False). With Option Strict Off each Item value is converted implicitly, so a
        ' DBNull column throws here. The Finally block still closes the reader.
        While loDataReader.Read

            mi_Id = 0
            mi_IdPy = 0

            mi_ListPosition = loDataReader.Item("ListPosition")

            ms_BankACH = loDataReader.Item("BankACH")

            ms_Account = loDataReader.Item("Account")

            me_Calculation = loDataReader.Item("Calculation")

            mc_Rate = loDataReader.Item("Rate")

            mc_Amount = 0

            me_TransactionCode = loDataReader.Item("TransactionCode")

            mb_Cleared = False

            mb_IsProcessed = False

        End While

        Finally
            loDataReader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads every column, including Id, from an existing aPyDD row, so a later Save updates that
    ''' row instead of inserting.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)

        Dim loCmd As New OleDb.OleDbCommand
        Dim loDataReader As OleDb.OleDbDataReader

        loCmd.Connection = go_Company.Connection

        loCmd.CommandText = "SELECT * FROM aPyDD WHERE Id = ?"
        loCmd.Parameters.AddWithValue("Id", ai_Id)

        loDataReader = loCmd.ExecuteReader

        Try
        While loDataReader.Read

            mi_Id = loDataReader.Item("Id")

            mi_IdPy = loDataReader.Item("IdPy")

            mi_ListPosition = loDataReader.Item("ListPosition")

            ms_BankACH = loDataReader.Item("BankACH")

            ms_Account = loDataReader.Item("Account")

            me_Calculation = loDataReader.Item("Calculation")

            mc_Rate = loDataReader.Item("Rate")

            mc_Amount = loDataReader.Item("Amount")

            me_TransactionCode = loDataReader.Item("TransactionCode")

            mb_Cleared = loDataReader.Item("Cleared")

            mb_IsProcessed = loDataReader.Item("IsProcessed")

        End While

        Finally
            loDataReader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Inserts or updates this record in aPyDD, depending on whether mi_Id is zero.
    ''' </summary>
    Public Sub Save()

        Const lsTAB As String = "aPyDD"

        Dim loCmd As New OleDb.OleDbCommand
        Dim lo_Adapter As New OleDb.OleDbDataAdapter
        Dim lo_Bldr As OleDb.OleDbCommandBuilder
        Dim lo_Dt As DataTable = New DataTable
        Dim lo_Row As DataRow

        loCmd.Connection = go_Company.Connection

        loCmd.CommandText = "SELECT TOP 1 * FROM " & lsTAB & " WHERE Id = ?"
        loCmd.Parameters.AddWithValue("Id", mi_Id)

        lo_Adapter.SelectCommand = loCmd
            ' The command builder derives the INSERT and UPDATE commands from this SELECT, so the
            ' table needs a primary key that the query returns.
            lo_Bldr = New OleDb.OleDbCommandBuilder(lo_Adapter)

            lo_Adapter.Fill(lo_Dt)

        ' A zero Id marks a record that has not been saved yet. NewRow takes its columns from the
        ' schema that Fill loaded. For a nonzero Id, Rows(0) throws if no row with that Id exists.
        If mi_Id = 0 Then
            lo_Row = lo_Dt.NewRow
        Else
            lo_Row = lo_Dt.Rows(0)
        End If

        lo_Row("IdPy") = mi_IdPy

        lo_Row("ListPosition") = mi_ListPosition

        lo_Row("BankACH") = ms_BankACH

        lo_Row("Account") = ms_Account

        lo_Row("Calculation") = me_Calculation

        lo_Row("Rate") = mc_Rate

        lo_Row("Amount") = mc_Amount

        lo_Row("TransactionCode") = me_TransactionCode

        lo_Row("Cleared") = mb_Cleared

        lo_Row("IsProcessed") = mb_IsProcessed

        ' Only a new row must be added to the table. Changes to an existing row are already
        ' tracked, so Update issues an UPDATE for it.
        If mi_Id = 0 Then
            lo_Dt.Rows.Add(lo_Row)
        End If

        lo_Adapter.Update(lo_Dt)

        ' @@IDENTITY returns the last identity value generated on this connection, so this query
        ' must run on the same connection right after Update. For example, if the insert created
        ' Id 57, mi_Id becomes 57 and the next Save updates that row.
        If mi_Id = 0 Then
            loCmd.Parameters.Clear()
            loCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM " & lsTAB
            mi_Id = loCmd.ExecuteScalar()
        End If

    End Sub

    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdPy() As Integer
        Get
            IdPy = mi_IdPy
        End Get
        Set(ByVal Value As Integer)
            mi_IdPy = Value
        End Set
    End Property

    Public Property ListPosition() As Integer
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Public Property BankACH() As String
        Get
            BankACH = ms_BankACH
        End Get
        Set(ByVal Value As String)
            ms_BankACH = Value
        End Set
    End Property

    Public Property Account() As String
        Get
            Account = ms_Account
        End Get
        Set(ByVal Value As String)
            ms_Account = Value
        End Set
    End Property

    Public Property Calculation() As RenbeTix.Support.cEnum.DDCalculation
        Get
            Calculation = me_Calculation
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.DDCalculation)
            me_Calculation = Value
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            Rate = mc_Rate
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Amount = mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property

    Public Property TransactionCode() As RenbeTix.Support.cEnum.DDTransactionCode
        Get
            TransactionCode = me_TransactionCode
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.DDTransactionCode)
            me_TransactionCode = Value
        End Set
    End Property

    Public Property Cleared() As Boolean
        Get
            Cleared = mb_Cleared
        End Get
        Set(ByVal Value As Boolean)
            mb_Cleared = Value
        End Set
    End Property

    Public Property IsProcessed() As Boolean
        Get
            IsProcessed = mb_IsProcessed
        End Get
        Set(ByVal Value As Boolean)
            mb_IsProcessed = Value
        End Set
    End Property

    ''' <summary>
    ''' Index is neither loaded nor saved. It lives only in memory and is set and read by the
    ''' caller.
    ''' </summary>
    Public Property Index() As Integer
        Get
            Index = mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

End Class
