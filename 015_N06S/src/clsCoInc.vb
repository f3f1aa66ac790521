' Loads, creates, saves and deletes one row of the aCoInc table through the shared
' go_Company.Connection, and offers shared lookups that each read one column of that table. An
' instance holds one row in private fields. The parameterless constructor fills defaults for a new
' record, including a fresh Anchor and a Flags string built from a fixed bit pattern, while the Id
' constructor copies an existing row. Save chooses between insert and update by whether Id is 0,
' and after an insert it reads the new key back, so later saves of the same object update that
' row. The connection must be open before any member runs, as ADO.NET commands require.
Imports RenbeTix.Support
Imports RenbeTix.Database

Public Class clsCoInc

    ' The Calculation values of aCoInc whose incomes also report hours, pieces or sales.
    Public Const cv_HrlHrs As Integer = cEnum.IncCalculation.Hourly
    Public Const cv_SlrHrs As Integer = cEnum.IncCalculation.Salary
    Public Const cv_DpsHrs As Integer = cEnum.IncCalculation.HoursAndAmount
    Public Const cv_Pcs As Integer = cEnum.IncCalculation.Piece
    Public Const cv_Sls As Integer = cEnum.IncCalculation.PercentOfSales

    ''' <summary>
    ''' Primary key of the row. 0 means not yet stored, which makes Save insert and then replace it
    ''' with the key the database assigned.
    ''' </summary>
    Private mi_Id As Integer
    Private me_Status As cEnum.Status
    Private mi_SId As Integer
    Private me_RecordType As cEnum.RecordType
    Private ms_Title As String
    Private ms_Abbreviation As String
    ''' <summary>
    ''' Held as an enum but set in New() to a computed number of at least 1000, so it can hold
    ''' values that no named member covers.
    ''' </summary>
    Private me_Anchor As cEnum.IncAnchor
    Private me_SAnchor As cEnum_Solvino.ppIncAnchor
    Private mi_ListPosition As Integer
    ''' <summary>
    ''' New() derives Flags from Pattern through cDbCompany.SetFlags, and each is saved to its own
    ''' column.
    ''' </summary>
    Private ms_Flags As String
    Private mi_Pattern As Integer
    Private me_Calculation As cEnum.IncCalculation
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    Private ms_W2Code As String
    Private me_ReportCode As cEnum.ReportCode
    Private mi_IdCoLv As Integer

    Public Sub New()
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim li_Anchor As Integer
        Dim li_Pattern As Integer

        ' Sums powers of two into a bit mask: 1+2+4+16+32+64+128+256+1024+2048+4096+8192 = 15863,
        ' which leaves the bits for 8 and 512 clear. The mask is passed to SetFlags and also
        ' stored as Pattern.
        li_Pattern = 1
        li_Pattern = li_Pattern + 2 + 4
        li_Pattern = li_Pattern + 16
        li_Pattern = li_Pattern + 32 + 64
        li_Pattern = li_Pattern + 128 + 256
        li_Pattern = li_Pattern + 1024 + 2048
        li_Pattern = li_Pattern + 4096 + 8192

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' The next Anchor is one above the largest already in the table, and is never below 1000.
        lo_Cmd.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoInc"

        Dim lo_Max As Object = lo_Cmd.ExecuteScalar
        ' MAX over an empty table gives DBNull, which is treated as 0. If the largest Anchor is
        ' 1005, the result is 1006. An empty table gives 1 and a largest Anchor of 12 gives 13,
        ' and the next line raises both to 1000.
        li_Anchor = If(IsDBNull(lo_Max) OrElse lo_Max Is Nothing, 0, CInt(lo_Max)) + 1
        If li_Anchor < 1000 Then li_Anchor = 1000

        ' Id 0 marks the object as new, so Save inserts it.
        Me.Id = 0
        Me.Status = cEnum.Status.Active
        Me.SId = 0
        Me.RecordType = cEnum.RecordType.Other
        Me.Title = ""
        Me.Abbreviation = ""
        Me.ListPosition = -1
        Me.Anchor = li_Anchor
        Me.SAnchor = 0
        ' Starts from a 70-character string of the letter F and lets cDbCompany.SetFlags apply
        ' li_Pattern to it on the company connection. The returned string is stored unchanged.
        Me.Flags = cDbCompany.SetFlags(go_Company.Connection, New String("F"c, 70), li_Pattern)
        Me.Pattern = li_Pattern
        Me.Calculation = cEnum.IncCalculation.Earning
        Me.Rate = Decimal.Zero
        Me.Basis = Decimal.Zero
        Me.W2Code = " "
        Me.ReportCode = cEnum.ReportCode.Gross
        Me.IdCoLv = 1

    End Sub

    ''' <summary>
    ''' Copies the aCoInc row with the matching Id into the fields. If no row matches, the loop body
    ''' never runs and the fields keep their defaults (Id 0, strings Nothing), so a later Save would
    ''' insert a new row instead of updating one.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Dr As OleDb.OleDbDataReader

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoInc WHERE Id =" & ai_Id
        lo_Dr = lo_Cmd.ExecuteReader
        Try
        Do While lo_Dr.Read()
            ' Each value is assigned from Object with implicit conversion, so a NULL in any of
            ' these columns makes the assignment throw.
            Me.Id = lo_Dr("Id")
            Me.Status = lo_Dr("Status")
            Me.SId = lo_Dr("SId")
            Me.RecordType = lo_Dr("RecordType")
            Me.Title = lo_Dr("Title")
            Me.Abbreviation = lo_Dr("Abbreviation")
            Me.ListPosition = lo_Dr("ListPosition")
            Me.Anchor = lo_Dr("Anchor")
            Me.SAnchor = lo_Dr("SAnchor")
            Me.Flags = lo_Dr("Flags")
            Me.Pattern = lo_Dr("Pattern")
            Me.Calculation = lo_Dr("Calculation")
            Me.Rate = lo_Dr("Rate")
            Me.Basis = lo_Dr("Basis")
            Me.W2Code = lo_Dr("W2Code")
            Me.ReportCode = lo_Dr("ReportCode")
            Me.IdCoLv = lo_Dr("IdCoLv")
        Loop
        Finally
            ' Closing the reader here in every case, including after a failed conversion, keeps it
            ' from staying open on the shared connection.
            lo_Dr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes the fields back through a data adapter. It selects the row by Id, lets the command
    ''' builder derive the INSERT or UPDATE from that SELECT, edits or adds the row, then calls
    ''' Update. Id itself is never written. For a new record the database assigns it, and it is read
    ''' back afterwards. For a nonzero Id the row must exist, because Rows(0) is read.
    ''' </summary>
    Public Sub Save()
        Dim lo_Cmb As OleDb.OleDbCommandBuilder
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Da As OleDb.OleDbDataAdapter
        Dim lo_Tbl As DataTable
        Dim lo_Row As DataRow

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoInc WHERE Id =" & mi_Id

        lo_Da = New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        ' The builder attaches to lo_Da and supplies its insert and update commands when Update
        ' runs. It relies on the SELECT returning the table's key column, which SELECT * does.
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
        lo_Row("Anchor") = me_Anchor
        lo_Row("SAnchor") = me_SAnchor
        lo_Row("Flags") = ms_Flags
        lo_Row("Pattern") = mi_Pattern
        lo_Row("Calculation") = me_Calculation
        lo_Row("Rate") = mc_Rate
        lo_Row("Basis") = mc_Basis
        lo_Row("W2Code") = ms_W2Code
        lo_Row("ReportCode") = me_ReportCode
        lo_Row("IdCoLv") = mi_IdCoLv

        ' Adding the row marks it as Added, so Update inserts it. An edited existing row is
        ' Modified and gets an UPDATE instead.
        If mi_Id = 0 Then
            lo_Tbl.Rows.Add(lo_Row)
        End If

        lo_Da.Update(lo_Tbl)

        If mi_Id = 0 Then
            ' @@IDENTITY returns the last key generated on this connection. It must therefore run
            ' right after Update and on the same connection, because any insert in between would
            ' return that row's key instead.
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoInc"
            mi_Id = lo_Cmd.ExecuteScalar
        End If

    End Sub

    ''' <summary>
    ''' Deletes the row with the current Id and returns True once the command has run. A database
    ''' error is not caught and reaches the caller. The fields, including Id, are left unchanged.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim lo_Cmd As OleDb.OleDbCommand

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "DELETE FROM aCoInc WHERE Id=" & mi_Id
        lo_Cmd.ExecuteNonQuery()
        Return True

    End Function

    ''' <summary>
    ''' Returns the Id of the row whose SAnchor matches, taking the first if several match. The
    ''' command runs on go_Company.Connection. With no match ExecuteScalar yields Nothing, which
    ''' CInt turns into 0.
    ''' </summary>
    Public Shared Function Find(ByRef ao_Cnn As OleDb.OleDbConnection, ByVal ai_SAnchor As cEnum_Solvino.ppIncAnchor) As Integer
        Dim lo_Cmd As OleDb.OleDbCommand
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Id FROM aCoInc WHERE SAnchor = " & ai_SAnchor
        Return CInt(lo_Cmd.ExecuteScalar)
    End Function

    ''' <summary>
    ''' Same lookup by Anchor. Returns 0 when no row has that Anchor.
    ''' </summary>
    Public Shared Function GetId(ByVal ae_Anchor As cEnum.IncAnchor) As Integer
        Dim lo_Cmd As OleDb.OleDbCommand
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Id FROM aCoInc WHERE Anchor =" & ae_Anchor
        Return CInt(lo_Cmd.ExecuteScalar)
    End Function

    Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ls_Title As String
        Dim ls_Sql As String

        ls_Sql = "SELECT Title FROM aCoInc WHERE Id = " & ai_Id

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = ls_Sql
        ls_Title = CStr(lo_Cmd.ExecuteScalar)

        Return ls_Title
    End Function

    Public Shared Function GetAbbreviation(ByVal ai_Id As Integer) As String
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ls_Abbrev As String
        Dim ls_Sql As String

        ls_Sql = "SELECT Abbreviation FROM aCoInc WHERE Id = " & ai_Id

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = ls_Sql
        ls_Abbrev = CStr(lo_Cmd.ExecuteScalar)

        Return ls_Abbrev
    End Function

    Public Shared Function GetOvertime(ByVal ai_id As Integer) As Boolean
        ' ver si un concepto es overtime

        Dim lo_Cmd As OleDb.OleDbCommand
        Dim le_ReportCode As cEnum.ReportCode

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT ReportCode FROM aCoInc WHERE Id = " & ai_id
        ' The scalar is converted implicitly to the enum, so a NULL ReportCode makes this line
        ' throw.
        le_ReportCode = lo_Cmd.ExecuteScalar

        ' ReportCode is treated as a set of bits. The result is True whenever the Overtime bit is
        ' set, whatever other bits are set with it.
        If (le_ReportCode And cEnum.ReportCode.Overtime) = cEnum.ReportCode.Overtime Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Shared Function GetId_FromAbbreviation(ByVal as_Abbreviation As String) As Integer
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        ' The abbreviation goes in as a positional ? parameter, which OLE DB matches by order
        ' rather than by name. The Active status is written into the text as its number, so only
        ' active rows can match.
        lo_Cmd.CommandText = "SELECT Id FROM aCoInc WHERE Abbreviation = ?" & _
                " AND Status = " & cEnum.Status.Active
        ' Nothing is sent as an empty string so the parameter always has a value.
        lo_Cmd.Parameters.AddWithValue("@Abbreviation", If(as_Abbreviation, ""))

        ' Returns 0 both for a NULL Id and for no match. With no row, ExecuteScalar gives Nothing,
        ' IsDBNull is False, and CInt(Nothing) is 0. When a value is found, the query runs a
        ' second time to read it.
        If IsDBNull(lo_Cmd.ExecuteScalar) = True Then
            Return 0
        Else
            Return CInt(lo_Cmd.ExecuteScalar)
        End If
    End Function

    ''' <summary>
    ''' Setting Id changes which row Save and Delete address. A value of 0 makes Save insert.
    ''' </summary>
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

    Public Property SId() As Integer
        Get
            Return mi_SId
        End Get
        Set(ByVal Value As Integer)
            mi_SId = Value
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

    Public Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
        End Set
    End Property

    Public Property Anchor() As cEnum.IncAnchor
        Get
            Return me_Anchor
        End Get
        Set(ByVal Value As cEnum.IncAnchor)
            me_Anchor = Value
        End Set
    End Property

    Public Property SAnchor() As cEnum_Solvino.ppIncAnchor
        Get
            Return me_SAnchor
        End Get
        Set(ByVal Value As cEnum_Solvino.ppIncAnchor)
            me_SAnchor = Value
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

    Public Property Flags() As String
        Get
            Return ms_Flags
        End Get
        Set(ByVal Value As String)
            ms_Flags = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting Pattern does not rebuild Flags. Only New() builds Flags from the pattern.
    ''' </summary>
    Public Property Pattern() As Integer
        Get
            Return mi_Pattern
        End Get
        Set(ByVal Value As Integer)
            mi_Pattern = Value
        End Set
    End Property

    Public Property Calculation() As cEnum.IncCalculation
        Get
            Return me_Calculation
        End Get
        Set(ByVal Value As cEnum.IncCalculation)
            me_Calculation = Value
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            Return mc_Rate
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate = Value
        End Set
    End Property

    Public Property Basis() As Decimal
        Get
            Return mc_Basis
        End Get
        Set(ByVal Value As Decimal)
            mc_Basis = Value
        End Set
    End Property

    Public Property W2Code() As String
        Get
            Return ms_W2Code
        End Get
        Set(ByVal Value As String)
            ms_W2Code = Value
        End Set
    End Property

    Public Property ReportCode() As cEnum.ReportCode
        Get
            Return me_ReportCode
        End Get
        Set(ByVal Value As cEnum.ReportCode)
            me_ReportCode = Value
        End Set
    End Property

    Public Property IdCoLv() As Integer
        Get
            Return mi_IdCoLv
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoLv = Value
        End Set
    End Property

End Class
