' Wraps one row of the aAddSuffix table (Id, SuffixItem, ListPosition), and every database call
' takes an OleDb connection from the caller. One constructor starts a blank item with Id 0, and
' the other loads an existing row by ID. Save treats Id 0 as not yet stored: it inserts a row and
' reads the generated identity back into Id, so later Save or Delete calls act on that same row.
Option Strict On
Option Explicit On

Imports System.Data.OleDb

Public Class clsSuffixCo
    ''' <summary>
    ''' Zero means the item has no stored row yet; Save and the edit form's title both branch on
    ''' this value.
    ''' </summary>
    Private mi_Id As Integer
    Private ms_SuffixItem As String
    Private mi_ListPosition As Integer

    Public Sub New(ByVal ao_CNN As OleDbConnection)
        'Start with an empty item
        mi_Id = 0
        ms_SuffixItem = ""
        mi_ListPosition = 0
    End Sub

    Public Sub New(ByVal ao_CNN As OleDbConnection, ByVal ai_Id As Integer)
        Dim lo_lkupDtl As New OleDbCommand  'Looks up detail
        Dim lo_ds As OleDbDataReader

        lo_lkupDtl.Connection = ao_CNN
        lo_lkupDtl.CommandText = "SELECT * FROM aAddSuffix WHERE ID =" & CStr(ai_Id)
        lo_ds = lo_lkupDtl.ExecuteReader
        ' Only the first matching row is read, and the fields below are taken from it.
        lo_ds.Read()

        mi_Id = ai_Id
        ms_SuffixItem = CStr(lo_ds.Item("SuffixItem"))
        mi_ListPosition = CInt(lo_ds.Item("ListPosition"))

        lo_ds.Close()

    End Sub

    Public Sub Save(ByVal ao_CNN As OleDbConnection)
        Dim lo_Append As New OleDbCommand
        Dim lo_Adpt As OleDbDataAdapter
        Dim lo_Bldr As OleDbCommandBuilder
        Dim lo_Tbl As DataTable
        Dim lo_Row As DataRow

        'Fill a datatable with correct record
        lo_Append.Connection = ao_CNN
        lo_Append.CommandText = "SELECT TOP 1 * FROM aAddSuffix WHERE Id = " & CStr(mi_Id)

        lo_Adpt = New OleDbDataAdapter
        lo_Adpt.SelectCommand = lo_Append
        ' The command builder derives the INSERT and UPDATE commands that Update needs from the
        ' SELECT above, so that SELECT must return the table's full columns.
        lo_Bldr = New OleDbCommandBuilder(lo_Adpt)

        lo_Tbl = New DataTable
        lo_Adpt.Fill(lo_Tbl)

        ' For a new item a fresh row is built and appended below; otherwise the first fetched row
        ' is edited in place.
        If mi_Id = 0 Then
            lo_Row = lo_Tbl.NewRow
        Else
            lo_Row = lo_Tbl.Rows(0)
        End If

        lo_Row("SuffixItem") = ms_SuffixItem
        lo_Row("ListPosition") = mi_ListPosition

        If mi_Id = 0 Then
            lo_Tbl.Rows.Add(lo_Row)
        End If

        lo_Adpt.Update(lo_Tbl)

        ' @@IDENTITY runs on the same connection right after the insert, so it yields the ID just
        ' generated. Storing it makes a second Save update this row instead of inserting another.
        If mi_Id = 0 Then
            lo_Append.CommandText = "SELECT @@IDENTITY AS IdNew FROM aAddSuffix "
            mi_Id = CInt(lo_Append.ExecuteScalar)
        End If
    End Sub

    Public Function Delete(ByVal ao_CNN As OleDbConnection) As Boolean
        Dim lo_cmd As New OleDbCommand

        lo_cmd.Connection = ao_CNN
        lo_cmd.CommandText = "DELETE FROM aAddSuffix WHERE Id=" & CStr(mi_Id)
        lo_cmd.ExecuteNonQuery()

        ' Returns True whenever the delete statement runs without throwing, even if no row
        ' matched.
        Return True
    End Function

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property SuffixItem() As String
        Get
            Return ms_SuffixItem
        End Get
        Set(ByVal Value As String)
            ms_SuffixItem = Value
        End Set
    End Property

    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property
End Class
