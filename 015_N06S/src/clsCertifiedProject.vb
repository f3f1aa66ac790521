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
    End Enum

    Public Enum ppWorkClass
        JobTitle = 1
        Department = 2
        JobCode = 3
        JobClass = 4
        JobCategory = 5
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
            lo_NewRow("IdCoDed_1") = 0
            lo_NewRow("IdCoDed_2") = 0
            lo_NewRow("IncludeDedList") = False
            lo_NewRow("LastPayroll") = 0
            lo_NewRow("IncludeCertification") = False
            lo_NewRow("FringeProgram") = False
            lo_NewRow("FringeCash") = False
            lo_NewRow("SignatoryName") = ""
            lo_NewRow("SignatoryTitle") = ""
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

End Class
