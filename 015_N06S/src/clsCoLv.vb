' Loads, creates, saves and deletes single rows of the aCoLv table through the shared
' go_Company.Connection. The private fields hold one row's columns, and the properties expose
' them. A new instance either starts as an unsaved record with Id 0 and a newly computed anchor,
' or is filled from the row with the given Id. Save inserts when Id is 0 and then reads back the
' generated Id; otherwise it updates the existing row. Delete removes the row with the current Id,
' and the shared GetTitle reads one title without building an instance.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsCoLv

  ''' <summary>
  ''' The program's hidden leave type (aCoLv.RecordType), as cEnum.RecordType.
  ''' </summary>
  Public Enum LvRecordType
    PermanentHidden = cEnum.RecordType.PermanentHidden
  End Enum
  Private mi_Id As Integer
  Private me_Status As cEnum.Status
  Private me_RecordType As cEnum.RecordType
  Private ms_Title As String
  Private ms_ShortTitle As String
  Private ms_Abbreviation As String
  Private mi_ListPosition As Integer
  Private me_Anchor As cEnum.LvAnchor
  Private ms_SAnchor As String
  Private me_EarnCalculation As cEnum.LvEarnCalculation
  Private me_UseCalculation As cEnum.LvUseCalculation
  Private mb_OvertimeFlag As Boolean

  ''' <summary>
  ''' Reads the largest Anchor in aCoLv before setting defaults, so an unsaved record gets the next
  ''' anchor value, never below 1000.
  ''' </summary>
  Public Sub New()
    Dim lo_Cmd As New OleDbCommand
    Dim li_Anchor As Integer

    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoLv"
    Dim lo_Max As Object = lo_Cmd.ExecuteScalar
    ' An empty table gives DBNull here, which leaves li_Anchor at 0.
    If Not IsDBNull(lo_Max) Then li_Anchor = CType(lo_Max, Integer) + 1
    ' Floor of 1000: an empty table and a largest anchor of 12 both end at 1000, while a largest
    ' anchor of 1500 gives 1501.
    If li_Anchor < 1000 Then li_Anchor = 1000

    mi_Id = 0
    me_Status = cEnum.Status.Active
    me_RecordType = cEnum.RecordType.User
    ms_Title = ""
    ms_ShortTitle = ""
    ms_Abbreviation = ""
    mi_ListPosition = 0
    me_Anchor = CType(li_Anchor, cEnum.LvAnchor)
    ms_SAnchor = "0"
    me_EarnCalculation = cEnum.LvEarnCalculation.HoursWorkedPerPayPeriod
    me_UseCalculation = cEnum.LvUseCalculation.HoursAvailable
    mb_OvertimeFlag = False
  End Sub

  ''' <summary>
  ''' Fills the fields from the row with this Id. If no row matches, the fields keep their type
  ''' defaults (0 for numbers, Nothing for strings). If several rows match, the last one read wins.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer)
    Dim lo_Cmd As New OleDbCommand
    Dim lo_Rdr As OleDbDataReader

    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT * FROM aCoLv WHERE Id =" & ai_Id
    lo_Rdr = lo_Cmd.ExecuteReader

    While lo_Rdr.Read
      mi_Id = CType(lo_Rdr("Id"), Integer)
      me_Status = CType(lo_Rdr("Status"), cEnum.Status)
      me_RecordType = CType(lo_Rdr("RecordType"), cEnum.RecordType)
      ms_Title = CType(lo_Rdr("Title"), String)
      ms_ShortTitle = CType(lo_Rdr("ShortTitle"), String)
      ms_Abbreviation = CType(lo_Rdr("Abbreviation"), String)
      mi_ListPosition = CType(lo_Rdr("ListPosition"), Integer)
      me_Anchor = CType(lo_Rdr("Anchor"), cEnum.LvAnchor)
      ms_SAnchor = CType(lo_Rdr("SAnchor"), String)
      me_EarnCalculation = CType(lo_Rdr("EarnCalculation"), cEnum.LvEarnCalculation)
      me_UseCalculation = CType(lo_Rdr("UseCalculation"), cEnum.LvUseCalculation)
      mb_OvertimeFlag = CType(lo_Rdr("OvertimeFlag"), Boolean)
    End While
    lo_Rdr.Close()
  End Sub

  ''' <summary>
  ''' The SELECT supplies the table's columns and, for an existing record, its current row. The
  ''' command builder derives INSERT and UPDATE statements from that SELECT, so Update runs
  ''' whichever one the row's state needs.
  ''' </summary>
  Public Sub Save()
    Dim lo_Da As OleDbDataAdapter
    Dim lo_Cb As OleDbCommandBuilder
    Dim lo_Row As DataRow
    Dim lo_Cmd As New OleDbCommand
    Dim lo_Get As New DataTable

    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT TOP 1 * FROM aCoLv WHERE Id =" & mi_Id

    lo_Da = New OleDbDataAdapter
    lo_Da.SelectCommand = lo_Cmd
    lo_Cb = New OleDbCommandBuilder(lo_Da)
    lo_Da.Fill(lo_Get)

    ' With Id 0 the query matches no row, but Fill still gives the table its columns, so a new
    ' detached row can be built. A nonzero Id with no matching row makes Rows(0) throw.
    If mi_Id = 0 Then
      lo_Row = lo_Get.NewRow()
    Else
      lo_Row = lo_Get.Rows(0)
    End If
    ' Id is never written, so on insert the database assigns it.
    lo_Row("Status") = me_Status
    lo_Row("RecordType") = me_RecordType
    lo_Row("Title") = ms_Title
    lo_Row("ShortTitle") = ms_ShortTitle
    lo_Row("Abbreviation") = ms_Abbreviation
    lo_Row("ListPosition") = mi_ListPosition
    lo_Row("Anchor") = me_Anchor
    lo_Row("SAnchor") = ms_SAnchor
    lo_Row("EarnCalculation") = me_EarnCalculation
    lo_Row("UseCalculation") = me_UseCalculation
    lo_Row("OvertimeFlag") = mb_OvertimeFlag

    ' Only a new row is added here. A fetched row is already in the table and is marked modified
    ' by the assignments above.
    If mi_Id = 0 Then
      lo_Get.Rows.Add(lo_Row)
    End If
    lo_Da.Update(lo_Get)

    If mi_Id = 0 Then
      ' @@IDENTITY returns the last identity value generated on this connection. Storing it as the
      ' new Id makes the next Save update this row instead of inserting another.
      lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoLv"
      mi_Id = CType(lo_Cmd.ExecuteScalar, Integer)
    End If
  End Sub


  Public Function Delete() As Boolean
    Dim lo_Cmd As New OleDbCommand

    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "DELETE FROM aCoLv WHERE Id = " & mi_Id
    lo_Cmd.ExecuteNonQuery()
  End Function

  ''' <summary>
  ''' Returns Nothing when no row has this Id, because ExecuteScalar then yields no value.
  ''' </summary>
  Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
    Dim lo_Cmd As New OleDbCommand
    Dim ls_Title As String

    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT Title FROM aCoLv WHERE Id = " & ai_Id
    ls_Title = CType(lo_Cmd.ExecuteScalar, String)
    Return (ls_Title)
  End Function

  Public Property Id() As Integer
    Get
      Return mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property

  Public Property Status() As cEnum.Status
    Get
      Return me_Status
    End Get
    Set(ByVal Value As cEnum.Status)
      me_Status = Value
    End Set
  End Property

  Public Property RecordType() As cEnum.RecordType
    Get
      Return me_RecordType
    End Get
    Set(ByVal Value As cEnum.RecordType)
      me_RecordType = Value
    End Set
  End Property

  Public Property Title() As String
    Get
      Return ms_Title
    End Get
    Set(ByVal Value As String)
      ms_Title = Value
    End Set
  End Property

  Public Property ShortTitle() As String
    Get
      Return ms_ShortTitle
    End Get
    Set(ByVal Value As String)
      ms_ShortTitle = Value
    End Set
  End Property

  Public Property Abbreviation() As String
    Get
      Return ms_Abbreviation
    End Get
    Set(ByVal Value As String)
      ms_Abbreviation = Value
    End Set
  End Property

  Public Property Anchor() As cEnum.LvAnchor
    Get
      Return me_Anchor
    End Get
    Set(ByVal Value As cEnum.LvAnchor)
      me_Anchor = Value
    End Set
  End Property

  Public Property SAnchor() As String
    Get
      Return ms_SAnchor
    End Get
    Set(ByVal Value As String)
      ms_SAnchor = Value
    End Set
  End Property

  Public Property EarnCalculation() As cEnum.LvEarnCalculation
    Get
      Return me_EarnCalculation
    End Get
    Set(ByVal Value As cEnum.LvEarnCalculation)
      me_EarnCalculation = Value
    End Set
  End Property

  Public Property UseCalculation() As cEnum.LvUseCalculation
    Get
      Return me_UseCalculation
    End Get
    Set(ByVal Value As cEnum.LvUseCalculation)
      me_UseCalculation = Value
    End Set
  End Property

  Public Property OvertimeFlag() As Boolean
    Get
      Return mb_OvertimeFlag
    End Get
    Set(ByVal Value As Boolean)
      mb_OvertimeFlag = Value
    End Set
  End Property

End Class
