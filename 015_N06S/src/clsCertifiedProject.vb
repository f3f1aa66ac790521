''' <summary>
''' A certified payroll project, stored in aProject: who the company works as on it, which records
''' it reports (all, or one department or job) and how workers are classed.
''' </summary>
Public Class clsCertifiedProject

    Public Enum ppProjectContractor
        Contractor = 0
        SubContractor = 1
        Unknown = 2
    End Enum

    ''' <summary>The records reported; IdDpJb names the department or job.</summary>
    Public Enum ppRecords
        All = 0
        Department = 1
        JobCode = 2
        JobClass = 3
        JobCategory = 4
        Dp = Department
        J1 = JobCode
        J2 = JobClass
        J3 = JobCategory
    End Enum

    Public Enum ppWorkClass
        JobTitle = 1
        Department = 2
        JobCode = 3
        JobClass = 4
        JobCategory = 5
        Job1 = JobCode
        Job2 = JobClass
        Job3 = JobCategory
        Custom0 = 6
        Custom1 = 7
        Custom2 = 8
        Custom3 = 9
        Custom4 = 10
        Custom5 = 11
        Custom6 = 12
        Custom7 = 13
    End Enum

    ''' <summary>The fixed items a deduction column of the report can show.</summary>
    Public Enum ppCertItem
        Blank = 0
        StateWithholding = 1001
        LocalWithholding = 1002
    End Enum

    Private mi_Id As Integer = 0
    Private mi_ListPosition As Integer = 0
    Private me_Contractor As ppProjectContractor = ppProjectContractor.Contractor
    Private ms_Title As String = ""
    Private ms_Location As String = ""
    Private ms_Contract As String = ""
    Private me_Records As ppRecords = ppRecords.All
    Private mi_IdDpJb As Integer = 0
    Private me_WorkClass As ppWorkClass = ppWorkClass.JobTitle
    Private mb_IncludeRace As Boolean = False
    Private mb_IncludeSex As Boolean = False
    Private mi_IdCoDed_1 As Integer = 0
    Private mi_IdCoDed_2 As Integer = 0
    Private mb_IncludeDedList As Boolean = False
    Private mi_LastPayroll As Integer = 0
    Private mb_IncludeCertification As Boolean = False
    Private mb_FringeProgram As Boolean = False
    Private mb_FringeCash As Boolean = False
    Private ms_SignatoryName As String = ""
    Private ms_SignatoryTitle As String = ""
    ' The run's values, not stored in aProject.
    Private md_PayDate As Date = Today
    Private md_WeekEnding As Date = Today
    Private md_DateOfReport As Date = Today
    Private mb_FinalPayroll As Boolean = False

    Public Sub New()
    End Sub

    ''' <summary>Loads the project with this Id from aProject.</summary>
    Public Sub New(ByVal ai_Id As Integer)
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Dr As OleDb.OleDbDataReader

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aProject WHERE Id = ?"
        lo_Cmd.Parameters.AddWithValue("@Id", ai_Id)
        lo_Dr = lo_Cmd.ExecuteReader
        If lo_Dr.Read() Then
            mi_Id = ai_Id
            mi_ListPosition = lo_Dr("ListPosition")
            me_Contractor = lo_Dr("Contractor")
            ms_Title = lo_Dr("Title")
            ms_Location = lo_Dr("Location")
            ms_Contract = lo_Dr("Contract")
            me_Records = lo_Dr("Records")
            mi_IdDpJb = lo_Dr("IdDpJb")
            me_WorkClass = lo_Dr("WorkClass")
            mb_IncludeRace = lo_Dr("IncludeRace")
            mb_IncludeSex = lo_Dr("IncludeSex")
            mi_IdCoDed_1 = lo_Dr("IdCoDed_1")
            mi_IdCoDed_2 = lo_Dr("IdCoDed_2")
            mb_IncludeDedList = lo_Dr("IncludeDedList")
            mi_LastPayroll = lo_Dr("LastPayroll")
            mb_IncludeCertification = lo_Dr("IncludeCertification")
            mb_FringeProgram = lo_Dr("FringeProgram")
            mb_FringeCash = lo_Dr("FringeCash")
            ms_SignatoryName = lo_Dr("SignatoryName")
            ms_SignatoryTitle = lo_Dr("SignatoryTitle")
        End If
        lo_Dr.Close()
    End Sub

    ''' <summary>Removes the project from aProject.</summary>
    Public Sub Delete()
        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "DELETE FROM aProject WHERE Id = ?"
        lo_Cmd.Parameters.AddWithValue("@Id", mi_Id)
        lo_Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>The label of a fixed deduction column item.</summary>
    Public Shared Function CertItemAbbreviation(ByVal ae_Item As ppCertItem) As String
        Select Case ae_Item
            Case ppCertItem.StateWithholding
                Return "State W/H"
            Case ppCertItem.LocalWithholding
                Return "Local W/H"
            Case Else
                Return "<Blank>"
        End Select
    End Function

    ''' <summary>
    ''' Writes the project to aProject: Id 0 inserts a new row (the other columns of the table
    ''' start empty) and takes the new Id.
    ''' </summary>
    Public Sub Save()

        Dim lo_Builder As OleDb.OleDbCommandBuilder
        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_Table As DataTable
        Dim lo_NewRow As DataRow

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT TOP 1 * FROM aProject WHERE Id =" & mi_Id
        lo_Adapter = New OleDb.OleDbDataAdapter
        lo_Adapter.SelectCommand = lo_Command
        lo_Builder = New OleDb.OleDbCommandBuilder(lo_Adapter)
        lo_Table = New DataTable
        lo_Adapter.Fill(lo_Table)

        If mi_Id = 0 Then
            lo_NewRow = lo_Table.NewRow
        Else
            lo_NewRow = lo_Table.Rows(0)
        End If

        lo_NewRow("ListPosition") = mi_ListPosition
        lo_NewRow("Contractor") = me_Contractor
        lo_NewRow("Title") = ms_Title
        lo_NewRow("Location") = ms_Location
        lo_NewRow("Contract") = ms_Contract
        lo_NewRow("Records") = me_Records
        lo_NewRow("IdDpJb") = mi_IdDpJb
        lo_NewRow("WorkClass") = me_WorkClass
        lo_NewRow("IncludeRace") = mb_IncludeRace
        lo_NewRow("IncludeSex") = mb_IncludeSex
        lo_NewRow("IdCoDed_1") = mi_IdCoDed_1
        lo_NewRow("IdCoDed_2") = mi_IdCoDed_2
        lo_NewRow("IncludeDedList") = mb_IncludeDedList
        lo_NewRow("LastPayroll") = mi_LastPayroll
        lo_NewRow("IncludeCertification") = mb_IncludeCertification
        lo_NewRow("FringeProgram") = mb_FringeProgram
        lo_NewRow("FringeCash") = mb_FringeCash
        lo_NewRow("SignatoryName") = ms_SignatoryName
        lo_NewRow("SignatoryTitle") = ms_SignatoryTitle

        If mi_Id = 0 Then lo_Table.Rows.Add(lo_NewRow)

        lo_Adapter.Update(lo_Table)

        If mi_Id = 0 Then
            lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aProject"
            mi_Id = lo_Command.ExecuteScalar()
        End If

    End Sub

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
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

    Public Property Contractor() As ppProjectContractor
        Get
            Return me_Contractor
        End Get
        Set(ByVal Value As ppProjectContractor)
            me_Contractor = Value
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

    Public Property Location() As String
        Get
            Return ms_Location
        End Get
        Set(ByVal Value As String)
            ms_Location = Value
        End Set
    End Property

    Public Property Contract() As String
        Get
            Return ms_Contract
        End Get
        Set(ByVal Value As String)
            ms_Contract = Value
        End Set
    End Property

    Public Property Records() As ppRecords
        Get
            Return me_Records
        End Get
        Set(ByVal Value As ppRecords)
            me_Records = Value
        End Set
    End Property

    Public Property IdDpJb() As Integer
        Get
            Return mi_IdDpJb
        End Get
        Set(ByVal Value As Integer)
            mi_IdDpJb = Value
        End Set
    End Property

    Public Property WorkClass() As ppWorkClass
        Get
            Return me_WorkClass
        End Get
        Set(ByVal Value As ppWorkClass)
            me_WorkClass = Value
        End Set
    End Property

    Public Property IncludeRace() As Boolean
        Get
            Return mb_IncludeRace
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeRace = Value
        End Set
    End Property

    Public Property IncludeSex() As Boolean
        Get
            Return mb_IncludeSex
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeSex = Value
        End Set
    End Property

    Public Property IdCoDed_1() As Integer
        Get
            Return mi_IdCoDed_1
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoDed_1 = Value
        End Set
    End Property

    Public Property IdCoDed_2() As Integer
        Get
            Return mi_IdCoDed_2
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoDed_2 = Value
        End Set
    End Property

    Public Property IncludeDedList() As Boolean
        Get
            Return mb_IncludeDedList
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeDedList = Value
        End Set
    End Property

    Public Property IncludeCertification() As Boolean
        Get
            Return mb_IncludeCertification
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeCertification = Value
        End Set
    End Property

    Public Property FringeProgram() As Boolean
        Get
            Return mb_FringeProgram
        End Get
        Set(ByVal Value As Boolean)
            mb_FringeProgram = Value
        End Set
    End Property

    Public Property FringeCash() As Boolean
        Get
            Return mb_FringeCash
        End Get
        Set(ByVal Value As Boolean)
            mb_FringeCash = Value
        End Set
    End Property

    Public Property SignatoryName() As String
        Get
            Return ms_SignatoryName
        End Get
        Set(ByVal Value As String)
            ms_SignatoryName = Value
        End Set
    End Property

    Public Property SignatoryTitle() As String
        Get
            Return ms_SignatoryTitle
        End Get
        Set(ByVal Value As String)
            ms_SignatoryTitle = Value
        End Set
    End Property

    Public Property PayDate() As Date
        Get
            Return md_PayDate
        End Get
        Set(ByVal Value As Date)
            md_PayDate = Value
        End Set
    End Property

    Public Property WeekEnding() As Date
        Get
            Return md_WeekEnding
        End Get
        Set(ByVal Value As Date)
            md_WeekEnding = Value
        End Set
    End Property

    Public Property DateOfReport() As Date
        Get
            Return md_DateOfReport
        End Get
        Set(ByVal Value As Date)
            md_DateOfReport = Value
        End Set
    End Property

    Public Property FinalPayroll() As Boolean
        Get
            Return mb_FinalPayroll
        End Get
        Set(ByVal Value As Boolean)
            mb_FinalPayroll = Value
        End Set
    End Property

    ''' <summary>The last payroll number reported; setting it on a saved project stores it.</summary>
    Public Property LastPayroll() As Integer
        Get
            Return mi_LastPayroll
        End Get
        Set(ByVal Value As Integer)
            mi_LastPayroll = Value
            If mi_Id <> 0 Then
                Dim lo_Cmd As New OleDb.OleDbCommand
                lo_Cmd.Connection = go_Company.Connection
                lo_Cmd.CommandText = "UPDATE aProject SET LastPayroll = ? WHERE Id = ?"
                lo_Cmd.Parameters.AddWithValue("@LastPayroll", mi_LastPayroll)
                lo_Cmd.Parameters.AddWithValue("@Id", mi_Id)
                lo_Cmd.ExecuteNonQuery()
            End If
        End Set
    End Property

    ''' <summary>The first day of the reported week (the week ends on WeekEnding).</summary>
    Public ReadOnly Property WeekBeginning() As Date
        Get
            Return md_WeekEnding.AddDays(-6)
        End Get
    End Property

End Class
