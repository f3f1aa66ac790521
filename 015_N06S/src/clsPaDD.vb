' Loads, holds and saves one aPaDD row: bank ACH, account, a calculation kind with its rate, an
' amount, a transaction code and two status flags, linked to a parent record by IdPa. The
' two-argument constructor seeds an unsaved instance from an aRcDD row and resets Id, IdPa, Amount
' and both flags. The one-argument constructor loads an existing aPaDD row by Id. Save inserts
' when Id is 0 and stores the new identity in Id; otherwise it updates the matching row. All
' access runs on go_Company.Connection, which must already be open for the readers.
Imports RenbeTix.Support

Public Class clsPaDD

    ''' <summary>
    ''' Index is read and written only through its property; neither constructor nor Save touches
    ''' it, so it is not persisted.
    ''' </summary>
    Private mi_Index As Integer

    Private mi_Id As Integer
    Private mi_IdPa As Integer
    Private mi_ListPosition As Integer
    Private ms_BankACH As String
    Private ms_Account As String
    Private me_Calculation As cEnum.DDCalculation
    Private mc_Rate As Decimal 'Amount or Decimal between 0 and 100
    Private mc_Amount As Decimal
    Private me_TransactionCode As cEnum.DDTransactionCode
    Private mb_Cleared As Boolean
    Private mb_IsProcessed As Boolean

    ''' <summary>
    ''' Create new PaDD by copying settings from RcDD (when new Accumulator is selected)
    '''     NO Database-manipulation here
    ''' </summary>
    ''' <param name="ai_IdRcDD"></param>
    ''' <param name="ai_Dummy">only to distinguish between constructors</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ai_IdRcDD As Integer, ByVal ai_Dummy As Integer)

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Read As OleDb.OleDbDataReader

        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT * " & _
                             "FROM aRcDD " & _
                             "WHERE Id = " & ai_IdRcDD
        lo_Read = lo_Cmd.ExecuteReader

        Try
        ' With no matching row the loop never runs and the fields keep their defaults (0, Nothing,
        ' False); with several rows the last one wins.
        While lo_Read.Read()

            ' Id 0 is what makes Save insert a new row; IdPa stays 0 until the caller assigns the
            ' owner before saving.
            mi_Id = 0
            mi_IdPa = 0
            ' Values convert implicitly from Object, so these columns must not hold nulls, which
            ' would fail the conversion.
            mi_ListPosition = lo_Read("ListPosition")
            ms_BankACH = lo_Read("BankACH")
            ms_Account = lo_Read("Account")
            me_Calculation = CType(lo_Read("Calculation"), cEnum.DDCalculation)
            mc_Rate = lo_Read("Rate")
            ' Only the setup (position, bank, account, calculation, rate, code) is copied; Amount
            ' and the flags start fresh for the new record.
            mc_Amount = 0
            me_TransactionCode = CType(lo_Read("TransactionCode"), cEnum.DDTransactionCode)
            mb_Cleared = False
            mb_IsProcessed = False

        End While
        Finally
        ' Finally closes the reader even when a conversion throws, so the shared connection is not
        ' left with an open reader.
        lo_Read.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Create from already existing PaDD
    ''' </summary>
    ''' <param name="ai_Id"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ai_Id As Integer)

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Read As OleDb.OleDbDataReader

        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT * " & _
                             "FROM aPaDD " & _
                             "WHERE Id = " & ai_Id
        lo_Read = lo_Cmd.ExecuteReader

        Try
        While lo_Read.Read()
            ' Id and IdPa come from the row, so a later Save takes the update path for this same
            ' row.
            mi_Id = lo_Read("Id")
            mi_IdPa = lo_Read("IdPa")
            mi_ListPosition = lo_Read("ListPosition")
            ms_BankACH = lo_Read("BankACH")
            ms_Account = lo_Read("Account")
            me_Calculation = CType(lo_Read("Calculation"), cEnum.DDCalculation)
            mc_Rate = lo_Read("Rate")
            mc_Amount = lo_Read("Amount")
            me_TransactionCode = CType(lo_Read("TransactionCode"), cEnum.DDTransactionCode)
            mb_Cleared = lo_Read("Cleared")
            mb_IsProcessed = lo_Read("IsProcessed")
        End While
        Finally
        lo_Read.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Chooses insert or update by Id: a seeded instance with Id 0 is inserted and receives, say,
    ''' Id 17, so a second Save finds row 17 and updates it.
    ''' </summary>
    Public Sub Save()

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Dap As OleDb.OleDbDataAdapter
        Dim lo_Cmb As OleDb.OleDbCommandBuilder
        Dim lo_Tbl As DataTable
        Dim lo_Row As DataRow

        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPaDD " & _
                                "WHERE Id = " & mi_Id

        lo_Dap = New OleDb.OleDbDataAdapter
        lo_Dap.SelectCommand = lo_Cmd
        ' The builder derives the INSERT and UPDATE commands used by Update from the SELECT *
        ' schema, which must include the key column.
        lo_Cmb = New OleDb.OleDbCommandBuilder(lo_Dap)
        lo_Tbl = New DataTable
        lo_Dap.Fill(lo_Tbl)

        If mi_Id = 0 Then
            lo_Row = lo_Tbl.NewRow
        Else
            ' A nonzero Id must still exist in aPaDD, or Rows(0) throws.
            lo_Row = lo_Tbl.Rows(0)
        End If

        lo_Row("IdPa") = mi_IdPa
        lo_Row("ListPosition") = mi_ListPosition
        lo_Row("BankACH") = ms_BankACH
        lo_Row("Account") = ms_Account
        lo_Row("Calculation") = me_Calculation
        lo_Row("Rate") = mc_Rate
        lo_Row("Amount") = mc_Amount
        lo_Row("TransactionCode") = me_TransactionCode
        lo_Row("Cleared") = mb_Cleared
        lo_Row("IsProcessed") = mb_IsProcessed

        ' Only a new row needs adding; an existing row is already in the table, and the
        ' assignments above mark it modified.
        If mi_Id = 0 Then lo_Tbl.Rows.Add(lo_Row)

        lo_Dap.Update(lo_Tbl) 'Write on disk

        If mi_Id = 0 Then
            ' @@IDENTITY returns the identity last generated on this connection, so this must run
            ' on the same connection right after Update.
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPaDD"
            mi_Id = lo_Cmd.ExecuteScalar
        End If
    End Sub

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal value As Integer)
            mi_Id = value
        End Set
    End Property
    Public Property IdPa() As Integer
        Get
            Return mi_IdPa
        End Get
        Set(ByVal value As Integer)
            mi_IdPa = value
        End Set
    End Property
    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal value As Integer)
            mi_ListPosition = value
        End Set
    End Property
    Public Property BankACH() As String
        Get
            Return ms_BankACH
        End Get
        Set(ByVal value As String)
            ms_BankACH = value
        End Set
    End Property
    Public Property Account() As String
        Get
            Return ms_Account
        End Get
        Set(ByVal value As String)
            ms_Account = value
        End Set
    End Property
    ''' <summary>
    ''' Property Calculation as Enum
    ''' </summary>
    ''' <value>DDCalculation</value>
    ''' <returns>DDCalculation</returns>
    ''' <remarks></remarks>
    Public Property Calculation() As cEnum.DDCalculation
        Get
            Return me_Calculation
        End Get
        Set(ByVal value As cEnum.DDCalculation)
            me_Calculation = value
        End Set
    End Property
    Public Property Rate() As Decimal
        Get
            Return mc_Rate
        End Get
        Set(ByVal value As Decimal)
            mc_Rate = value
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal value As Decimal)
            mc_Amount = value
        End Set
    End Property

    ''' <summary>
    ''' Property TransactionCode as Enum
    ''' </summary>
    ''' <value>DDTransactionCode</value>
    ''' <returns>DDTransactionCode</returns>
    ''' <remarks></remarks>
    Public Property TransactionCode() As cEnum.DDTransactionCode
        Get
            Return me_TransactionCode
        End Get
        Set(ByVal value As cEnum.DDTransactionCode)
            me_TransactionCode = value
        End Set
    End Property
    Public Property Cleared() As Boolean
        Get
            Return mb_Cleared
        End Get
        Set(ByVal value As Boolean)
            mb_Cleared = value
        End Set
    End Property
    Public Property IsProcessed() As Boolean
        Get
            Return mb_IsProcessed
        End Get
        Set(ByVal value As Boolean)
            mb_IsProcessed = value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal value As Integer)
            mi_Index = value
        End Set
    End Property
End Class
