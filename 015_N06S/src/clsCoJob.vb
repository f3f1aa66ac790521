' Loads, creates, saves and deletes one row of a job-type table, and offers shared lookups that
' each read one column of those tables. The JobType value picks the table: 1 is aDp, 2 is aJ1, 3
' is aJ2 and 4 is aJ3. GetRate uses the matching Rate table with its IdDp, IdJ1, IdJ2 or IdJ3 key
' column. An instance holds one row, and Save inserts when Id is 0 and reads the new key back,
' otherwise it updates, all through the shared go_Company.Connection. Only the loading constructor
' falls back to aDp. Every other member that builds a query needs a JobType from 1 to 4.
Imports RenbeTix.Support

Public Class clsCoJob

    Private mi_Id As Integer
    Private mi_SId As Integer
    Private me_Status As cEnum.Status
    Private me_RecordType As cEnum.RecordType
    Private me_JobType As cEnum.JobType
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mi_ListPosition As Integer

    ''' <summary>
    ''' Makes an unsaved record for the given job type. Id 0 makes the first Save insert into that
    ''' type's table.
    ''' </summary>
    Public Sub New(ByVal ae_JobType As cEnum.JobType)
        Me.Id = 0
        Me.SId = 0
        Me.Status = cEnum.Status.Active
        Me.RecordType = cEnum.RecordType.Other
        Me.JobType = ae_JobType
        Me.Title = ""
        Me.Abbreviation = ""
        Me.ListPosition = 0
    End Sub

    ''' <summary>
    ''' Reads the row with the given Id from the job type's table, reading aDp for any value outside
    ''' 1 to 4. Read is called once and its result is not checked, so the row must exist. With no
    ''' row, reading a column throws, and the Finally still closes the reader.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer, ByVal ae_JobType As cEnum.JobType)
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Dr As OleDb.OleDbDataReader
        Dim ls_Sql As String

        Select Case ae_JobType
            Case 1
                ls_Sql = "aDp"
            Case 2
                ls_Sql = "aJ1"
            Case 3
                ls_Sql = "aJ2"
            Case 4
                ls_Sql = "aJ3"
            Case Else
                ls_Sql = "aDp"
        End Select

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM " & ls_Sql & " WHERE Id = " & ai_Id
        lo_Dr = lo_Cmd.ExecuteReader
        Try
            lo_Dr.Read()

            ' Id and JobType come from the arguments, not from the row.
            Me.Id = ai_Id
            Me.SId = lo_Dr("SId")
            Me.JobType = ae_JobType
            Me.Status = lo_Dr("Status")
            Me.RecordType = lo_Dr("RecordType")
            Me.Title = lo_Dr("Title")
            Me.Abbreviation = lo_Dr("Abbreviation")
            Me.ListPosition = lo_Dr("ListPosition")
        Finally
            lo_Dr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Selects the row by Id, lets the command builder produce the INSERT or UPDATE, then calls
    ''' Update. Id is never written, because the database assigns it on insert. JobType is not a
    ''' column and only chooses the table.
    ''' </summary>
    Public Sub Save()
        Dim lo_Cmb As OleDb.OleDbCommandBuilder
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Da As OleDb.OleDbDataAdapter
        Dim lo_Tbl As DataTable
        Dim lo_Row As DataRow
        Dim ls_Sql As String

        Select Case Me.JobType
            Case 1
                ls_Sql = "aDp"
            Case 2
                ls_Sql = "aJ1"
            Case 3
                ls_Sql = "aJ2"
            Case 4
                ls_Sql = "aJ3"
        End Select

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' TOP 1 limits the fill to one row. For a nonzero Id that row must exist, because Rows(0)
        ' is read.
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM " & ls_Sql & " WHERE Id =" & mi_Id

        lo_Da = New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        lo_Cmb = New OleDb.OleDbCommandBuilder(lo_Da)

        lo_Tbl = New DataTable
        lo_Da.Fill(lo_Tbl)
        If mi_Id = 0 Then
            lo_Row = lo_Tbl.NewRow
        Else
            lo_Row = lo_Tbl.Rows(0)
        End If

        lo_Row("SId") = mi_SId
        lo_Row("Status") = me_Status
        lo_Row("RecordType") = me_RecordType
        lo_Row("Title") = ms_Title
        lo_Row("Abbreviation") = ms_Abbreviation
        lo_Row("ListPosition") = mi_ListPosition

        ' Only a new row is added, which Update turns into an INSERT. A changed existing row
        ' becomes an UPDATE.
        If mi_Id = 0 Then
            lo_Tbl.Rows.Add(lo_Row)
        End If

        lo_Da.Update(lo_Tbl)

        If mi_Id = 0 Then
            ' Reads the key just generated on this connection, so it must follow Update with no
            ' other insert on the connection in between. For example, after an insert into aJ1,
            ' mi_Id takes that row's new key, and later saves update that row.
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM " & ls_Sql
            mi_Id = lo_Cmd.ExecuteScalar
        End If

    End Sub

    ''' <summary>
    ''' Deletes the row with the current Id from the job type's table. Any OleDbException is caught:
    ''' the user sees a message box unless ab_Quiet is True, and False is returned. Exceptions of
    ''' other types are not caught.
    ''' </summary>
    Public Function Delete(Optional ByVal ab_Quiet As Boolean = False) As Boolean
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ls_Sql As String

        Select Case Me.JobType
            Case 1
                ls_Sql = "aDp"
            Case 2
                ls_Sql = "aJ1"
            Case 3
                ls_Sql = "aJ2"
            Case 4
                ls_Sql = "aJ3"
        End Select

        Try
            lo_Cmd = New OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "DELETE FROM " & ls_Sql & " WHERE Id=" & mi_Id
            lo_Cmd.ExecuteNonQuery()
            Return True
        Catch ex As OleDb.OleDbException
            If ab_Quiet = False Then
                ' The text is fixed and does not read the caught exception.
                MessageBox.Show("This item cannot be deleted because " & _
                    "it is the default in at least one employee or recipient", "Can't Delete Item", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the Id of the first row whose Abbreviation equals the trimmed argument, in any
    ''' status. The argument must not be Nothing, since Trim is called on it. No match makes
    ''' ExecuteScalar return Nothing, which CInt turns into 0, and a NULL Id also gives 0. When a
    ''' value is found, the query runs a second time to read it.
    ''' </summary>
    Public Shared Function GetId(ByVal as_Abbreviation As String, ByVal me_JobType As cEnum.JobType) As Integer
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim ls_Sql As String

        lo_Cmd.Connection = go_Company.Connection

        Select Case me_JobType
            Case 1
                ls_Sql = "aDp"
            Case 2
                ls_Sql = "aJ1"
            Case 3
                ls_Sql = "aJ2"
            Case 4
                ls_Sql = "aJ3"
        End Select

        lo_Cmd.CommandText = "SELECT Id FROM " & ls_Sql & " WHERE Abbreviation = ?"
        lo_Cmd.Parameters.AddWithValue("@Abbreviation", as_Abbreviation.Trim)

        If IsDBNull(lo_Cmd.ExecuteScalar) = True Then
            Return 0
        Else
            Return CInt(lo_Cmd.ExecuteScalar)
        End If

    End Function

    ''' <summary>
    ''' Same lookup by trimmed Title. For example, an argument of " Sales " matches a stored "Sales"
    ''' but not a stored " Sales".
    ''' </summary>
    Public Shared Function GetIdFromTitle(ByVal as_Title As String, ByVal me_JobType As cEnum.JobType) As Integer
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim ls_Sql As String

        lo_Cmd.Connection = go_Company.Connection

        Select Case me_JobType
            Case 1
                ls_Sql = "aDp"
            Case 2
                ls_Sql = "aJ1"
            Case 3
                ls_Sql = "aJ2"
            Case 4
                ls_Sql = "aJ3"
        End Select

        lo_Cmd.CommandText = "SELECT Id FROM " & ls_Sql & " WHERE Title = ?"
        lo_Cmd.Parameters.AddWithValue("@Title", as_Title.Trim)

        If IsDBNull(lo_Cmd.ExecuteScalar) = True Then
            Return 0
        Else
            Return CInt(lo_Cmd.ExecuteScalar)
        End If

    End Function

    ''' <summary>
    ''' Reads Title for the Id from the job type's table, with CStr converting the scalar to a
    ''' string.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ai_Id As Integer, ByVal me_JobType As cEnum.JobType) As String
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ls_Title As String
        Dim ls_Sql As String
        Dim ls_Table As String

        Select Case me_JobType
            Case 1
                ls_Table = "aDp"
            Case 2
                ls_Table = "aJ1"
            Case 3
                ls_Table = "aJ2"
            Case 4
                ls_Table = "aJ3"
        End Select

        ls_Sql = "SELECT Title FROM " & ls_Table & " WHERE Id = " & ai_Id

        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        ls_Title = CStr(lo_Cmd.ExecuteScalar)

        Return ls_Title

    End Function

    Public Shared Function GetAbbreviation(ByVal ai_Id As Integer, ByVal me_JobType As cEnum.JobType) As String
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ls_Abbrev As String
        Dim ls_Sql As String
        Dim ls_Table As String

        Select Case me_JobType
            Case 1
                ls_Table = "aDp"
            Case 2
                ls_Table = "aJ1"
            Case 3
                ls_Table = "aJ2"
            Case 4
                ls_Table = "aJ3"
        End Select

        ls_Sql = "SELECT Abbreviation FROM " & ls_Table & " WHERE Id = " & ai_Id

        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        ls_Abbrev = CStr(lo_Cmd.ExecuteScalar)

        Return ls_Abbrev
    End Function

    ''' <summary>
    ''' Looks up the active rate for one job item and one IdCoDed value in the job type's Rate
    ''' table. For example, JobType 2, ai_Id 7 and ai_IdCoDed 3 build SELECT Rate FROM aJ1Rate WHERE
    ''' IdJ1 = 7 AND IdCoDed = 3 AND Status = the numeric Active value. With several matches, the
    ''' first row's Rate is used.
    ''' </summary>
    Public Shared Function GetRate(ByVal ai_Id As Integer, ByVal me_JobType As cEnum.JobType, ByVal ai_IdCoDed As Integer) As Decimal
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim ls_Sql As String
        Dim ls_Id As String
        Dim ls_Table As String

        lo_Cmd.Connection = go_Company.Connection

        Select Case me_JobType
            Case 1
                ls_Table = "aDpRate"
                ls_Id = "IdDp"
            Case 2
                ls_Table = "aJ1Rate"
                ls_Id = "IdJ1"
            Case 3
                ls_Table = "aJ2Rate"
                ls_Id = "IdJ2"
            Case 4
                ls_Table = "aJ3Rate"
                ls_Id = "IdJ3"
        End Select

        ls_Sql = "SELECT Rate FROM " & ls_Table & " WHERE " & ls_Id & " = " & ai_Id & " AND " & _
                "IdCoDed = " & ai_IdCoDed & " AND Status = " & cEnum.Status.Active
        lo_Cmd.CommandText = ls_Sql

        ' A NULL Rate gives zero here. No row gives Nothing, which CDec also turns into zero, so a
        ' missing rate and a stored zero look alike to the caller.
        If IsDBNull(lo_Cmd.ExecuteScalar) = True Then
            Return Decimal.Zero
        Else
            Return CDec(lo_Cmd.ExecuteScalar)
        End If

    End Function

    ''' <summary>
    ''' Returns ListPosition for the Id. With no matching row, CInt(Nothing) gives 0, the same as a
    ''' stored position of 0.
    ''' </summary>
    Public Shared Function GetPosition(ByVal ai_Id As Integer, ByVal me_JobType As cEnum.JobType) As Integer
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ls_Sql As String
        Dim ls_Table As String
        Dim li_Position As Integer

        Select Case me_JobType
            Case 1
                ls_Table = "aDp"
            Case 2
                ls_Table = "aJ1"
            Case 3
                ls_Table = "aJ2"
            Case 4
                ls_Table = "aJ3"
        End Select

        'this is the sql statement
        ls_Sql = "SELECT ListPosition FROM " & ls_Table & " WHERE Id = " & CStr(ai_Id)

        'this is the ole command, containing the statement and the current connection
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)

        'get the results
        li_Position = CInt(lo_Cmd.ExecuteScalar)

        Return li_Position
    End Function

    ''' <summary>
    ''' Returns the Status of the row. With no row, the Nothing scalar converts to the enum's zero
    ''' value, and a NULL Status throws on conversion.
    ''' </summary>
    Public Shared Function GetStatus(ByVal ai_Id As Integer, ByVal me_JobType As cEnum.JobType) As cEnum.Status
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ls_Table As String
        Dim le_Status As cEnum.Status

        Select Case me_JobType
            Case 1
                ls_Table = "aDp"
            Case 2
                ls_Table = "aJ1"
            Case 3
                ls_Table = "aJ2"
            Case 4
                ls_Table = "aJ3"
        End Select

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT Status FROM " & ls_Table & " WHERE Id = " & ai_Id

        le_Status = lo_Cmd.ExecuteScalar

        Return le_Status
    End Function


    ''' <summary>
    ''' Id selects the row for Save and Delete. A value of 0 means the record is not yet stored and
    ''' makes Save insert.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property SId() As Integer
        Get
            Return mi_SId
        End Get
        Set(ByVal Value As Integer)
            mi_SId = Value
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

    ''' <summary>
    ''' JobType decides which table every instance method reads and writes. Changing it after
    ''' loading makes Save and Delete address the same Id in another table.
    ''' </summary>
    Public Property JobType() As cEnum.JobType
        Get
            Return me_JobType
        End Get
        Set(ByVal Value As cEnum.JobType)
            me_JobType = Value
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

    Public Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
        End Set
    End Property

    ''' <summary>
    ''' New records here start at ListPosition 0, whereas clsCoInc starts at -1.
    ''' </summary>
    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

End Class
