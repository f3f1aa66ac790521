' Holds one bank-account line of table aPyDD and moves it to and from the database over the shared
' go_Company.Connection. One constructor loads an existing aPyDD row by Id. The other copies the
' account setup of an aEmDD row and leaves Id at 0, so the object counts as not yet stored. Save
' writes every field except Id: it inserts when Id is 0 and updates otherwise. After an insert it
' reads back the new identity, so later calls update that same row.
Option Explicit On

Friend Class clsPyDD
    '000 Member variables
#Region " 000 Member variables "
    Private mi_Index As Integer 'Dynamic index
    'DB fields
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
#End Region
    '100 Class Data Constructors
#Region " 100 Class Data Constructors "
    Public Sub New(ByVal ai_IdEmDD As Integer, ByVal ai_Dummy As Integer)
        '------------------------------------------------------------------
        'OverView:  A special constructor which creates a clsPyDD object
        '           from the EmDD info. Use this constructor when you
        '           want to generate a PyDD record from EmDD
        'In:        ai_IdEmDD   AS Integer      EmDD record ID
        'In:        ai_Dummy    AS Integer      Dummy integer
        '------------------------------------------------------------------
        Dim lo_cmd As New OleDb.OleDbCommand
        Dim lo_dr As OleDb.OleDbDataReader

        'Get record from EmDD
        lo_cmd.Connection = go_Company.Connection
        lo_cmd.CommandText = "SELECT * FROM aEmDD WHERE Id = " & ai_IdEmDD

        ' The Finally block closes the reader even when a conversion below throws. If no row
        ' matches, the loop body never runs and the fields keep their defaults of 0, Nothing and
        ' False.
        lo_dr = lo_cmd.ExecuteReader
        Try
        Do While lo_dr.Read
            ' Id 0 makes a later Save insert a new aPyDD row. IdPy, Amount, Cleared and
            ' IsProcessed are reset because they are not copied from aEmDD.
            Me.Id = 0
            Me.IdPy = 0
            ' With Option Strict off, each Item value is converted implicitly to the property
            ' type, so a DBNull in any copied column raises an InvalidCastException.
            Me.ListPosition = lo_dr.Item("ListPosition")
            Me.BankACH = lo_dr.Item("BankACH")
            Me.Account = lo_dr.Item("Account")
            Me.Calculation = lo_dr.Item("Calculation")
            Me.Rate = lo_dr.Item("Rate")
            Me.Amount = 0
            Me.TransactionCode = lo_dr.Item("TransactionCode")
            Me.Cleared = False
            Me.IsProcessed = False
        Loop
        Finally
            lo_dr.Close()
        End Try

    End Sub

    Public Sub New(ByVal ai_Id As Integer)
        '------------------------------------------------------------------
        'OverView:  Create a clsPyDD object from the table record
        'In:        ai_Id   AS Integer      table record ID
        '------------------------------------------------------------------
        Dim lo_cmd As New OleDb.OleDbCommand
        Dim lo_dr As OleDb.OleDbDataReader

        'Get record from PyDD
        lo_cmd.Connection = go_Company.Connection
        lo_cmd.CommandText = "SELECT * FROM aPyDD WHERE Id = " & ai_Id

        lo_dr = lo_cmd.ExecuteReader
        Try
        Do While lo_dr.Read
            ' Each row read overwrites every field, so the last matching row would win. With no
            ' match the object keeps Id 0, and Save would then insert.
            Me.Id = lo_dr.Item("Id")
            Me.IdPy = lo_dr.Item("IdPy")
            Me.ListPosition = lo_dr.Item("ListPosition")
            Me.BankACH = lo_dr.Item("BankACH")
            Me.Account = lo_dr.Item("Account")
            Me.Calculation = lo_dr.Item("Calculation")
            Me.Rate = lo_dr.Item("Rate")
            Me.Amount = lo_dr.Item("Amount")
            Me.TransactionCode = lo_dr.Item("TransactionCode")
            Me.Cleared = lo_dr.Item("Cleared")
            Me.IsProcessed = lo_dr.Item("IsProcessed")
        Loop
        Finally
            lo_dr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Precondition: a nonzero Id must name an existing aPyDD row, because Rows(0) is read without
    ''' checking the row count.
    ''' </summary>
    Public Sub Save()
        Dim lo_cmd As New OleDb.OleDbCommand
        Dim lo_da As New OleDb.OleDbDataAdapter
        Dim lo_cb As OleDb.OleDbCommandBuilder
        Dim lo_dt As New DataTable
        Dim lo_dr As DataRow

        lo_cmd.Connection = go_Company.Connection
        lo_cmd.CommandText = "SELECT TOP 1 * FROM aPyDD WHERE Id = " & Me.Id
        lo_da.SelectCommand = lo_cmd
        ' The command builder derives INSERT and UPDATE commands from this single-table select.
        ' Fill also supplies the column schema that NewRow needs, even when no row comes back.
        lo_cb = New OleDb.OleDbCommandBuilder(lo_da)
        lo_da.Fill(lo_dt)

        ' Id is never written to the row below, so on insert the database assigns it.
        If Me.Id = 0 Then
            'Create a new record
            lo_dr = lo_dt.NewRow()
        Else
            'Update the existing record
            lo_dr = lo_dt.Rows(0)
        End If

        'Assign values into DB fields
        lo_dr.Item("IdPy") = Me.IdPy
        lo_dr.Item("ListPosition") = Me.ListPosition
        lo_dr.Item("BankACH") = Me.BankACH
        lo_dr.Item("Account") = Me.Account
        lo_dr.Item("Calculation") = Me.Calculation
        lo_dr.Item("Rate") = Me.Rate
        lo_dr.Item("Amount") = Me.Amount
        lo_dr.Item("TransactionCode") = Me.TransactionCode
        lo_dr.Item("Cleared") = Me.Cleared
        lo_dr.Item("IsProcessed") = Me.IsProcessed

        If Me.Id = 0 Then
            'New record -> Add
            lo_dt.Rows.Add(lo_dr)
        End If

        'Update
        lo_da.Update(lo_dt)

        If Me.Id = 0 Then
            'Fetch the new ID and assign to Me.Id
            lo_cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyDD"
            ' ExecuteScalar takes the first column of the first row, and @@IDENTITY gives the last
            ' identity generated on this connection. For example, if the insert got 57, Id becomes
            ' 57 and the next Save updates row 57.
            Me.Id = lo_cmd.ExecuteScalar
        End If
    End Sub
#End Region
    'Properties
#Region " Properties "
    Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Property IdPy() As Integer
        Get
            Return mi_IdPy
        End Get
        Set(ByVal Value As Integer)
            mi_IdPy = Value
        End Set
    End Property

    Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Property BankACH() As String
        Get
            Return ms_BankACH
        End Get
        Set(ByVal Value As String)
            ms_BankACH = Value
        End Set
    End Property

    Property Account() As String
        Get
            Return ms_Account
        End Get
        Set(ByVal Value As String)
            ms_Account = Value
        End Set
    End Property

    Property Calculation() As RenbeTix.Support.cEnum.DDCalculation
        Get
            Return me_Calculation
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.DDCalculation)
            me_Calculation = Value
        End Set
    End Property

    Property Rate() As Decimal
        Get
            Return mc_Rate
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate = Value
        End Set
    End Property

    Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property

    Property TransactionCode() As RenbeTix.Support.cEnum.DDTransactionCode
        Get
            Return me_TransactionCode
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.DDTransactionCode)
            me_TransactionCode = Value
        End Set
    End Property

    Property Cleared() As Boolean
        Get
            Return mb_Cleared
        End Get
        Set(ByVal Value As Boolean)
            mb_Cleared = Value
        End Set
    End Property

    Property IsProcessed() As Boolean
        Get
            Return mb_IsProcessed
        End Get
        Set(ByVal Value As Boolean)
            mb_IsProcessed = Value
        End Set
    End Property

    ''' <summary>
    ''' This value lives only in memory, because neither constructor nor Save reads or writes it.
    ''' </summary>
    Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property
#End Region
End Class
