' Loads, saves and deletes report stack sets and their ordered items in the tables aStackSet and
' aStackSetItem through OleDb on the shared go_Program.Connection. A clsRpStackSet loaded by id
' reads its own row, then the item ids ordered by ListPosition, and then builds one
' clsRpStackSetItem per id, each running its own query. Saving writes the set first so that a new
' set gets its identity value, then copies that id into IdStackSet on each item and saves the
' items. An item whose Status is not Active is deleted when saved. Every method opens and closes
' the same shared connection, so nested database work runs only after the outer method has closed
' it.
Option Explicit On
Public Class clsRpStackSetItem
  Implements System.IComparable

  Private mi_Id As Integer
  Private mi_IdStackSet As Integer
  Private mi_ListPosition As Integer
  Private mi_IdCo As Integer
  Private mi_IdCoStack As Integer
  Private ms_CoStackName As String
  ''' <summary>
  ''' One-based position set when the parent set loads its items; Save does not store it.
  ''' </summary>
  Private mi_Index As Integer
  ''' <summary>
  ''' Active makes Save insert or update the row; any other value makes Save delete it.
  ''' </summary>
  Private me_Status As Support.cEnum.Status


  Public Sub New()
    mi_Id = 0
    mi_IdStackSet = 0
    mi_ListPosition = 0
    mi_IdCo = 0
    mi_IdCoStack = 0
    ms_CoStackName = ""
    me_Status = Support.cEnum.Status.Active
  End Sub
  ''' <summary>
  ''' If no row matches, the fields keep their default values. Any error is passed on to the caller.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer)
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lo_Reader As OleDb.OleDbDataReader

    Try
      lo_Cmd = New OleDb.OleDbCommand
      lo_Cmd.Connection = go_Program.Connection
      lo_Cmd.Connection.Open()
      lo_Cmd.CommandText = "SELECT * FROM aStackSetItem WHERE Id = ?"
      lo_Cmd.Parameters.AddWithValue("Id", ai_Id)
      lo_Reader = lo_Cmd.ExecuteReader
      ' Only the first matching row is read.
      If lo_Reader.HasRows Then
        lo_Reader.Read()
        mi_Id = lo_Reader("Id")
        mi_IdStackSet = lo_Reader("IdStackSet")
        mi_ListPosition = lo_Reader("ListPosition")
        mi_IdCo = lo_Reader("IdCo")
        mi_IdCoStack = lo_Reader("IdCoStack")
        ms_CoStackName = lo_Reader("CoStackName")
        me_Status = Support.cEnum.Status.Active
      End If
      lo_Reader.Close()

    Catch ex As Exception
      Throw
    Finally
      If lo_Cmd.Connection.State <> ConnectionState.Closed Then
        lo_Cmd.Connection.Close()
      End If
    End Try
  End Sub
  Public Sub Save()
    Dim lo_Cmd As New OleDb.OleDbCommand
    lo_Cmd.Connection = go_Program.Connection
    lo_Cmd.Connection.Open()
    Try
    ' Callers remove an item by setting Status to something other than Active and then calling
    ' Save.
    If me_Status = Support.cEnum.Status.Active Then
      ' For a new item (Id 0) this select returns no rows, and the empty table only supplies the
      ' schema for NewRow and the command builder.
      lo_Cmd.CommandText = "SELECT * FROM aStackSetItem WHERE Id = ?"
      lo_Cmd.Parameters.AddWithValue("Id", mi_Id)
      Dim lo_Adapter As New OleDb.OleDbDataAdapter
      lo_Adapter.SelectCommand = lo_Cmd
      ' The builder derives INSERT and UPDATE commands from the SELECT, which Update uses for the
      ' added or changed row.
      Dim lo_Builder As New OleDb.OleDbCommandBuilder(lo_Adapter)
      Dim lo_DataTable As New DataTable
      lo_Adapter.Fill(lo_DataTable)
      Dim lo_Row As DataRow
      If mi_Id = 0 Then
        lo_Row = lo_DataTable.NewRow
      Else
        lo_Row = lo_DataTable.Rows(0)
      End If
      ' Id is not assigned, so the database generates it on insert.
      lo_Row("IdStackSet") = mi_IdStackSet
      lo_Row("ListPosition") = mi_ListPosition
      lo_Row("IdCo") = mi_IdCo
      lo_Row("IdCoStack") = mi_IdCoStack
      lo_Row("CoStackName") = ms_CoStackName
      If mi_Id = 0 Then
        lo_DataTable.Rows.Add(lo_Row)
      End If
      lo_Adapter.Update(lo_DataTable)
      If mi_Id = 0 Then
        lo_Cmd.Parameters.Clear()
        ' @@IDENTITY gives the last identity created on this connection, so it must run before the
        ' Finally closes it; the new value then goes into mi_Id, so a second Save updates instead
        ' of inserting.
        lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aStackSetItem"
        mi_Id = lo_Cmd.ExecuteScalar()
      End If
    Else  'Delete
      lo_Cmd.CommandText = "DELETE FROM aStackSetItem WHERE Id = ?"
      lo_Cmd.Parameters.AddWithValue("Id", mi_Id)
      lo_Cmd.ExecuteNonQuery()
    End If
    Finally
      If lo_Cmd.Connection.State <> ConnectionState.Closed Then
        lo_Cmd.Connection.Close()
      End If
    End Try
  End Sub

  Public ReadOnly Property Title() As String
    Get
      Dim ls_Text As String
      ' Example: with company id 5 current and mi_IdCo 5, the title is the current company name,
      ' then " - ", then the stack name; other ids look the name up in the database.
      If mi_IdCo = go_Company.Id Then
        ls_Text = go_Company.Name & " - "
      Else
        ls_Text = clsCo.GetName(mi_IdCo, go_Program.Connection) & " - "
      End If
      Return ls_Text & ms_CoStackName
    End Get
  End Property

  Public Property Id() As Integer
    Get
      Return mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property
  Public Property IdStackSet() As Integer
    Get
      Return mi_IdStackSet
    End Get
    Set(ByVal Value As Integer)
      mi_IdStackSet = Value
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
  Public Property IdCo() As Integer
    Get
      Return mi_IdCo
    End Get
    Set(ByVal Value As Integer)
      mi_IdCo = Value
    End Set
  End Property
  Public Property IdCoStack() As Integer
    Get
      Return mi_IdCoStack
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoStack = Value
    End Set
  End Property
  Public Property CoStackName() As String
    Get
      Return ms_CoStackName
    End Get
    Set(ByVal Value As String)
      ms_CoStackName = Value
    End Set
  End Property
  Public Property Index() As Integer
    Get
      Return mi_Index
    End Get
    Set(ByVal Value As Integer)
      mi_Index = Value
    End Set
  End Property

  Friend Property Status() As Support.cEnum.Status
    Get
      Return me_Status
    End Get
    Set(ByVal Value As Support.cEnum.Status)
      me_Status = Value
    End Set
  End Property

  ''' <summary>
  ''' Orders items by Title. It returns 1 when the other item's title sorts before this one, 0 when
  ''' they are equal and -1 otherwise. Each comparison reads Title twice per item, and a title for
  ''' another company runs a database lookup each time.
  ''' </summary>
  Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
    Dim lo_Item As clsRpStackSetItem = CType(obj, clsRpStackSetItem)
    If lo_Item.Title < Me.Title Then
      Return 1
    ElseIf lo_Item.Title = Me.Title Then
      Return 0
    Else
      Return -1
    End If
  End Function

End Class
Friend Class clsRpStackSet

  Private mi_Id As Integer
  Private mi_ListPosition As Integer
  Private ms_Name As String
  Private mb_SortAlpha As Boolean
  Private me_Period As Support.cEnumB.RpDefaultDates

  ''' <summary>
  ''' Holds clsRpStackSetItem objects in ListPosition order when loaded. Save writes every entry.
  ''' </summary>
  Private mo_ItemAL As ArrayList


  Friend Sub New()
    mi_Id = 0
    mi_ListPosition = 0
    ms_Name = ""
    mb_SortAlpha = False
    me_Period = Support.cEnumB.RpDefaultDates.CurrentObject
    mo_ItemAL = New ArrayList()
  End Sub
  Friend Sub New(ByVal ai_Id As Integer)
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lo_Adapter As OleDb.OleDbDataAdapter
    Dim lo_Reader As OleDb.OleDbDataReader
    Dim li_Index As Integer
    Dim lo_Row As DataRow
    Dim lo_Item As clsRpStackSetItem
    Dim lo_DataTable As DataTable

    ' Like the parameterless constructor, this path starts with an empty ItemAL.
    If ai_Id = 0 Then
      mi_Id = 0
      mi_ListPosition = 0
      ms_Name = ""
      mb_SortAlpha = False
      me_Period = Support.cEnumB.RpDefaultDates.CurrentObject
      mo_ItemAL = New ArrayList()
      Return
    End If

    lo_Cmd = New OleDb.OleDbCommand
    lo_Cmd.Connection = go_Program.Connection
    lo_Cmd.Connection.Open()
    Try
    lo_Cmd.CommandText = "SELECT * FROM aStackSet WHERE Id = ?"
    lo_Cmd.Parameters.AddWithValue("Id", ai_Id)
    lo_Reader = lo_Cmd.ExecuteReader

    ' If no row matches, these fields are left unset, so mi_Id stays 0 and the item query below
    ' looks for IdStackSet 0.
    While lo_Reader.Read
      mi_Id = lo_Reader("Id")
      mi_ListPosition = lo_Reader("ListPosition")
      ms_Name = lo_Reader("Name")
      mb_SortAlpha = lo_Reader("SortAlpha")
      me_Period = CType(lo_Reader("Period"), Support.cEnumB.RpDefaultDates)
    End While
    lo_Reader.Close()
    lo_Reader = Nothing

    lo_Cmd.Parameters.Clear()
    lo_Cmd.CommandText = "SELECT Id FROM aStackSetItem WHERE IdStackSet = ?" & _
                         " ORDER BY ListPosition"
    lo_Cmd.Parameters.AddWithValue("IdStackSet", mi_Id)
    lo_Adapter = New OleDb.OleDbDataAdapter
    lo_Adapter.SelectCommand = lo_Cmd
    lo_DataTable = New DataTable
    lo_Adapter.Fill(lo_DataTable)

    Finally
      If lo_Cmd.Connection.State <> ConnectionState.Closed Then
        lo_Cmd.Connection.Close()
      End If
    End Try
    ' Items are built after the Finally has closed the connection, because each item constructor
    ' opens the same shared connection again.
    mo_ItemAL = New ArrayList()
    li_Index = 0
    For Each lo_Row In lo_DataTable.Rows
      ' Index is one-based: the third row by ListPosition gets Index 3.
      li_Index += 1
      lo_Item = New clsRpStackSetItem(lo_Row.Item("Id"))
      lo_Item.Index = li_Index
      lo_Item.Status = Support.cEnum.Status.Active
      mo_ItemAL.Add(lo_Item)
    Next

  End Sub
  Friend Sub Save()
    Dim lo_Cmd As New OleDb.OleDbCommand
    lo_Cmd.Connection = go_Program.Connection
    lo_Cmd.Connection.Open()
    Try
    lo_Cmd.CommandText = "SELECT * FROM aStackSet WHERE Id = ?"
    lo_Cmd.Parameters.AddWithValue("Id", mi_Id)
    Dim lo_Adapter As New OleDb.OleDbDataAdapter
    lo_Adapter.SelectCommand = lo_Cmd
    Dim lo_Builder As New OleDb.OleDbCommandBuilder(lo_Adapter)
    Dim lo_DataTable As New DataTable
    lo_Adapter.Fill(lo_DataTable)
    Dim lo_Row As DataRow
    ' Same insert-or-update pattern as the item Save: Id 0 adds a new row, otherwise the first
    ' fetched row is edited.
    If mi_Id = 0 Then
      lo_Row = lo_DataTable.NewRow
    Else
      lo_Row = lo_DataTable.Rows(0)
    End If
    lo_Row("ListPosition") = mi_ListPosition
    lo_Row("Name") = ms_Name
    lo_Row("SortAlpha") = mb_SortAlpha
    lo_Row("Period") = me_Period
    If mi_Id = 0 Then
      lo_DataTable.Rows.Add(lo_Row)
    End If
    lo_Adapter.Update(lo_DataTable)
    If mi_Id = 0 Then
      lo_Cmd.Parameters.Clear()
      lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aStackSet"
      ' The new identity must be stored before the items below are saved, so they point at this
      ' set.
      mi_Id = lo_Cmd.ExecuteScalar()
    End If
    Finally
      If lo_Cmd.Connection.State <> ConnectionState.Closed Then
        lo_Cmd.Connection.Close()
      End If
    End Try

    ' Items are saved after the connection is closed, since each item Save opens it itself. Items
    ' marked non-Active are deleted here, but they stay in ItemAL.
    Dim lo_Item As clsRpStackSetItem
    For Each lo_Item In mo_ItemAL
      lo_Item.IdStackSet = mi_Id
      lo_Item.Save()
    Next


  End Sub
  ''' <summary>
  ''' Only the aStackSet row is removed here; the items in ItemAL are neither saved nor deleted by
  ''' this method.
  ''' </summary>
  Public Sub Delete()
    Dim lo_Cmd As OleDb.OleDbCommand

    Try
      lo_Cmd = New OleDb.OleDbCommand
      lo_Cmd.Connection = go_Program.Connection
      lo_Cmd.Connection.Open()
      lo_Cmd.CommandText = "DELETE FROM aStackSet WHERE Id = ?"
      lo_Cmd.Parameters.AddWithValue("Id", mi_Id)
      lo_Cmd.ExecuteNonQuery()
    Catch ex As Exception
      Throw
    Finally
      If lo_Cmd.Connection.State <> ConnectionState.Closed Then
        lo_Cmd.Connection.Close()
      End If
    End Try
  End Sub

  Friend Property Id() As Integer
    Get
      Return mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property
  Friend Property ListPosition() As Integer
    Get
      Return mi_ListPosition
    End Get
    Set(ByVal Value As Integer)
      mi_ListPosition = Value
    End Set
  End Property
  Friend Property Name() As String
    Get
      Return ms_Name
    End Get
    Set(ByVal Value As String)
      ms_Name = Value
    End Set
  End Property
  Friend Property SortAlpha() As Boolean
    Get
      Return mb_SortAlpha
    End Get
    Set(ByVal Value As Boolean)
      mb_SortAlpha = Value
    End Set
  End Property
  Friend Property Period() As Support.cEnumB.RpDefaultDates
    Get
      Return me_Period
    End Get
    Set(ByVal Value As Support.cEnumB.RpDefaultDates)
      me_Period = Value
    End Set
  End Property
  Friend Property ItemAL() As ArrayList
    Get
      Return mo_ItemAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_ItemAL = Value
    End Set
  End Property

End Class
