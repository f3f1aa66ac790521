' Holds one employee's leave entry: balances, rate, limits and accrual date in an aEmLv row,
' joined to the aCoLv row that supplies title, abbreviation, anchor, earn calculation and list
' position. There are three constructors: a new entry from an aCoLv Id, a stored entry from an
' aEmLv Id, and a new entry found by the aCoLv SAnchor column. Save inserts or updates the aEmLv
' row when Status is Display or Edit, and deletes it on Delete. Unlike clsEmInc, Status is stored
' in the row and read back, and CompareTo orders entries by ListPosition.
#If EMLV = 1 Then
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum
Public Class clsEmLv
    Implements IComparable
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mi_ListPosition As Integer
    Private me_Anchor As LvAnchor
    Private me_Calculation As LvEarnCalculation
    Private mi_Id As Integer = 0
    Private mi_IdEm As Integer
    Private mi_IdCoLv As Integer
    ''' <summary>
    ''' Saved to the Status column and restored by the aEmLv constructor, so an entry saved as Edit
    ''' reloads as Edit.
    ''' </summary>
    Private me_Status As Status = Status.Display
    Private mi_UseOrLoseAdjustment As Integer
    Private mc_BeginningBalance As Decimal
    Private mc_Rate As Decimal
    ''' <summary>
    ''' New entries set this and MaxCarryOver to -1, and Save stores whatever value is held without
    ''' checking it.
    ''' </summary>
    Private mc_MaxBalance As Decimal
    Private mc_MaxCarryOver As Decimal
    ''' <summary>
    ''' New entries get the literal date set in their constructors; the aEmLv constructor reads it
    ''' from the row.
    ''' </summary>
    Private md_AccrueDate As Date

    ''' <summary>
    ''' Id stays 0 and Status defaults to Display, so the first Save inserts. The aCoLv row must
    ''' exist with non-null columns, because Read's result is not checked.
    ''' </summary>
    Public Sub New(ByVal ai_IdEm As Integer, ByVal ai_IdCoLv As Integer)
        ' Used to create a new up EmLv in the yet to be added Employee special list.
        mi_IdEm = ai_IdEm
        mi_IdCoLv = ai_IdCoLv
        mi_UseOrLoseAdjustment = 0
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Rdr As OleDbDataReader
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoLv WHERE Id =" & mi_IdCoLv
        lo_Rdr = lo_Cmd.ExecuteReader
        lo_Rdr.Read()
        ms_Title = CStr(lo_Rdr("Title"))
        ms_Abbreviation = CStr(lo_Rdr("Abbreviation"))
        mi_ListPosition = CInt(lo_Rdr("ListPosition"))
        ' The column is read as a Short and then cast to the enum, so it must be numeric and not
        ' NULL.
        me_Anchor = CType(CShort(lo_Rdr("Anchor")), LvAnchor)
        me_Calculation = CType(CShort(lo_Rdr("EarnCalculation")), LvEarnCalculation)
        mc_BeginningBalance = 0
        mc_Rate = 0
        mc_MaxBalance = -1
        mc_MaxCarryOver = -1
        md_AccrueDate = #1/1/1753#
        lo_Rdr.Close()
    End Sub

    ''' <summary>
    ''' Status, balances and limits come from aEmLv; the descriptive fields are then read from the
    ''' aCoLv row named by IdCoLv, once the first reader is closed.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        ' Used when reading an existing EmLv from disk
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Rdr As OleDbDataReader
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aEmLv WHERE Id =" & ai_Id
        lo_Rdr = lo_Cmd.ExecuteReader
        lo_Rdr.Read()
        mi_Id = ai_Id
        ' Unlike the new-entry constructors, which keep the Display default, Status comes from the
        ' stored row.
        Me.Status = CInt(lo_Rdr("Status"))
        mi_IdEm = CInt(lo_Rdr("IdEm"))
        mi_IdCoLv = CInt(lo_Rdr("IdCoLv"))
        mi_UseOrLoseAdjustment = CInt(lo_Rdr("UseOrLoseAdjustment"))
        mc_BeginningBalance = CDec(lo_Rdr("BeginningBalance"))
        mc_Rate = CDec(lo_Rdr("Rate"))
        mc_MaxBalance = CDec(lo_Rdr("MaxBalance"))
        mc_MaxCarryOver = CDec(lo_Rdr("MaxCarryOver"))
        md_AccrueDate = CDate(lo_Rdr("AccrueDate"))
        lo_Rdr.Close()

        lo_Cmd.CommandText = "SELECT * FROM aCoLv WHERE Id =" & mi_IdCoLv
        lo_Rdr = lo_Cmd.ExecuteReader
        lo_Rdr.Read()
        ms_Title = CStr(lo_Rdr("Title"))
        ms_Abbreviation = CStr(lo_Rdr("Abbreviation"))
        me_Anchor = CType(CShort(lo_Rdr("Anchor")), LvAnchor)
        me_Calculation = CType(CShort(lo_Rdr("EarnCalculation")), LvEarnCalculation)
        mi_ListPosition = CInt(lo_Rdr("ListPosition"))
        lo_Rdr.Close()
    End Sub

    ''' <summary>
    ''' IdEm is not set and stays 0, so the caller must assign it before Save. IdCoLv is taken from
    ''' the matched aCoLv row.
    ''' </summary>
    Public Sub New(ByVal as_SAnchor As String)
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Rdr As OleDbDataReader
        mi_UseOrLoseAdjustment = 0
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoLv WHERE SAnchor = ?"
        ' OleDb matches ? placeholders by position, not by name. A Nothing argument becomes an
        ' empty string, and with several matches only the first row read is used.
        lo_Cmd.Parameters.AddWithValue("@SAnchor", If(as_SAnchor, String.Empty))
        lo_Rdr = lo_Cmd.ExecuteReader
        lo_Rdr.Read()
        mi_IdCoLv = CInt(lo_Rdr("Id"))
        ms_Title = CStr(lo_Rdr("Title"))
        ms_Abbreviation = CStr(lo_Rdr("Abbreviation"))
        mi_ListPosition = CInt(lo_Rdr("ListPosition"))
        me_Anchor = CType(CShort(lo_Rdr("Anchor")), LvAnchor)
        me_Calculation = CType(CShort(lo_Rdr("EarnCalculation")), LvEarnCalculation)
        mc_BeginningBalance = 0
        mc_Rate = 0
        mc_MaxBalance = -1
        mc_MaxCarryOver = -1
        md_AccrueDate = #1/1/1753#
        lo_Rdr.Close()
    End Sub

    Public Sub Save()
        ' Handles new, update and delete cases
        Dim lo_DA As OleDbDataAdapter
        Dim lo_CB As OleDbCommandBuilder
        Dim lo_Row As DataRow
        Dim lo_Table As DataTable

        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        ' Both Display and Edit lead to insert-or-update. The choice between the two is made by
        ' Id, as in clsEmInc.
        If Me.Status = Status.Display Or Me.Status = Status.Edit Then
            lo_Cmd.CommandText = "SELECT TOP 1 * FROM aEmLv WHERE Id =" & mi_Id
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            ' Supplies the INSERT and UPDATE commands that Update runs, derived from this SELECT.
            lo_CB = New OleDbCommandBuilder(lo_DA)
            lo_Table = New DataTable
            lo_DA.Fill(lo_Table)
            If mi_Id = 0 Then
                lo_Row = lo_Table.NewRow
            Else
                lo_Row = lo_Table.Rows(0)
            End If
            lo_Row("IdEm") = mi_IdEm
            lo_Row("IdCoLv") = mi_IdCoLv
            ' Writing Status lets the aEmLv constructor restore it later.
            lo_Row("Status") = Me.Status
            lo_Row("UseOrLoseAdjustment") = mi_UseOrLoseAdjustment
            lo_Row("BeginningBalance") = mc_BeginningBalance
            lo_Row("Rate") = mc_Rate
            lo_Row("MaxBalance") = mc_MaxBalance
            lo_Row("MaxCarryOver") = mc_MaxCarryOver
            lo_Row("AccrueDate") = md_AccrueDate
            If mi_Id = 0 Then
                lo_Table.Rows.Add(lo_Row)
            End If
            lo_DA.Update(lo_Table)
            ' Get the IdNew for the record just added
            If mi_Id = 0 Then
                ' Read on the same connection straight after the insert. Setting mi_Id makes the
                ' next Save update this row.
                lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aEmLv"
                mi_Id = CInt(lo_Cmd.ExecuteScalar)
            End If

        ElseIf Me.Status = Status.Delete AndAlso mi_Id > 0 Then
            lo_Cmd.CommandText = "DELETE FROM aEmLv WHERE Id =" & mi_Id
            lo_Cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Ascending by ListPosition: if Me is 2 and obj is 4, the result is -1. obj must be a clsEmLv
    ''' or the cast throws.
    ''' </summary>
    Private Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Dim lv_Ref As clsEmLv = CType(obj, clsEmLv)
        If lv_Ref.ListPosition < Me.mi_ListPosition Then
            CompareTo = 1
        ElseIf lv_Ref.ListPosition = Me.mi_ListPosition Then
            CompareTo = 0
        Else
            CompareTo = -1
        End If
    End Function

    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property Status() As Status
        Get
            Status = me_Status
        End Get
        Set(ByVal Value As Status)
            me_Status = Value
        End Set
    End Property

    Public Property UseOrLoseAdjustment() As Integer
        Get
            UseOrLoseAdjustment = mi_UseOrLoseAdjustment
        End Get
        Set(ByVal Value As Integer)
            mi_UseOrLoseAdjustment = Value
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

    ''' <summary>
    ''' Settable here, unlike clsEmInc, but Save never writes it; it reloads from aCoLv.
    ''' </summary>
    Public Property Anchor() As LvAnchor
        Get
            Anchor = me_Anchor
        End Get
        Set(ByVal Value As LvAnchor)
            me_Anchor = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled from the aCoLv EarnCalculation column and not saved to aEmLv.
    ''' </summary>
    Public Property Calculation() As LvEarnCalculation
        Get
            Calculation = me_Calculation
        End Get
        Set(ByVal Value As LvEarnCalculation)
            me_Calculation = Value
        End Set
    End Property

    Public Property IdEm() As Integer
        Get
            IdEm = mi_IdEm
        End Get
        Set(ByVal Value As Integer)
            mi_IdEm = Value
        End Set
    End Property

    Public Property IdCoLv() As Integer
        Get
            IdCoLv = mi_IdCoLv
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoLv = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Title = ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only and filled only from aCoLv.
    ''' </summary>
    Public ReadOnly Property Abbreviation() As String
        Get
            Abbreviation = ms_Abbreviation
        End Get
    End Property

    Public Property BeginningBalance() As Decimal
        Get
            BeginningBalance = mc_BeginningBalance
        End Get
        Set(ByVal Value As Decimal)
            mc_BeginningBalance = Value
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

    Public Property MaxBalance() As Decimal
        Get
            MaxBalance = mc_MaxBalance
        End Get
        Set(ByVal Value As Decimal)
            mc_MaxBalance = Value
        End Set
    End Property

    Public Property MaxCarryOver() As Decimal
        Get
            MaxCarryOver = mc_MaxCarryOver
        End Get
        Set(ByVal Value As Decimal)
            mc_MaxCarryOver = Value
        End Set
    End Property

    ''' <summary>
    ''' Saved to the AccrueDate column; new entries hold the constructor's literal date until
    ''' changed.
    ''' </summary>
    Public Property AccrueDate() As Date
        Get
            AccrueDate = md_AccrueDate
        End Get
        Set(ByVal Value As Date)
            md_AccrueDate = Value
        End Set
    End Property
End Class
#End If
