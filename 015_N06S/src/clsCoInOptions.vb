Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' The open company's invoice options, the single row of aCoInvOpt in the company database.
''' </summary>
Public Class clsCoInOptions

#Region " Class Data"

    Private mi_Id As Integer = 0

    Private me_CoStatus As RenbeTix.Support.cEnum.Status = RenbeTix.Support.cEnum.Status.Active
    Private mb_IncludeMemo As Boolean = False
    Private ms_InvMemo As String = ""
    Private mb_IncludeTerms As Boolean = False
    Private ms_InvTerms As String = ""
    Private mb_BasicInfo As Boolean = True
    Private mb_AlterInfo As Boolean = False
    Private ms_ClientName As String = ""
    Private ms_Street1 As String = ""
    Private ms_Street2 As String = ""
    Private ms_City As String = ""
    Private ms_State As String = ""
    Private ms_Postal As String = ""

#End Region

    ''' <summary>
    ''' Loads the options row of aCoInvOpt through ao_CNN; a closed connection is opened and closed
    ''' again. With no row the values keep their defaults and Save inserts one.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDbConnection)

        Dim lo_Cmd As OleDbCommand
        Dim lo_Dtb As New DataTable
        Dim lo_Drw As DataRow
        Dim lb_Close As Boolean = (ao_CNN.State = ConnectionState.Closed)

        Try
            If lb_Close Then ao_CNN.Open()
            lo_Cmd = New OleDbCommand("SELECT TOP 1 * FROM aCoInvOpt ORDER BY Id", ao_CNN)
            Dim lo_Adp As New OleDbDataAdapter(lo_Cmd)
            lo_Adp.Fill(lo_Dtb)
            If lo_Dtb.Rows.Count > 0 Then
                lo_Drw = lo_Dtb.Rows(0)
                mi_Id = lo_Drw("Id")
                LoadInv(lo_Drw)
                If Not IsDBNull(lo_Drw("CoStatus")) Then me_CoStatus = lo_Drw("CoStatus")
                If Not IsDBNull(lo_Drw("IncludeMemo")) Then mb_IncludeMemo = lo_Drw("IncludeMemo")
                If Not IsDBNull(lo_Drw("InvMemo")) Then ms_InvMemo = lo_Drw("InvMemo")
                If Not IsDBNull(lo_Drw("IncludeTerms")) Then mb_IncludeTerms = lo_Drw("IncludeTerms")
                If Not IsDBNull(lo_Drw("InvTerms")) Then ms_InvTerms = lo_Drw("InvTerms")
                If Not IsDBNull(lo_Drw("PrintBasic")) Then mb_BasicInfo = lo_Drw("PrintBasic")
                If Not IsDBNull(lo_Drw("PrintAlterInfo")) Then mb_AlterInfo = lo_Drw("PrintAlterInfo")
                If Not IsDBNull(lo_Drw("ClientName")) Then ms_ClientName = lo_Drw("ClientName")
                If Not IsDBNull(lo_Drw("Street1")) Then ms_Street1 = lo_Drw("Street1")
                If Not IsDBNull(lo_Drw("Street2")) Then ms_Street2 = lo_Drw("Street2")
                If Not IsDBNull(lo_Drw("City")) Then ms_City = lo_Drw("City")
                If Not IsDBNull(lo_Drw("State")) Then ms_State = lo_Drw("State")
                If Not IsDBNull(lo_Drw("PostalCode")) Then ms_Postal = lo_Drw("PostalCode")
            End If
        Finally
            If lb_Close AndAlso ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Takes the memo, terms and address choices of the service bureau's default invoice options
    ''' (aInvOpt of the common database).
    ''' </summary>
    Public Sub UseDefOpt()

        Dim lo_Def As New clsDefOptSerBur(go_Program.Connection)

        mb_IncludeMemo = lo_Def.IncludeMemo
        ms_InvMemo = lo_Def.InvMemo
        mb_IncludeTerms = lo_Def.IncludeTerms
        ms_InvTerms = lo_Def.InvTerms
        mb_BasicInfo = lo_Def.BasicInfo
        mb_AlterInfo = lo_Def.AlterInfo

    End Sub

    ''' <summary>
    ''' Writes the options back to their row of aCoInvOpt (a new row when there was none); a closed
    ''' connection is opened and closed again.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDbConnection)

        Dim lo_Cmd As OleDbCommand
        Dim lo_Adp As OleDbDataAdapter
        Dim lo_Cbr As OleDbCommandBuilder
        Dim lo_Dtb As New DataTable
        Dim lo_Drw As DataRow
        Dim lb_Close As Boolean = (ao_CNN.State = ConnectionState.Closed)

        Try
            If lb_Close Then ao_CNN.Open()
            lo_Cmd = New OleDbCommand("SELECT TOP 1 * FROM aCoInvOpt WHERE Id = " & mi_Id, ao_CNN)
            lo_Adp = New OleDbDataAdapter(lo_Cmd)
            lo_Cbr = New OleDbCommandBuilder(lo_Adp)
            lo_Adp.Fill(lo_Dtb)
            If mi_Id = 0 Then
                lo_Drw = lo_Dtb.NewRow
            Else
                lo_Drw = lo_Dtb.Rows(0)
            End If
            lo_Drw("CoStatus") = me_CoStatus
            lo_Drw("IncludeMemo") = mb_IncludeMemo
            lo_Drw("InvMemo") = ms_InvMemo
            lo_Drw("IncludeTerms") = mb_IncludeTerms
            lo_Drw("InvTerms") = ms_InvTerms
            lo_Drw("PrintBasic") = mb_BasicInfo
            lo_Drw("PrintAlterInfo") = mb_AlterInfo
            lo_Drw("ClientName") = ms_ClientName
            lo_Drw("Street1") = ms_Street1
            lo_Drw("Street2") = ms_Street2
            lo_Drw("City") = ms_City
            lo_Drw("State") = ms_State
            lo_Drw("PostalCode") = ms_Postal
            SaveInv(lo_Drw)
            If mi_Id = 0 Then lo_Dtb.Rows.Add(lo_Drw)
            lo_Adp.Update(lo_Dtb)
            If mi_Id = 0 Then
                lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoInvOpt"
                mi_Id = lo_Cmd.ExecuteScalar
            End If
        Finally
            If lb_Close AndAlso ao_CNN.State = ConnectionState.Open Then ao_CNN.Close()
        End Try

    End Sub

#Region " Properties"

    Public ReadOnly Property Id() As Integer
        Get
            Return mi_Id
        End Get
    End Property

    Public Property CoStatus() As RenbeTix.Support.cEnum.Status
        Get
            Return me_CoStatus
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.Status)
            me_CoStatus = Value
        End Set
    End Property

    Public Property IncludeMemo() As Boolean
        Get
            Return mb_IncludeMemo
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeMemo = Value
        End Set
    End Property

    Public Property InvMemo() As String
        Get
            Return ms_InvMemo
        End Get
        Set(ByVal Value As String)
            ms_InvMemo = Value
        End Set
    End Property

    Public Property IncludeTerms() As Boolean
        Get
            Return mb_IncludeTerms
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeTerms = Value
        End Set
    End Property

    Public Property InvTerms() As String
        Get
            Return ms_InvTerms
        End Get
        Set(ByVal Value As String)
            ms_InvTerms = Value
        End Set
    End Property

    Public Property BasicInfo() As Boolean
        Get
            Return mb_BasicInfo
        End Get
        Set(ByVal Value As Boolean)
            mb_BasicInfo = Value
        End Set
    End Property

    Public Property AlterInfo() As Boolean
        Get
            Return mb_AlterInfo
        End Get
        Set(ByVal Value As Boolean)
            mb_AlterInfo = Value
        End Set
    End Property

    Public Property ClientName() As String
        Get
            Return ms_ClientName
        End Get
        Set(ByVal Value As String)
            ms_ClientName = Value
        End Set
    End Property

    Public Property Street1() As String
        Get
            Return ms_Street1
        End Get
        Set(ByVal Value As String)
            ms_Street1 = Value
        End Set
    End Property

    Public Property Street2() As String
        Get
            Return ms_Street2
        End Get
        Set(ByVal Value As String)
            ms_Street2 = Value
        End Set
    End Property

    Public Property City() As String
        Get
            Return ms_City
        End Get
        Set(ByVal Value As String)
            ms_City = Value
        End Set
    End Property

    Public Property State() As String
        Get
            Return ms_State
        End Get
        Set(ByVal Value As String)
            ms_State = Value
        End Set
    End Property

    Public Property Postal() As String
        Get
            Return ms_Postal
        End Get
        Set(ByVal Value As String)
            ms_Postal = Value
        End Set
    End Property

#End Region

End Class
