' Loads, holds, saves and deletes one report stack row from table aRpStack, together with its
' ordered child items from aRpStackItem, over the shared company OleDb connection. The Id
' constructor reads the main row, then builds one clsRpStackItem per child Id in ListPosition
' order. Save writes the main row first and then saves every item. An Id of 0 means the stack is
' not yet stored, and both Save and the defaults constructor rely on that.
Imports System.Data.OleDb
Imports RenbeTix.Support
Public Class clsRpStack
    Private mi_Id As Integer
    Private ms_Name As String
    Private me_Period As cEnumB.RpDefaultDates
    Private mb_IncludeCover As Boolean
    Private ms_CoverOptions As String
    Private mo_ItemAL As New ArrayList
    Private mi_MaxIndex As Integer
#Region " ========== Constructors ========== "
    ''' <summary>
    ''' Builds an unsaved stack: Id 0 makes Save insert instead of update.
    ''' </summary>
    Public Sub New()
        mi_Id = 0
        ms_Name = ""
        me_Period = cEnumB.RpDefaultDates.ThisMonth
        mb_IncludeCover = False
        ms_CoverOptions = "FF"
        mi_MaxIndex = 0
    End Sub
    Public Sub New(ByVal ai_Id As Integer)
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aRpStack WHERE Id = " & CStr(ai_Id)
        Dim lo_Read As OleDbDataReader = lo_Cmd.ExecuteReader
        ' If no row matches, the fields keep their defaults, so mi_Id stays 0 and ms_Name stays
        ' Nothing.
        While lo_Read.Read
            mi_Id = lo_Read("Id")
            ms_Name = lo_Read("Name")
            me_Period = lo_Read("Period")
            mb_IncludeCover = lo_Read("IncludeCover")
            ms_CoverOptions = lo_Read("CoverOptions")
        End While
        lo_Read.Close()
        lo_Read = Nothing
        '////////////////////////////////////////////////////////////////////////////////////
        '////////// READ SECONDARY TABLE                                         ////////////
        '////////////////////////////////////////////////////////////////////////////////////
        Dim ls_SQL As String
        Dim lo_DA As OleDbDataAdapter
        Dim lo_DT As DataTable
        Dim lo_DR As DataRow
        Dim lo_O As clsRpStackItem
        Dim li_Count As Integer
        '------------------------------------------------------------------------------------
        '------ SECONDARY TABLE ITEMS 
        '------------------------------------------------------------------------------------
        ls_SQL = "SELECT Id "
        ls_SQL += "FROM aRpStackItem "
        ' Filters on the Id read from the row, not on the argument, so a missing parent yields
        ' children for Id 0.
        ls_SQL += "WHERE IdRpStack= " & CStr(mi_Id) & " "
        ls_SQL += "ORDER BY ListPosition"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = New OleDbCommand(ls_SQL, go_Company.Connection)
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)
        li_Count = 0
        For Each lo_DR In lo_DT.Rows
            ' Index is the 1-based position in ListPosition order: three rows get Index 1, 2 and
            ' 3, and MaxIndex becomes 3.
            li_Count += 1
            lo_O = New clsRpStackItem(lo_DR("Id"))
            lo_O.Index = li_Count
            mo_ItemAL.Add(lo_O)
        Next
        ' With no child rows, MaxIndex is 0.
        mi_MaxIndex = li_Count
    End Sub
    Public Sub Save()
        Dim ls_SQL As String
        Dim lo_DR As DataRow
        Dim lo_DA As OleDbDataAdapter
        Dim lo_CB As OleDbCommandBuilder
        Dim lo_T As DataTable
        Dim lo_O As clsRpStackItem

        '////////////////////////////////////////////////////////////////////////////////////
        '////////// SAVE MAIN RECORD                                             ////////////
        '////////////////////////////////////////////////////////////////////////////////////
        ls_SQL = "SELECT * FROM aRpStack WHERE Id =" & CStr(mi_Id)
        lo_DA = New OleDbDataAdapter(ls_SQL, go_Company.Connection)
        ' The builder derives the INSERT and UPDATE commands that lo_DA.Update needs from the
        ' SELECT.
        lo_CB = New OleDbCommandBuilder(lo_DA)
        lo_T = New DataTable
        lo_DA.Fill(lo_T)
        ' With Id 0 the SELECT returns no rows, so a new row is created. Otherwise Rows(0)
        ' requires the record to exist.
        If mi_Id = 0 Then
            lo_DR = lo_T.NewRow
        Else
            lo_DR = lo_T.Rows(0)
        End If
        lo_DR("Name") = ms_Name
        lo_DR("Period") = me_Period
        lo_DR("IncludeCover") = mb_IncludeCover
        lo_DR("CoverOptions") = ms_CoverOptions
        If mi_Id = 0 Then
            ' Only the inserted row is added, so Update issues an INSERT for a new stack and an
            ' UPDATE for an existing one.
            lo_T.Rows.Add(lo_DR)
        End If
        lo_DA.Update(lo_T)
        If mi_Id = 0 Then
            ' @@IDENTITY returns the last identity made on this connection, so it must run right
            ' after Update on the same connection.
            ls_SQL = "SELECT @@IDENTITY AS IdNew FROM aRpStack"
            Dim lo_Cmd As New OleDbCommand(ls_SQL, go_Company.Connection)
            mi_Id = lo_Cmd.ExecuteScalar     ' SET NEW ID
        End If
        '------------------------------------------------------------------------------------
        '------ UPDATE SECONDARY TABLES
        '------------------------------------------------------------------------------------
        For Each lo_O In mo_ItemAL
            ' Stamps the parent key on each item before it saves. A new stack's items get the Id
            ' just returned by @@IDENTITY.
            lo_O.IdRpStack = mi_Id
            lo_O.Save()
        Next

    End Sub
    Public Sub Delete()
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' Removes only the aRpStack row. This statement does not touch aRpStackItem rows.
        lo_Cmd.CommandText = "DELETE FROM aRpStack WHERE Id = " & CStr(mi_Id)
        lo_Cmd.ExecuteNonQuery()
    End Sub
#End Region
#Region " ========== Properties ========== "
    Public Property Id() As Integer
        Get
            Return (mi_Id)
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return (ms_Name)
        End Get
        Set(ByVal Value As String)
            ms_Name = Value
        End Set
    End Property
    ''' <summary>
    ''' Friend limits access to the assembly, unlike the other properties.
    ''' </summary>
    Friend Property Period() As cEnumB.RpDefaultDates
        Get
            Return (me_Period)
        End Get
        Set(ByVal Value As cEnumB.RpDefaultDates)
            me_Period = Value
        End Set
    End Property
    Public Property IncludeCover() As Boolean
        Get
            Return (mb_IncludeCover)
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeCover = Value
        End Set
    End Property
    Public Property CoverOptions() As String
        Get
            Return (ms_CoverOptions)
        End Get
        Set(ByVal Value As String)
            ms_CoverOptions = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the list itself, so callers that add or remove items change what Save writes.
    ''' </summary>
    Public Property ItemAL() As ArrayList
        Get
            Return (mo_ItemAL)
        End Get
        Set(ByVal Value As ArrayList)
            mo_ItemAL = Value
        End Set
    End Property
    ''' <summary>
    ''' Set by the Id constructor to the count of loaded items. Nothing in this class updates it
    ''' later.
    ''' </summary>
    Public Property MaxIndex() As Integer
        Get
            Return (mi_MaxIndex)
        End Get
        Set(ByVal Value As Integer)
            mi_MaxIndex = Value
        End Set
    End Property
#End Region
End Class
