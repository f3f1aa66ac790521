' Holds one bank-account row of the aEmDD table (BankACH, Account, TransactionCode, Calculation,
' Rate) for an employee and moves it between memory and the database over the shared
' go_Company.Connection. The one-argument constructor builds an unsaved record with Id 0 and
' defaults, and the two-argument one loads an existing row by Id. The properties change fields in
' memory only. Save then chooses insert, update or delete from Status and Id, so nothing reaches
' the table until Save is called.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsEmDD

    ''' <summary>
    ''' Builds a record that is not yet in the table. mi_Id keeps its field default of 0, and that
    ''' is what makes Save insert rather than update.
    ''' </summary>
    Public Sub New(ByVal ai_IdEm As Integer)
        mi_IdEm = ai_IdEm
        me_Status = cEnum.Status.Active
        mi_ListPosition = 0
        ms_BankACH = ""
        ms_Account = ""
        me_Calculation = cEnum.DDCalculation.None
        md_Rate = -1
        mb_IsActive = True
        me_TransactionCode = cEnum.DDTransactionCode.Checking
    End Sub

    ''' <summary>
    ''' Loads the row whose Id is ai_Id through go_Company.Connection. The result of Read is not
    ''' checked, so when no row matches, the first Item access throws. With Option Strict Off each
    ''' Object from the reader is converted implicitly to the field's type, and a DBNull column
    ''' fails that conversion.
    ''' </summary>
    Public Sub New(ByRef ao_CNN As OleDbConnection, ByVal ai_Id As Integer)

        'Get Data
        Dim lo_Com As New OleDbCommand
        lo_Com.Connection = go_Company.Connection
        lo_Com.CommandText = "SELECT * FROM aEmDD WHERE Id = " & ai_Id
        Dim lo_Rea As OleDbDataReader = lo_Com.ExecuteReader
        Try
        lo_Rea.Read()

        mi_Id = ai_Id
        mi_IdEm = lo_Rea.Item("IdEm")
        me_Status = lo_Rea.Item("Status")
        mi_ListPosition = lo_Rea.Item("ListPosition")
        ms_BankACH = lo_Rea.Item("BankACH")
        ms_Account = lo_Rea.Item("Account")
        me_Calculation = lo_Rea.Item("Calculation")
        md_Rate = lo_Rea.Item("Rate")
        mb_IsActive = lo_Rea.Item("IsActive")
        me_TransactionCode = lo_Rea.Item("TransactionCode")

        Finally
        ' Runs in the Finally, so the reader is closed even when a field read throws, and the
        ' shared connection has no open reader for the next command.
        lo_Rea.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Persists by Status. Active inserts or updates, Delete removes the row only when it already
    ''' has an Id above 0, and any other status does nothing.
    ''' </summary>
    Public Sub Save()

        If me_Status = cEnum.Status.Active Then

            'Get Datatable
            Dim lo_Com As New OleDb.OleDbCommand
            lo_Com.Connection = go_Company.Connection
            ' With mi_Id 0 the query is still run, so the filled table carries the aEmDD column
            ' schema that NewRow needs.
            lo_Com.CommandText = "SELECT TOP 1 * FROM aEmDD WHERE Id =" & mi_Id
            Dim lo_Ada As New OleDbDataAdapter()
            lo_Ada.SelectCommand = lo_Com
            ' Creating the builder attaches it to the adapter, which lets Update generate the
            ' INSERT or UPDATE from this SELECT.
            Dim lo_Cmb As New OleDbCommandBuilder(lo_Ada)
            Dim lo_Tbl As New DataTable

            lo_Ada.Fill(lo_Tbl)

            Dim lo_Row As DataRow
            If mi_Id = 0 Then
                lo_Row = lo_Tbl.NewRow
            Else
                ' For an existing Id the row must be present. If no row with that Id exists,
                ' Rows(0) throws.
                lo_Row = lo_Tbl.Rows(0)
            End If

            lo_Row.Item("IdEm") = mi_IdEm
            lo_Row.Item("Status") = me_Status
            lo_Row.Item("ListPosition") = mi_ListPosition
            lo_Row.Item("BankACH") = ms_BankACH
            lo_Row.Item("Account") = ms_Account
            lo_Row.Item("Calculation") = me_Calculation
            lo_Row.Item("Rate") = md_Rate
            lo_Row.Item("IsActive") = mb_IsActive
            lo_Row.Item("TransactionCode") = me_TransactionCode

            ' Only a new row is added. An edited existing row is already in the table and marked
            ' modified, so Update sends an UPDATE for it.
            If mi_Id = 0 Then lo_Tbl.Rows.Add(lo_Row)
            lo_Ada.Update(lo_Tbl)

            'Get ID for records added to the database
            If mi_Id = 0 Then
                ' @@IDENTITY gives the last identity value generated on this connection, so this
                ' must follow Update directly. Once mi_Id holds the new key, a second Save takes
                ' the update path instead of inserting again.
                lo_Com.CommandText = "SELECT @@IDENTITY AS IdNew FROM aEmDD"
                mi_Id = lo_Com.ExecuteScalar
            End If
        ElseIf me_Status = cEnum.Status.Delete AndAlso mi_Id > 0 Then
            Dim lo_Com As New OleDbCommand
            lo_Com.Connection = go_Company.Connection
            lo_Com.CommandText = "DELETE FROM aEmDD WHERE Id =" & mi_Id
            lo_Com.ExecuteNonQuery()
        End If

    End Sub

    'ID Numbers
    Private mi_Id As Integer = 0
    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    Private mi_IdEm As Integer
    Public Property IdEm() As Integer
        Get
            IdEm = mi_IdEm
        End Get
        Set(ByVal Value As Integer)
            mi_IdEm = Value
        End Set
    End Property

    'Regular Variables
    Private me_Status As cEnum.Status = cEnum.Status.Active
    Public Property Status() As cEnum.Status
        Get
            Status = me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            me_Status = Value
        End Set
    End Property
    Private mi_ListPosition As Integer
    Public Property ListPosition() As Integer
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property
    Private ms_BankACH As String
    Public Property BankACH() As String
        Get
            BankACH = ms_BankACH
        End Get
        Set(ByVal Value As String)
            ms_BankACH = Value
        End Set
    End Property
    Private ms_Account As String
    Public Property Account() As String
        Get
            Account = ms_Account
        End Get
        Set(ByVal Value As String)
            ms_Account = Value
        End Set
    End Property
    Private me_Calculation As cEnum.DDCalculation = cEnum.DDCalculation.None
    Public Property Calculation() As cEnum.DDCalculation
        Get
            Calculation = me_Calculation
        End Get
        Set(ByVal Value As cEnum.DDCalculation)
            me_Calculation = Value
        End Set
    End Property
    Private md_Rate As Decimal = -1
    Public Property Rate() As Decimal
        Get
            Rate = md_Rate
        End Get
        Set(ByVal Value As Decimal)
            md_Rate = Value
        End Set
    End Property
    Private mb_IsActive As Boolean = True
    Public Property IsActive() As Boolean
        Get
            IsActive = mb_IsActive
        End Get
        Set(ByVal Value As Boolean)
            mb_IsActive = Value
        End Set
    End Property
    Private me_TransactionCode As cEnum.DDTransactionCode = cEnum.DDTransactionCode.Checking
    Public Property TransactionCode() As cEnum.DDTransactionCode
        Get
            TransactionCode = me_TransactionCode
        End Get
        Set(ByVal Value As cEnum.DDTransactionCode)
            me_TransactionCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Index is neither read from nor written to aEmDD, so it lives only in memory.
    ''' </summary>
    Private mi_Index As Integer
    Public Property Index() As Integer
        Get
            Index = mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

End Class
