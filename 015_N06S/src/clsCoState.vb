' Maps rows of the aCoState table to instances through the shared go_Company.Connection. An
' instance can be loaded by Id or by abbreviation, or created blank, and can then be saved or
' deleted. Save inserts when Id is 0 and updates otherwise; after an insert it takes the table's
' highest Id as the new Id. The shared helpers Check, GetAccountWH and GetAccountUI query by
' abbreviation without building an instance. The two account lookups consider only rows whose
' Status is 1 and return an empty string when nothing is found.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsCoState
  Private mi_Id As Integer
  Private me_Status As cEnum.Status
  Private ms_Abbreviation As String
  Private ms_AccountUI As String
  Private ms_AccountWH As String
  Private mb_Round As Boolean
  Private mb_MustRound As Boolean

  ''' <summary>
  ''' Fills the fields from the row with this Id. With no match they keep type defaults, so Id stays
  ''' 0 and the strings stay Nothing.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer)
    Dim lo_Cmd As New OleDbCommand
    Dim lo_Rdr As OleDbDataReader

    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT * FROM aCoState WHERE Id =" & ai_Id
    lo_Rdr = lo_Cmd.ExecuteReader

    While lo_Rdr.Read
      mi_Id = CType(lo_Rdr("Id"), Integer)
      me_Status = CType(lo_Rdr("Status"), cEnum.Status)
      ms_Abbreviation = CType(lo_Rdr("Abbreviation"), String)
      ms_AccountUI = CType(lo_Rdr("AccountUI"), String)
      ms_AccountWH = CType(lo_Rdr("AccountWH"), String)
      mb_Round = CType(lo_Rdr("Round"), Boolean)
      mb_MustRound = CType(lo_Rdr("MustRound"), Boolean)
    End While
    lo_Rdr.Close()
  End Sub

  Public Sub New(ByVal as_Abbreviation As String)
    Dim lo_Cmd As New OleDbCommand
    Dim lo_Rdr As OleDbDataReader

    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT * FROM aCoState WHERE Abbreviation = ?"
    lo_Cmd.Parameters.AddWithValue("@Abbreviation", If(as_Abbreviation, ""))
    lo_Rdr = lo_Cmd.ExecuteReader

    While lo_Rdr.Read
      mi_Id = CType(lo_Rdr("Id"), Integer)
      me_Status = CType(lo_Rdr("Status"), cEnum.Status)
      ms_Abbreviation = CType(lo_Rdr("Abbreviation"), String)
      ms_AccountUI = CType(lo_Rdr("AccountUI"), String)
      ms_AccountWH = CType(lo_Rdr("AccountWH"), String)
      mb_Round = CType(lo_Rdr("Round"), Boolean)
      mb_MustRound = CType(lo_Rdr("MustRound"), Boolean)
    End While
    lo_Rdr.Close()
  End Sub

  ''' <summary>
  ''' Blank record with Id 0, so a later Save inserts it rather than updating.
  ''' </summary>
  Public Sub New()
    me_Status = cEnum.Status.Active
    ms_Abbreviation = ""
    ms_AccountUI = ""
    ms_AccountWH = ""
    mb_Round = False
    mb_MustRound = False
  End Sub

  ''' <summary>
  ''' True only when the first matching row's Status is 1. With no matching row, ExecuteScalar
  ''' returns Nothing, CInt turns that into 0, and the result is False.
  ''' </summary>
  Public Shared Function Check(ByVal as_Abbreviation As String, ByRef ao_Cnn As OleDb.OleDbConnection) As Boolean
    Dim lo_Cmd As New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT Status FROM aCoState WHERE Abbreviation = ?"
    lo_Cmd.Parameters.AddWithValue("@Abbreviation", If(as_Abbreviation, ""))
    If CInt(lo_Cmd.ExecuteScalar) = 1 Then
      Return True
    Else
      Return False
    End If
  End Function


  Public Sub Save()
    Dim lo_Da As OleDbDataAdapter
    Dim lo_Cb As OleDbCommandBuilder
    Dim lo_Cmd As New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT * FROM aCoState WHERE Id =" & mi_Id

    lo_Da = New OleDbDataAdapter
    lo_Da.SelectCommand = lo_Cmd
    lo_Cb = New OleDbCommandBuilder(lo_Da)
    Dim lo_Row As DataRow
    Dim lo_Dt As New DataTable
    lo_Da.Fill(lo_Dt)

    ' Id 0 matches no row, yet Fill still gives the table its columns for a new row. A nonzero Id
    ' with no matching row makes Rows(0) throw.
    If mi_Id = 0 Then
      lo_Row = lo_Dt.NewRow()
    Else
      lo_Row = lo_Dt.Rows(0)
    End If
    ' Id is not written, so the database supplies it on insert.
    lo_Row("Status") = me_Status
    lo_Row("Abbreviation") = ms_Abbreviation
    lo_Row("AccountUI") = ms_AccountUI
    lo_Row("AccountWH") = ms_AccountWH
    lo_Row("Round") = mb_Round
    lo_Row("MustRound") = mb_MustRound

    ' Only a new row is added; an existing row is already in the table and marked modified by the
    ' assignments above.
    If mi_Id = 0 Then
      lo_Dt.Rows.Add(lo_Row)
    End If
    lo_Da.Update(lo_Dt)

    If mi_Id = 0 Then
      ' Takes the largest Id in the table as the inserted row's Id. This relies on the new row
      ' having received the highest Id, and it lets the next Save update the row instead of
      ' inserting again.
      lo_Cmd.CommandText = "SELECT MAX(Id) AS IdNew FROM aCoState"
      mi_Id = CType(lo_Cmd.ExecuteScalar, Integer)
    End If
  End Sub

  Public Function Delete() As Boolean
    Dim lo_Cmd As New OleDbCommand
    lo_Cmd.CommandText = "DELETE FROM aCoState WHERE Id=" & mi_Id
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.ExecuteNonQuery()
  End Function


  ''' <summary>
  ''' Returns AccountWH of the row with this abbreviation and Status 1. It returns an empty string
  ''' when no such row exists or the column is null. Each ExecuteScalar call reruns the query.
  ''' </summary>
  Public Shared Function GetAccountWH(ByVal as_State As String) As String
    Dim lo_Cmd As New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT AccountWH FROM aCoState WHERE Abbreviation = ? AND Status = " & 1
    lo_Cmd.Parameters.AddWithValue("@Abbreviation", If(as_State, ""))

    If IsDBNull(lo_Cmd.ExecuteScalar) OrElse IsNothing(lo_Cmd.ExecuteScalar) Then
      GetAccountWH = ""
    Else
      GetAccountWH = CType(lo_Cmd.ExecuteScalar, String)
    End If
  End Function

  ''' <summary>
  ''' Same lookup as GetAccountWH, reading AccountUI instead, with the same empty-string result for
  ''' a missing row or a null value.
  ''' </summary>
  Public Shared Function GetAccountUI(ByVal as_State As String) As String
    Dim lo_Cmd As New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT AccountUI FROM aCoState WHERE Abbreviation = ? AND Status = " & 1
    lo_Cmd.Parameters.AddWithValue("@Abbreviation", If(as_State, ""))

    If IsDBNull(lo_Cmd.ExecuteScalar) OrElse IsNothing(lo_Cmd.ExecuteScalar) Then
      GetAccountUI = ""
    Else
      GetAccountUI = CType(lo_Cmd.ExecuteScalar, String)
    End If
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

  ''' <summary>
  ''' Not stored: it is computed from the current abbreviation on every read, so it follows any
  ''' change made through Abbreviation.
  ''' </summary>
  Public ReadOnly Property Name() As String
    Get
      Return RenbeTix.Support.cGenB.StateName(ms_Abbreviation)
    End Get
  End Property

  Public Property Abbreviation() As String
    Get
      Return ms_Abbreviation
    End Get
    Set(ByVal Value As String)
      ms_Abbreviation = Value
    End Set
  End Property

  Public Property AccountUI() As String
    Get
      Return ms_AccountUI
    End Get
    Set(ByVal Value As String)
      ms_AccountUI = Value
    End Set
  End Property

  Public Property AccountWH() As String
    Get
      Return ms_AccountWH
    End Get
    Set(ByVal Value As String)
      ms_AccountWH = Value
    End Set
  End Property

  Public Property Round() As Boolean
    Get
      Return mb_Round
    End Get
    Set(ByVal Value As Boolean)
      mb_Round = Value
    End Set
  End Property

  Public Property MustRound() As Boolean
    Get
      Return mb_MustRound
    End Get
    Set(ByVal Value As Boolean)
      mb_MustRound = Value
    End Set
  End Property

End Class
