' Maps one row of one of four tables with the same columns, chosen by JobType: Department uses
' aDp, JobCode aJ1, JobClass aJ2 and JobCategory aJ3. The JobType given to a constructor, or set
' later through the property, decides which table Save and Delete touch. Save inserts when Id is 0
' and then stores the new identity, and updates otherwise. Delete removes by Id and can warn the
' user when the database refuses. The shared functions look up one column by Id, or an Id by
' abbreviation or title, each repeating the same table choice, while GetRate reads the matching
' rate table instead.
Option Explicit On

Imports PrivaDex.RenbeTix.Support

Friend Class clsCoJob
    Private mi_Id As Integer
    Private mi_SId As Integer
    Private me_Status As cEnum.Status
    Private me_RecordType As cEnum.RecordType
    Private me_JobType As cEnum.JobType
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mi_ListPosition As Integer

    ''' <summary>
    ''' Builds an unsaved item (Id and SId 0, active, normal record, empty title and abbreviation)
    ''' for the given table kind.
    ''' </summary>
    Sub New(ByVal ae_JobType As cEnum.JobType)
        mi_Id = 0
        mi_SId = 0
        me_Status = cEnum.Status.Active
        me_RecordType = cEnum.RecordType.Normal
        me_JobType = ae_JobType
        ms_Title = ""
        ms_Abbreviation = ""
        mi_ListPosition = 0
    End Sub

    Sub New(ByVal ai_Id As Integer, ByVal ae_JobType As cEnum.JobType)
        Dim lo_Command As OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader
        Dim ls_SQLTable As String
        ' Unlike the other table choices in this class, any JobType outside the four listed falls
        ' back to aDp here.
        Select Case ae_JobType
            Case cEnum.JobType.Department : ls_SQLTable = "aDp"
            Case cEnum.JobType.JobCode : ls_SQLTable = "aJ1"
            Case cEnum.JobType.JobClass : ls_SQLTable = "aJ2"
            Case cEnum.JobType.JobCategory : ls_SQLTable = "aJ3"
            Case Else : ls_SQLTable = "aDp"
        End Select
        lo_Command = New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM " & ls_SQLTable & " " & _
                                 "WHERE Id = " & ai_Id
        lo_Reader = lo_Command.ExecuteReader
        ' The result of Read is not checked, so when no row has this Id the first column access
        ' throws. Finally closes the reader whether or not the reads succeed.
        Try
        lo_Reader.Read()
        ' Id comes from the argument, not from the row.
        mi_Id = ai_Id
        mi_SId = lo_Reader("SId")
        me_JobType = ae_JobType
        me_Status = lo_Reader("Status")
        me_RecordType = lo_Reader("RecordType")
        ms_Title = lo_Reader("Title")
        ms_Abbreviation = lo_Reader("Abbreviation")
        mi_ListPosition = lo_Reader("ListPosition")
        Finally
        lo_Reader.Close()
        End Try
    End Sub

    Sub Save()
        Dim lo_Command As OleDb.OleDbCommand
        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_Builder As OleDb.OleDbCommandBuilder
        Dim lo_Row As DataRow
        Dim lo_Table As DataTable
        Dim ls_SQLTable As String
        Select Case me_JobType
            Case cEnum.JobType.Department : ls_SQLTable = "aDp"
            Case cEnum.JobType.JobCode : ls_SQLTable = "aJ1"
            Case cEnum.JobType.JobClass : ls_SQLTable = "aJ2"
            Case cEnum.JobType.JobCategory : ls_SQLTable = "aJ3"
        End Select
        lo_Command = New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        ' TOP 1 limits the fill to one row. With Id 0 it returns none but still gives the table
        ' its columns for NewRow, and the command builder derives the INSERT or UPDATE from this
        ' select.
        lo_Command.CommandText = "SELECT TOP 1 * FROM " & ls_SQLTable & " " & _
                             "WHERE Id =" & mi_Id
        lo_Adapter = New OleDb.OleDbDataAdapter
        lo_Adapter.SelectCommand = lo_Command
        lo_Builder = New OleDb.OleDbCommandBuilder(lo_Adapter)
        lo_Table = New DataTable
        lo_Adapter.Fill(lo_Table)
        If mi_Id = 0 Then
            lo_Row = lo_Table.NewRow
        Else
            lo_Row = lo_Table.Rows(0)
        End If
        ' Id is not written; the database assigns it on insert.
        lo_Row("SId") = mi_SId
        lo_Row("Status") = me_Status
        lo_Row("RecordType") = me_RecordType
        lo_Row("Title") = ms_Title
        lo_Row("Abbreviation") = ms_Abbreviation
        lo_Row("ListPosition") = mi_ListPosition
        If mi_Id = 0 Then lo_Table.Rows.Add(lo_Row)
        lo_Adapter.Update(lo_Table)
        If mi_Id = 0 Then
            ' The identity is read on the same connection right after the insert, giving the new
            ' item's Id, so from here on Save updates that row.
            lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM " & ls_SQLTable
            mi_Id = lo_Command.ExecuteScalar
        End If
    End Sub

    ''' <summary>
    ''' Only OleDbException is caught, and when ab_Quiet is False it is shown with the fixed message
    ''' below whatever the database's reason was. With ab_Quiet True the box is skipped, but the
    ''' result is still False. Other exceptions reach the caller.
    ''' </summary>
    Function Delete(Optional ByVal ab_Quiet As Boolean = False) As Boolean
        Dim lo_Command As OleDb.OleDbCommand
        Dim ls_SQLTable As String
        Select Case me_JobType
            Case cEnum.JobType.Department : ls_SQLTable = "aDp"
            Case cEnum.JobType.JobCode : ls_SQLTable = "aJ1"
            Case cEnum.JobType.JobClass : ls_SQLTable = "aJ2"
            Case cEnum.JobType.JobCategory : ls_SQLTable = "aJ3"
        End Select
        Try
            lo_Command = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "DELETE FROM " & ls_SQLTable & " " & _
                                     "WHERE Id=" & mi_Id
            lo_Command.ExecuteNonQuery()
            Return True
        Catch ex As OleDb.OleDbException
            If ab_Quiet = False Then
                MessageBox.Show("This item cannot be deleted because it is " & _
                                "the default in at least one employee or recipient", _
                                "Can't Delete Item", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the Id by abbreviation, trimmed before matching, through a positional ? parameter
    ''' as OLE DB uses. A DBNull result gives 0.
    ''' </summary>
    Public Shared Function GetId(ByVal as_Abbreviation As String, _
                                 ByVal me_JobType As cEnum.JobType) As Integer
        Dim lo_Command As New OleDb.OleDbCommand
        Dim ls_SQLTable As String
        lo_Command.Connection = go_Company.Connection
        Select Case me_JobType
            Case cEnum.JobType.Department : ls_SQLTable = "aDp"
            Case cEnum.JobType.JobCode : ls_SQLTable = "aJ1"
            Case cEnum.JobType.JobClass : ls_SQLTable = "aJ2"
            Case cEnum.JobType.JobCategory : ls_SQLTable = "aJ3"
        End Select
        lo_Command.CommandText = "SELECT Id FROM " & ls_SQLTable & " " & _
                                 "WHERE Abbreviation = ?"
        lo_Command.Parameters.AddWithValue("?", as_Abbreviation.Trim)
        ' When a value is found, the command runs a second time to return it.
        If IsDBNull(lo_Command.ExecuteScalar) Then
            Return 0
        Else
            Return lo_Command.ExecuteScalar
        End If
    End Function

    ''' <summary>
    ''' Same lookup as GetId, but matched on the trimmed Title.
    ''' </summary>
    Public Shared Function GetIdFromTitle(ByVal as_Title As String, _
                                          ByVal me_JobType As cEnum.JobType) As Integer
        Dim lo_Command As New OleDb.OleDbCommand
        Dim ls_SQLTable As String
        lo_Command.Connection = go_Company.Connection
        Select Case me_JobType
            Case cEnum.JobType.Department : ls_SQLTable = "aDp"
            Case cEnum.JobType.JobCode : ls_SQLTable = "aJ1"
            Case cEnum.JobType.JobClass : ls_SQLTable = "aJ2"
            Case cEnum.JobType.JobCategory : ls_SQLTable = "aJ3"
        End Select
        lo_Command.CommandText = "SELECT Id FROM " & ls_SQLTable & " " & _
                                 "WHERE Title = ?"
        lo_Command.Parameters.AddWithValue("?", as_Title.Trim)
        If IsDBNull(lo_Command.ExecuteScalar) Then
            Return 0
        Else
            Return lo_Command.ExecuteScalar
        End If
    End Function

    ''' <summary>
    ''' Returns the title stored for this Id in the table chosen by me_JobType.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ai_Id As Integer, _
                                    ByVal me_JobType As cEnum.JobType) As String
        Dim lo_Command As OleDb.OleDbCommand
        Dim ls_SQL As String, ls_SQLTable As String
        Select Case me_JobType
            Case cEnum.JobType.Department : ls_SQLTable = "aDp"
            Case cEnum.JobType.JobCode : ls_SQLTable = "aJ1"
            Case cEnum.JobType.JobClass : ls_SQLTable = "aJ2"
            Case cEnum.JobType.JobCategory : ls_SQLTable = "aJ3"
        End Select
        ls_SQL = "SELECT Title FROM " & ls_SQLTable & " " & _
                 "WHERE Id = " & ai_Id
        lo_Command = New OleDb.OleDbCommand( _
                     ls_SQL, go_Company.Connection)
        Return lo_Command.ExecuteScalar
    End Function

    ''' <summary>
    ''' Returns the abbreviation stored for this Id in the table chosen by me_JobType.
    ''' </summary>
    Public Shared Function GetAbbreviation(ByVal ai_Id As Integer, _
                                    ByVal me_JobType As cEnum.JobType) As String
        Dim lo_Command As OleDb.OleDbCommand
        Dim ls_SQL As String, ls_SQLTable As String
        Select Case me_JobType
            Case cEnum.JobType.Department : ls_SQLTable = "aDp"
            Case cEnum.JobType.JobCode : ls_SQLTable = "aJ1"
            Case cEnum.JobType.JobClass : ls_SQLTable = "aJ2"
            Case cEnum.JobType.JobCategory : ls_SQLTable = "aJ3"
        End Select
        ls_SQL = "SELECT Abbreviation FROM " & ls_SQLTable & " " & _
                 "WHERE Id = " & ai_Id
        lo_Command = New OleDb.OleDbCommand( _
                     ls_SQL, go_Company.Connection)
        Return lo_Command.ExecuteScalar
    End Function

    ''' <summary>
    ''' Rates sit in separate tables keyed by the item's Id column and an IdCoDed value, and only
    ''' rows with Status = 1 count. For JobClass item 7 and IdCoDed 3 the query becomes SELECT Rate
    ''' FROM aJ2Rate WHERE IdJ2 = 7 AND IdCoDed = 3 AND Status = 1.
    ''' </summary>
    Public Shared Function GetRate(ByVal ai_Id As Integer, _
                                   ByVal me_JobType As cEnum.JobType, _
                                   ByVal ai_IdCoDed As Integer) As Decimal
        Dim lo_Command As New OleDb.OleDbCommand
        Dim ls_SQLTable As String, ls_SQLField As String
        lo_Command.Connection = go_Company.Connection
        Select Case me_JobType
            Case cEnum.JobType.Department
                ls_SQLTable = "aDpRate"
                ls_SQLField = "IdDp"
            Case cEnum.JobType.JobCode
                ls_SQLTable = "aJ1Rate"
                ls_SQLField = "IdJ1"
            Case cEnum.JobType.JobClass
                ls_SQLTable = "aJ2Rate"
                ls_SQLField = "IdJ2"
            Case cEnum.JobType.JobCategory
                ls_SQLTable = "aJ3Rate"
                ls_SQLField = "IdJ3"
        End Select
        lo_Command.CommandText = "SELECT Rate FROM " & ls_SQLTable & " " & _
                                 "WHERE " & ls_SQLField & " = " & ai_Id & " " & _
                                 "AND IdCoDed = " & ai_IdCoDed & " " & _
                                 "AND Status = 1"
        ' A DBNull rate returns 0; otherwise the query runs again and its value is converted to
        ' Decimal.
        If IsDBNull(lo_Command.ExecuteScalar) _
          Then Return 0.0 Else Return lo_Command.ExecuteScalar
    End Function

    ''' <summary>
    ''' Returns the stored ListPosition for this Id in the chosen table.
    ''' </summary>
    Public Shared Function GetPosition(ByVal ai_Id As Integer, _
                                       ByVal me_JobType As cEnum.JobType) As Integer
        Dim lo_Command As OleDb.OleDbCommand
        Dim ls_SQL As String, ls_SQLTable As String
        Select Case me_JobType
            Case cEnum.JobType.Department : ls_SQLTable = "aDp"
            Case cEnum.JobType.JobCode : ls_SQLTable = "aJ1"
            Case cEnum.JobType.JobClass : ls_SQLTable = "aJ2"
            Case cEnum.JobType.JobCategory : ls_SQLTable = "aJ3"
        End Select
        ls_SQL = "SELECT ListPosition FROM " & ls_SQLTable & " " & _
                 "WHERE Id = " & ai_Id
        lo_Command = New OleDb.OleDbCommand( _
                     ls_SQL, go_Company.Connection)
        Return lo_Command.ExecuteScalar
    End Function

    ''' <summary>
    ''' The stored Status number is returned as the cEnum.Status member with that value.
    ''' </summary>
    Public Shared Function GetStatus(ByVal ai_Id As Integer, _
                                    ByVal me_JobType As cEnum.JobType) As cEnum.Status
        Dim lo_Command As OleDb.OleDbCommand
        Dim ls_SQLTable As String
        Select Case me_JobType
            Case cEnum.JobType.Department : ls_SQLTable = "aDp"
            Case cEnum.JobType.JobCode : ls_SQLTable = "aJ1"
            Case cEnum.JobType.JobClass : ls_SQLTable = "aJ2"
            Case cEnum.JobType.JobCategory : ls_SQLTable = "aJ3"
        End Select
        lo_Command = New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Status " & _
                                 "FROM " & ls_SQLTable & " " & _
                                 "WHERE Id = " & ai_Id
        Return lo_Command.ExecuteScalar
    End Function

    ''' <summary>
    ''' Setting Id to 0 makes the next Save insert a new row instead of updating one.
    ''' </summary>
    Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Property SId() As Integer
        Get
            Return mi_SId
        End Get
        Set(ByVal Value As Integer)
            mi_SId = Value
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

    Property RecordType() As cEnum.RecordType
        Get
            Return me_RecordType
        End Get
        Set(ByVal Value As cEnum.RecordType)
            me_RecordType = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing JobType after loading makes Save and Delete act on the row with the same Id in a
    ''' different table.
    ''' </summary>
    Property JobType() As cEnum.JobType
        Get
            Return me_JobType
        End Get
        Set(ByVal Value As cEnum.JobType)
            me_JobType = Value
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

    Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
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

End Class
