' Reads and writes single rows of the aCoDpoLine table over the shared connection
' go_Company.Connection, which this code neither opens nor closes. An object starts in one of two
' ways: from defaults with a freshly chosen anchor, or from the row whose Id is given. Its fields
' are then changed through the properties and written back by Save, which inserts when Id is 0 and
' updates otherwise. After an insert, Save stores the new identity in Id, so a later Save or
' Delete on the same object targets that row. The shared functions read one column by Id, or find
' an Id by parent and anchor, without building an object.
Option Explicit On

Imports PrivaDex.RenbeTix.Support

Friend Class clsCoDpoLine
    Private mi_Index As Integer
    Private mi_Id As Integer
    Private mi_IdCoDpo As Integer
    Private me_Status As cEnum.Status
    Private me_RecordType As cEnum.RecordType
    Private ms_Title As String
    Private mb_ApplyToLiability As Boolean
    Private mb_IsRefund As Boolean
    Private mb_ReportIfZero As Boolean
    Private mi_ListPosition As Integer
    Private me_Anchor As cEnum.DpoLineAnchor

    ''' <summary>
    ''' Builds an unsaved line (Id 0) that is active, a normal record, applied to liability,
    ''' reported when zero and not a refund.
    ''' </summary>
    Sub New()
        Dim loCommand As New OleDb.OleDbCommand
        Dim liNewAnchor As Integer
        loCommand.Connection = go_Company.Connection
        loCommand.CommandText = "SELECT MAX(Anchor) AS NewAnchor " & _
                                "FROM aCoDpoLine"
        Dim loMaxAnchor As Object = loCommand.ExecuteScalar
        ' The new anchor is one above the largest stored anchor, but never below 1000. A maximum
        ' of 1004 gives 1005, and a maximum of 12 gives 1000. An empty table makes MAX yield
        ' DBNull, which leaves 0 and so also gives 1000. The value is fixed here rather than at
        ' Save, so two new lines built before either is saved get the same anchor.
        If Not IsDBNull(loMaxAnchor) Then liNewAnchor = CInt(loMaxAnchor) + 1
        If liNewAnchor < 1000 Then liNewAnchor = 1000
        mi_IdCoDpo = 0
        me_Status = cEnum.Status.Active
        me_RecordType = cEnum.RecordType.Normal
        ms_Title = ""
        mb_ApplyToLiability = True
        mb_IsRefund = False
        mb_ReportIfZero = True
        mi_ListPosition = 0
        me_Anchor = CType(liNewAnchor, cEnum.DpoLineAnchor)
    End Sub

    ''' <summary>
    ''' Loads the line whose Id is ai_Id. When no row matches, the loop body never runs and every
    ''' field keeps its type default (0, Nothing or False).
    ''' </summary>
    Sub New(ByVal ai_Id As Integer)
        Dim loCommand As New OleDb.OleDbCommand
        Dim loReader As OleDb.OleDbDataReader
        loCommand.Connection = go_Company.Connection
        loCommand.CommandText = "SELECT * FROM aCoDpoLine " & _
                                "WHERE Id =" & ai_Id
        loReader = loCommand.ExecuteReader
        While loReader.Read
            mi_Id = loReader("Id")
            mi_IdCoDpo = loReader("IdCoDpo")
            me_Status = loReader("Status")
            me_RecordType = loReader("RecordType")
            ms_Title = loReader("Title")
            mb_ApplyToLiability = loReader("ApplyToLiability")
            mb_IsRefund = loReader("IsRefund")
            mb_ReportIfZero = loReader("ReportIfZero")
            mi_ListPosition = loReader("ListPosition")
            me_Anchor = CType(loReader("Anchor"), cEnum.DpoLineAnchor)
        End While
        loReader.Close()
    End Sub

    Sub Save()
        Dim loCommand As New OleDb.OleDbCommand
        Dim loAdapter As OleDb.OleDbDataAdapter
        Dim loBuilder As OleDb.OleDbCommandBuilder
        Dim loRow As DataRow
        Dim loTable As DataTable
        loCommand.Connection = go_Company.Connection
        loCommand.CommandText = "SELECT * FROM aCoDpoLine " & _
                                "WHERE Id =" & mi_Id
        loAdapter = New OleDb.OleDbDataAdapter
        loAdapter.SelectCommand = loCommand
        loBuilder = New OleDb.OleDbCommandBuilder(loAdapter)
        loTable = New DataTable
        ' With Id 0 the select returns no rows but still gives the table its columns, so NewRow
        ' has the right schema. The command builder derives the INSERT or UPDATE from this select.
        ' Rows(0) relies on a row with this Id existing.
        loAdapter.Fill(loTable)
        If mi_Id = 0 Then
            loRow = loTable.NewRow
        Else
            loRow = loTable.Rows(0)
        End If
        ' Id is not written here; the database assigns it on insert.
        loRow("IdCoDpo") = mi_IdCoDpo
        loRow("Status") = me_Status
        loRow("RecordType") = me_RecordType
        loRow("Title") = ms_Title
        loRow("ApplyToLiability") = mb_ApplyToLiability
        loRow("IsRefund") = mb_IsRefund
        loRow("ReportIfZero") = mb_ReportIfZero
        loRow("ListPosition") = mi_ListPosition
        loRow("Anchor") = me_Anchor
        If mi_Id = 0 Then loTable.Rows.Add(loRow)
        loAdapter.Update(loTable)
        If mi_Id = 0 Then
            ' @@IDENTITY is read on the same connection right after the insert, so it yields the
            ' Id just created. Storing it turns later Saves into updates of that row.
            loCommand.CommandText = "SELECT @@IDENTITY AS IdNew " & _
                                    "FROM aCoDpoLine"
            mi_Id = loCommand.ExecuteScalar
        End If
    End Sub

    ''' <summary>
    ''' Any exception is reported only as a False result, and the object's fields, including Id,
    ''' stay as they were either way.
    ''' </summary>
    Function Delete() As Boolean
        Dim loCommand As OleDb.OleDbCommand
        Try
            loCommand = New OleDb.OleDbCommand
            loCommand.Connection = go_Company.Connection
            loCommand.CommandText = "DELETE FROM aCoDpoLine " & _
                                    "WHERE Id =" & mi_Id
            loCommand.ExecuteNonQuery()
            Return True
        Catch loError As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the line of a given parent that carries a given anchor. If no row matches,
    ''' ExecuteScalar gives Nothing, which converts to 0.
    ''' </summary>
    Friend Shared Function GetId(ByVal ai_IdCoDpo As Integer, _
                                 ByVal ae_Anchor As cEnum.DpoLineAnchor) As Integer
        Dim loCommand As New OleDb.OleDbCommand
        loCommand.Connection = go_Company.Connection
        loCommand.CommandText = "SELECT Id " & _
                                "FROM aCoDpoLine " & _
                                "WHERE IdCoDpo = " & ai_IdCoDpo & " " & _
                                "AND Anchor = " & ae_Anchor
        Return loCommand.ExecuteScalar
    End Function

    Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
        Dim loCommand As New OleDb.OleDbCommand
        loCommand.Connection = go_Company.Connection
        loCommand.CommandText = "SELECT Title " & _
                                "FROM aCoDpoLine " & _
                                "WHERE Id = " & ai_Id
        Return loCommand.ExecuteScalar
    End Function

    Public Shared Function GetPosition(ByVal ai_Id As Integer) As Integer
        ' An Id of 0, as held by an unsaved line, returns 0 without querying.
        If ai_Id = 0 Then Return 0
        Dim loCommand As New OleDb.OleDbCommand
        loCommand.Connection = go_Company.Connection
        loCommand.CommandText = "SELECT ListPosition " & _
                                "FROM aCoDpoLine " & _
                                "WHERE Id = " & ai_Id
        Return loCommand.ExecuteScalar
    End Function

    Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Property IdCoDpo() As Integer
        Get
            Return mi_IdCoDpo
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoDpo = Value
        End Set
    End Property

    Friend Property Status() As cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            me_Status = Value
        End Set
    End Property

    Friend Property RecordType() As cEnum.RecordType
        Get
            Return me_RecordType
        End Get
        Set(ByVal Value As cEnum.RecordType)
            me_RecordType = Value
        End Set
    End Property

    Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Property ApplyToLiability() As Boolean
        Get
            Return mb_ApplyToLiability
        End Get
        Set(ByVal Value As Boolean)
            mb_ApplyToLiability = Value
        End Set
    End Property

    Property IsRefund() As Boolean
        Get
            Return mb_IsRefund
        End Get
        Set(ByVal Value As Boolean)
            mb_IsRefund = Value
        End Set
    End Property

    Property ReportIfZero() As Boolean
        Get
            Return mb_ReportIfZero
        End Get
        Set(ByVal Value As Boolean)
            mb_ReportIfZero = Value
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

    Friend Property Anchor() As cEnum.DpoLineAnchor
        Get
            Return me_Anchor
        End Get
        Set(ByVal Value As cEnum.DpoLineAnchor)
            me_Anchor = Value
        End Set
    End Property

    ''' <summary>
    ''' Index lives only in memory; no query in this class reads or writes it.
    ''' </summary>
    Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property
End Class
