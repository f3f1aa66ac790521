' Holds one row of the aCoDpoLine table in memory and moves it to and from the database through
' the shared company connection. The parameterless constructor sets defaults and picks the next
' free anchor number, while the Id constructor copies the matching row into the fields. Save
' inserts when Id is zero or updates otherwise, then reads back the new identity. Shared helpers
' read a single column by Id, or by parent and anchor, without building an instance.
Imports RenbeTix.Support.cEnum


Public Class clsCoDpoLine
    ''' <summary>
    ''' Kept only in memory: no constructor, Save or lookup reads or writes it.
    ''' </summary>
    Private mi_Index As Integer
    Private mi_Id As Integer
    Private mi_IdCoDpo As Integer
    Private me_Status As Status
    Private me_RecordType As RecordType
    Private ms_Title As String
    Private mb_ApplyToLiability As Boolean
    Private mb_IsRefund As Boolean
    Private mb_ReportIfZero As Boolean
    Private mi_ListPosition As Integer
    ''' <summary>
    ''' Written to the Anchor column as its integer value; lines created here get numbers of 1000 or
    ''' more.
    ''' </summary>
    Private me_Anchor As DpoLineAnchor

#Region " Create, Retrieve, Update, Delete "
    ''' <summary>
    ''' Builds an unsaved line with Id left at 0, so the first Save inserts it. The anchor is one
    ''' above the table's current maximum, but never below 1000. For example, a maximum of 1003
    ''' gives 1004, a maximum of 12 gives 13, which is raised to 1000, and an empty table gives
    ''' 1000.
    ''' </summary>
    Public Sub New()
        Dim lo_Command As New OleDb.OleDbCommand
        Dim li_NewAnchor As Integer
        Dim lo_Max As Object

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoDpoLine"

        lo_Max = lo_Command.ExecuteScalar
        ' MAX over no rows yields DBNull, which would make CInt throw, so both empty results are
        ' treated as 0.
        If lo_Max Is Nothing OrElse lo_Max Is DBNull.Value Then lo_Max = 0
        li_NewAnchor = CInt(lo_Max) + 1
        If li_NewAnchor < 1000 Then li_NewAnchor = 1000
        mi_IdCoDpo = 0
        me_Status = Status.e_001_Active
        me_RecordType = RecordType.User
        ms_Title = ""
        mb_ApplyToLiability = True
        mb_IsRefund = False
        mb_ReportIfZero = True
        mi_ListPosition = 0
        me_Anchor = CType(li_NewAnchor, DpoLineAnchor)
    End Sub
    ''' <summary>
    ''' If no row has this Id, the loop body never runs, so the fields keep their type defaults,
    ''' including Id 0, and a later Save inserts a new row instead of updating.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM aCoDpoLine WHERE Id =" & CStr(ai_Id)
        lo_Reader = lo_Command.ExecuteReader

        Do While lo_Reader.Read
            mi_Id = lo_Reader.Item("Id")
            mi_IdCoDpo = lo_Reader.Item("IdCoDpo")
            me_Status = lo_Reader.Item("Status")
            me_RecordType = lo_Reader.Item("RecordType")
            ms_Title = lo_Reader.Item("Title")
            mb_ApplyToLiability = lo_Reader.Item("ApplyToLiability")
            mb_IsRefund = lo_Reader.Item("IsRefund")
            mb_ReportIfZero = lo_Reader.Item("ReportIfZero")
            mi_ListPosition = lo_Reader.Item("ListPosition")
            me_Anchor = CType(lo_Reader.Item("Anchor"), DpoLineAnchor)
        Loop
        lo_Reader.Close()
    End Sub
    ''' <summary>
    ''' Loads the row for the current Id into a DataTable and lets the command builder generate the
    ''' INSERT or UPDATE from that SELECT. A nonzero Id must still match a row, because an empty
    ''' table makes Rows(0) throw.
    ''' </summary>
    Public Sub Save()
        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_Builder As OleDb.OleDbCommandBuilder
        Dim lo_Data As DataTable
        Dim lo_Row As DataRow

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM aCoDpoLine WHERE Id =" & CStr(mi_Id)
        lo_Adapter = New OleDb.OleDbDataAdapter()
        lo_Adapter.SelectCommand = lo_Command
        lo_Builder = New OleDb.OleDbCommandBuilder(lo_Adapter)
        lo_Data = New DataTable()
        lo_Adapter.Fill(lo_Data)
        If mi_Id = 0 Then
            lo_Row = lo_Data.NewRow()
        Else
            lo_Row = lo_Data.Rows(0)
        End If
        lo_Row.Item("IdCoDpo") = mi_IdCoDpo
        lo_Row.Item("Status") = me_Status
        lo_Row.Item("RecordType") = me_RecordType
        lo_Row.Item("Title") = ms_Title
        lo_Row.Item("ApplyToLiability") = mb_ApplyToLiability
        lo_Row.Item("IsRefund") = mb_IsRefund
        lo_Row.Item("ReportIfZero") = mb_ReportIfZero
        lo_Row.Item("ListPosition") = mi_ListPosition
        lo_Row.Item("Anchor") = me_Anchor
        ' A new row must be in the table for Update to issue an INSERT, while an existing row is
        ' already there and is only marked as modified.
        If mi_Id = 0 Then lo_Data.Rows.Add(lo_Row)
        lo_Adapter.Update(lo_Data)
        If mi_Id = 0 Then
            ' Runs on the same connection right after the insert, so @@IDENTITY gives the Id
            ' generated for this row, and later Saves then update it.
            lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoDpoLine"
            mi_Id = lo_Command.ExecuteScalar
        End If
    End Sub
    ''' <summary>
    ''' Reports failure by returning False rather than raising. The fields, including Id, are left
    ''' as they were.
    ''' </summary>
    Public Overloads Function Delete() As Boolean
        Dim lo_Command As OleDb.OleDbCommand
        Try
            lo_Command = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "DELETE FROM aCoDpoLine WHERE Id =" & CStr(mi_Id)
            lo_Command.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            Delete = False
        End Try
    End Function
    ''' <summary>
    ''' Looks up a line by parent and anchor. When nothing matches, ExecuteScalar returns Nothing,
    ''' which converts to 0. When several rows match, the first row's Id is returned.
    ''' </summary>
    Public Shared Function GetId(ByVal ai_IdCoDpo As Integer, ByVal ae_Anchor As DpoLineAnchor) As Integer
        Dim lo_Command As New OleDb.OleDbCommand
        Dim li_Id As Integer

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Id FROM aCoDpoLine WHERE IdCoDpo = " _
        & CStr(ai_IdCoDpo) & " AND Anchor = " & CStr(ae_Anchor)

        li_Id = lo_Command.ExecuteScalar()
        Return li_Id
    End Function
    ''' <summary>
    ''' Returns Nothing when no row has this Id.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
        Dim lo_Command As New OleDb.OleDbCommand
        Dim ls_Title As String

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Title FROM aCoDpoLine WHERE Id = " & CStr(ai_Id)
        ls_Title = lo_Command.ExecuteScalar()

        Return ls_Title
    End Function
    Public Shared Function GetPosition(ByVal ai_Id As Integer) As Integer
        Dim lo_Command As OleDb.OleDbCommand
        ' An Id of 0 belongs to a line that has not been saved, so 0 is returned without querying.
        If ai_Id = 0 Then Return 0
        lo_Command = New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT ListPosition FROM aCoDpoLine WHERE Id = " & CStr(ai_Id)
        Return lo_Command.ExecuteScalar
    End Function

#End Region


#Region " Properties "
    ''' <summary>
    ''' Setting this changes what Save does: 0 inserts a new row, and any other value updates the
    ''' row with that Id.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    Public Property IdCoDpo() As Integer
        Get
            Return mi_IdCoDpo
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoDpo = Value
        End Set
    End Property
    Public Property Status() As Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As Status)
            me_Status = Value
        End Set
    End Property
    Public Property RecordType() As RecordType
        Get
            Return me_RecordType
        End Get
        Set(ByVal Value As RecordType)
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
    Public Property ApplyToLiability() As Boolean
        Get
            Return mb_ApplyToLiability
        End Get
        Set(ByVal Value As Boolean)
            mb_ApplyToLiability = Value
        End Set
    End Property
    Public Property IsRefund() As Boolean
        Get
            Return mb_IsRefund
        End Get
        Set(ByVal Value As Boolean)
            mb_IsRefund = Value
        End Set
    End Property
    Public Property ReportIfZero() As Boolean
        Get
            Return mb_ReportIfZero
        End Get
        Set(ByVal Value As Boolean)
            mb_ReportIfZero = Value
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
    Public Property Anchor() As DpoLineAnchor
        Get
            Return me_Anchor
        End Get
        Set(ByVal Value As DpoLineAnchor)
            me_Anchor = Value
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

#End Region

End Class
