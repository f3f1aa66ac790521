' Gives the program's payroll screens a read and write layer over the company database, through a
' process-wide company object (go_Company) and program object (go_Program). Company must be built
' first: its constructors read machine settings from the registry, choose the provider, replace
' go_Company with a newly opened company, check the stored version and cache the address and
' contact settings. Department, JobCode, JobClass and JobCategory work alike, each over its own
' table, and wrap one clsCoJob record of their job type. Every shared lookup here except
' GetCompanies reads through the open company connection and throws CompanyNotOpenException when
' no company is open.
Imports System
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports PrivaDex.RenbeTix.Support

''' <summary>
''' Wraps one department record held in a clsCoJob of the department job type, found by Id or
''' Abbreviation or started blank.
''' </summary>
Public Class Department

    ''' <summary>
    ''' Holds the record every property and Save call goes to; each constructor sets it, or throws
    ''' before setting it.
    ''' </summary>
    Private mo_Dp As clsCoJob

    ''' <summary>
    ''' Returns the active departments from aDp in a DataSet table named "Department", in
    ''' ListPosition order.
    ''' </summary>
    Public Shared Function GetDepartments() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            ' Status 1 keeps only active rows, and the row with Id 1 is always left out of the
            ' list.
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aDp" & _
                " WHERE Status = " & CStr(1) & _
                " AND Id <> 1 ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            lo_Ds = New System.Data.DataSet()
            ' Fill opens the connection if it is closed and restores that state afterwards, so no
            ' explicit Open is needed here.
            lo_Dap.Fill(lo_Ds, "Department")
        Else
            Throw New CompanyNotOpenException
        End If
        Return lo_Ds
    End Function

    ''' <summary>
    ''' Starts a department that is not yet in the database; clsCoJob gets only the job type and no
    ''' Id.
    ''' </summary>
    Public Sub New()
        mo_Dp = New clsCoJob(cEnum.JobType.Department)
    End Sub
    ''' <summary>
    ''' Loads an existing department; it first checks that a row with this Id exists, so a missing
    ''' Id fails here with DepartmentNotFoundException and not later inside clsCoJob.
    ''' </summary>
    Public Sub New(ByVal Id As Integer)
        If go_Company.IsOpen Then
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aDp WHERE Id = " & Id
            ' ExecuteScalar returns Nothing when the query finds no row, and that is the not-found
            ' test.
            If IsNothing(lo_Cmd.ExecuteScalar()) Then
                Throw New DepartmentNotFoundException("Id: " & Id & " not found")
            Else
                mo_Dp = New clsCoJob(Id, cEnum.JobType.Department)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    ''' <summary>
    ''' Loads an existing department by its abbreviation, looking up its Id first and then loading
    ''' through the Id, as the Id constructor does.
    ''' </summary>
    Public Sub New(ByVal Abbreviation As String)
        If go_Company.IsOpen Then
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            Dim li_Id As Integer
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aDp WHERE Abbreviation = ?"
            ' The abbreviation goes in as a positional OleDb parameter for the ? placeholder;
            ' Nothing is sent as an empty string, so only a row with an empty abbreviation can
            ' match.
            lo_Cmd.Parameters.AddWithValue("Abbreviation", If(Abbreviation, ""))
            If IsNothing(lo_Cmd.ExecuteScalar()) Then
                Throw New DepartmentNotFoundException("Abbreviation: " & Abbreviation & " not found")
            Else
                ' The same query runs a second time to read the Id; if more than one row shares
                ' the abbreviation, ExecuteScalar takes the first row returned.
                li_Id = CType(lo_Cmd.ExecuteScalar(), Integer)
                mo_Dp = New clsCoJob(li_Id, cEnum.JobType.Department)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    ''' <summary>
    ''' Writes pending changes through clsCoJob; the property setters only change the wrapped object
    ''' until this is called.
    ''' </summary>
    Public Sub Save()
        mo_Dp.Save()
    End Sub
    Public ReadOnly Property Id() As Integer
        Get
            Id = mo_Dp.Id
        End Get
    End Property
    Public Property Title() As String
        Get
            Title = mo_Dp.Title
        End Get
        Set(ByVal Value As String)
            ' Titles over 30 characters are cut to their first 30, so a 35-character title keeps
            ' characters 1 to 30 and loses the last 5.
            If Value.Length > 30 Then
                mo_Dp.Title = Value.Substring(0, 30)
            Else
                mo_Dp.Title = Value
            End If
        End Set
    End Property
    Public Property Abbreviation() As String
        Get
            Abbreviation = mo_Dp.Abbreviation
        End Get
        Set(ByVal Value As String)
            ' Abbreviations are cut to 8 characters: "ACCOUNTING" (10) is stored as "ACCOUNTI".
            If Value.Length > 8 Then
                mo_Dp.Abbreviation = Value.Substring(0, 8)
            Else
                mo_Dp.Abbreviation = Value
            End If
        End Set
    End Property
End Class
''' <summary>
''' Same pattern as Department, over table aJ1 and the JobCode job type.
''' </summary>
Public Class JobCode

    Private mo_J1 As clsCoJob

    ''' <summary>
    ''' Returns active job codes from aJ1, except the row with Id 1, in a table named "JobCode".
    ''' </summary>
    Public Shared Function GetJobCodes() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aJ1" & _
                " WHERE Status = " & CStr(1) & _
                " AND Id <> 1 ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            lo_Ds = New System.Data.DataSet()
            lo_Dap.Fill(lo_Ds, "JobCode")
        Else
            Throw New CompanyNotOpenException
        End If
        Return lo_Ds
    End Function

    Public Sub New()
        mo_J1 = New clsCoJob(cEnum.JobType.JobCode)
    End Sub
    ''' <summary>
    ''' Checks that the Id exists in aJ1 before loading it; a missing Id throws
    ''' DepartmentNotFoundException, the same exception Department uses.
    ''' </summary>
    Public Sub New(ByVal Id As Integer)
        If go_Company.IsOpen Then
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aJ1 WHERE Id = " & Id
            If IsNothing(lo_Cmd.ExecuteScalar()) Then
                Throw New DepartmentNotFoundException("Id: " & Id & " not found")
            Else
                mo_J1 = New clsCoJob(Id, cEnum.JobType.JobCode)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    ''' <summary>
    ''' Looks up the job code's Id by abbreviation in aJ1, sending Nothing as an empty string, then
    ''' loads that Id.
    ''' </summary>
    Public Sub New(ByVal Abbreviation As String)
        If go_Company.IsOpen Then
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            Dim li_Id As Integer
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aJ1 WHERE Abbreviation = ?"
            lo_Cmd.Parameters.AddWithValue("Abbreviation", If(Abbreviation, ""))
            If IsNothing(lo_Cmd.ExecuteScalar()) Then
                Throw New DepartmentNotFoundException("Abbreviation: " & Abbreviation & " not found")
            Else
                li_Id = CType(lo_Cmd.ExecuteScalar(), Integer)
                mo_J1 = New clsCoJob(li_Id, cEnum.JobType.JobCode)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    ''' <summary>
    ''' Persists changes made through Title and Abbreviation; nothing reaches the database before
    ''' this.
    ''' </summary>
    Public Sub Save()
        mo_J1.Save()
    End Sub
    Public ReadOnly Property Id() As Integer
        Get
            Id = mo_J1.Id
        End Get
    End Property
    Public Property Title() As String
        Get
            Title = mo_J1.Title
        End Get
        Set(ByVal Value As String)
            ' Same limits as Department: titles keep their first 30 characters, abbreviations
            ' their first 8.
            If Value.Length > 30 Then
                mo_J1.Title = Value.Substring(0, 30)
            Else
                mo_J1.Title = Value
            End If
        End Set
    End Property
    Public Property Abbreviation() As String
        Get
            Abbreviation = mo_J1.Abbreviation
        End Get
        Set(ByVal Value As String)
            If Value.Length > 8 Then
                mo_J1.Abbreviation = Value.Substring(0, 8)
            Else
                mo_J1.Abbreviation = Value
            End If
        End Set
    End Property
End Class
''' <summary>
''' Same pattern as Department, over table aJ2 and the JobClass job type.
''' </summary>
Public Class JobClass

    Private mo_J2 As clsCoJob

    ''' <summary>
    ''' Returns active job classes from aJ2, except the row with Id 1, in a table named "JobClass".
    ''' </summary>
    Public Shared Function GetJobClasses() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aJ2" & _
                " WHERE Status = " & CStr(1) & _
                " AND Id <> 1 ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            lo_Ds = New System.Data.DataSet()
            lo_Dap.Fill(lo_Ds, "JobClass")
        Else
            Throw New CompanyNotOpenException
        End If
        Return lo_Ds
    End Function

    Public Sub New()
        mo_J2 = New clsCoJob(cEnum.JobType.JobClass)
    End Sub
    ''' <summary>
    ''' A missing Id in aJ2 throws DepartmentNotFoundException before any clsCoJob is built.
    ''' </summary>
    Public Sub New(ByVal Id As Integer)
        If go_Company.IsOpen Then
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aJ2 WHERE Id = " & Id
            If IsNothing(lo_Cmd.ExecuteScalar()) Then
                Throw New DepartmentNotFoundException("Id: " & Id & " not found")
            Else
                mo_J2 = New clsCoJob(Id, cEnum.JobType.JobClass)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    ''' <summary>
    ''' Finds the Id in aJ2 by abbreviation, then loads that record through clsCoJob.
    ''' </summary>
    Public Sub New(ByVal Abbreviation As String)
        If go_Company.IsOpen Then
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            Dim li_Id As Integer
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aJ2 WHERE Abbreviation = ?"
            lo_Cmd.Parameters.AddWithValue("Abbreviation", If(Abbreviation, ""))
            If IsNothing(lo_Cmd.ExecuteScalar()) Then
                Throw New DepartmentNotFoundException("Abbreviation: " & Abbreviation & " not found")
            Else
                li_Id = CType(lo_Cmd.ExecuteScalar(), Integer)
                mo_J2 = New clsCoJob(li_Id, cEnum.JobType.JobClass)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    Public Sub Save()
        mo_J2.Save()
    End Sub
    Public ReadOnly Property Id() As Integer
        Get
            Id = mo_J2.Id
        End Get
    End Property
    Public Property Title() As String
        Get
            Title = mo_J2.Title
        End Get
        Set(ByVal Value As String)
            ' Titles are cut to 30 characters and abbreviations to 8 before they reach clsCoJob.
            If Value.Length > 30 Then
                mo_J2.Title = Value.Substring(0, 30)
            Else
                mo_J2.Title = Value
            End If
        End Set
    End Property
    Public Property Abbreviation() As String
        Get
            Abbreviation = mo_J2.Abbreviation
        End Get
        Set(ByVal Value As String)
            If Value.Length > 8 Then
                mo_J2.Abbreviation = Value.Substring(0, 8)
            Else
                mo_J2.Abbreviation = Value
            End If
        End Set
    End Property
End Class
''' <summary>
''' Same pattern as Department, over table aJ3 and the JobCategory job type.
''' </summary>
Public Class JobCategory

    Private mo_J3 As clsCoJob

    ''' <summary>
    ''' Returns active job categories from aJ3, except the row with Id 1, in a table named
    ''' "JobCategory".
    ''' </summary>
    Public Shared Function GetJobCategories() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aJ3" & _
                " WHERE Status = " & CStr(1) & _
                " AND Id <> 1 ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            lo_Ds = New System.Data.DataSet()
            lo_Dap.Fill(lo_Ds, "JobCategory")
        Else
            Throw New CompanyNotOpenException
        End If
        Return lo_Ds
    End Function

    Public Sub New()
        mo_J3 = New clsCoJob(cEnum.JobType.JobCategory)
    End Sub
    ''' <summary>
    ''' A missing Id in aJ3 throws DepartmentNotFoundException before any clsCoJob is built.
    ''' </summary>
    Public Sub New(ByVal Id As Integer)
        If go_Company.IsOpen Then
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aJ3 WHERE Id = " & Id
            If IsNothing(lo_Cmd.ExecuteScalar()) Then
                Throw New DepartmentNotFoundException("Id: " & Id & " not found")
            Else
                mo_J3 = New clsCoJob(Id, cEnum.JobType.JobCategory)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    ''' <summary>
    ''' Finds the Id in aJ3 by abbreviation, then loads that record through clsCoJob.
    ''' </summary>
    Public Sub New(ByVal Abbreviation As String)
        If go_Company.IsOpen Then
            Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
            Dim li_Id As Integer
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aJ3 WHERE Abbreviation = ?"
            lo_Cmd.Parameters.AddWithValue("Abbreviation", If(Abbreviation, ""))
            If IsNothing(lo_Cmd.ExecuteScalar()) Then
                Throw New DepartmentNotFoundException("Abbreviation: " & Abbreviation & " not found")
            Else
                li_Id = CType(lo_Cmd.ExecuteScalar(), Integer)
                mo_J3 = New clsCoJob(li_Id, cEnum.JobType.JobCategory)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
    Public Sub Save()
        mo_J3.Save()
    End Sub
    Public ReadOnly Property Id() As Integer
        Get
            Id = mo_J3.Id
        End Get
    End Property
    Public Property Title() As String
        Get
            Title = mo_J3.Title
        End Get
        Set(ByVal Value As String)
            ' Titles are cut to 30 characters and abbreviations to 8 before they reach clsCoJob.
            If Value.Length > 30 Then
                mo_J3.Title = Value.Substring(0, 30)
            Else
                mo_J3.Title = Value
            End If
        End Set
    End Property
    Public Property Abbreviation() As String
        Get
            Abbreviation = mo_J3.Abbreviation
        End Get
        Set(ByVal Value As String)
            If Value.Length > 8 Then
                mo_J3.Abbreviation = Value.Substring(0, 8)
            Else
                mo_J3.Abbreviation = Value
            End If
        End Set
    End Property
End Class
''' <summary>
''' Opens a company for the whole process and gives access to its address and contact settings; its
''' shared lookups read the open company's reference tables.
''' </summary>
Public Class Company

    ''' <summary>
    ''' The address and contact fields cache settings read once by FillProperties; setters change
    ''' only these fields until Save writes them back.
    ''' </summary>
    Private ms_Street1 As String
    Private ms_Street2 As String
    Private ms_City As String
    Private ms_State As String
    Private ms_PostalCode As String
    Private ms_Country As String
    Private ms_ContactName As String
    Private ms_ContactTelephone As String
    Private ms_ContactFax As String
    Private ms_ContactMobile As String
    Private ms_ContactEmail As String

    ''' <summary>
    ''' Opens the company with the given Id; the three constructors differ only in the argument
    ''' passed to go_Company.Open.
    ''' </summary>
    Public Sub New(ByVal Id As Integer)
        Dim le_Provider As XEnums.Provider

        ' Initialize must run first: it creates go_Program and its connection, and the provider it
        ' returns chooses the clsCo constructor.
        le_Provider = Initialize()
        ' The SQL provider also needs the server, password option, user name and password read
        ' from the registry; any other provider needs only the program connection and the
        ' provider.
        If le_Provider = XEnums.Provider.SQL Then
            go_Company = New clsCo(go_Program.Connection, _
                le_Provider, go_Program.Persisted.SQLServer, _
                go_Program.Persisted.SQLPasswordOption, go_Program.Persisted.SQLUserName, _
                go_Program.Persisted.SQLPassword)
        Else
            go_Company = New clsCo(go_Program.Connection, le_Provider)
        End If
        ' Opening replaces the global go_Company, so Department, JobCode, Company lookups and any
        ' earlier Company instance all work against this company from here on.
        go_Company.Open(Id)
        ' The version check reads a setting of the opened company, so it has to come after Open;
        ' on failure it closes the company and throws, so no Company object is returned.
        CheckVersion()
        ' The settings are cached only after the version check has passed.
        FillProperties()
    End Sub
    ''' <summary>
    ''' Opens the company stored at the given file specification, in the same order: Initialize,
    ''' clsCo, Open, CheckVersion, FillProperties.
    ''' </summary>
    Public Sub New(ByVal FileSpec As String)
        Dim le_Provider As XEnums.Provider

        le_Provider = Initialize()
        If le_Provider = XEnums.Provider.SQL Then
            go_Company = New clsCo(go_Program.Connection, _
                le_Provider, go_Program.Persisted.SQLServer, _
                go_Program.Persisted.SQLPasswordOption, go_Program.Persisted.SQLUserName, _
                go_Program.Persisted.SQLPassword)
        Else
            go_Company = New clsCo(go_Program.Connection, le_Provider)
        End If
        go_Company.Open(FileSpec)
        CheckVersion()
        FillProperties()
    End Sub
    ''' <summary>
    ''' Opens the company by name; ExactMatch is passed to clsCo.Open with the name.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal ExactMatch As Boolean)
        Dim le_Provider As XEnums.Provider

        le_Provider = Initialize()
        If le_Provider = XEnums.Provider.SQL Then
            go_Company = New clsCo(go_Program.Connection, _
                le_Provider, go_Program.Persisted.SQLServer, _
                go_Program.Persisted.SQLPasswordOption, go_Program.Persisted.SQLUserName, _
                go_Program.Persisted.SQLPassword)
        Else
            go_Company = New clsCo(go_Program.Connection, le_Provider)
        End If
        go_Company.Open(Name, ExactMatch)
        CheckVersion()
        FillProperties()
    End Sub

    ''' <summary>
    ''' Rejects companies whose stored version is below "3.06.0103", closing the company before
    ''' throwing CompanyVersionException.
    ''' </summary>
    Private Sub CheckVersion()
        Dim ls_Version As String

        ' A company with no Version setting gets an empty string, which sorts below the literal
        ' and so fails the check.
        ls_Version = go_Company.GetSetting("Identification", "Version", "")
        ' The comparison is between strings, character by character: "3.10.0001" passes because
        ' its third character "1" is above "0", and "3.06.0099" fails at its seventh character,
        ' "0" against "1".
        If ls_Version < "3.06.0103" Then
            Me.Close()
            Throw New CompanyVersionException
        End If
    End Sub
    ''' <summary>
    ''' Reads the program settings from HKEY_LOCAL_MACHINE into a new go_Program, resets the
    ''' deduction flags, sets DTCHAR and returns the chosen provider; each constructor and
    ''' GetCompanies calls it, so each call rebuilds go_Program.
    ''' </summary>
    Private Shared Function Initialize() As XEnums.Provider
        Dim lo_Key As Microsoft.Win32.RegistryKey
        Dim ls_SubKey As String
        Dim li_Idx As Integer
        ls_SubKey = "SOFTWARE\\RenbeTix\\2006\\"
        ' The key is opened read-only, because only reads follow.
        lo_Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ls_SubKey, False)
        ' Everything that builds go_Program and reads its settings happens only when the registry
        ' key exists.
        If lo_Key IsNot Nothing Then
            go_Program = New clsProgram
            ' Only the exact text "SQL" chooses the SQL provider; any other value, or a missing
            ' one, leaves the provider as JET.
            If CType(lo_Key.GetValue("Provider", XEnums.Provider.JET), String) = "SQL" Then
                go_Program.Persisted.Provider = XEnums.Provider.SQL
            Else
                go_Program.Persisted.Provider = XEnums.Provider.JET
            End If
            ' Missing values default to empty strings, and the SQL password option to True.
            go_Program.Persisted.JETCommonFolder = CType(lo_Key.GetValue("JET Folder", ""), String)
            go_Program.Persisted.SQLServer = CType(lo_Key.GetValue("SQL Server", ""), String)
            go_Program.Persisted.SQLPasswordOption = CType(lo_Key.GetValue("SQL Password Option", "True"), Boolean)
            go_Program.Persisted.SQLUserName = CType(lo_Key.GetValue("SQL UserName", ""), String)
            ' The stored password is passed through cGenB.UnprotectString before it is kept.
            go_Program.Persisted.SQLPassword = cGenB.UnprotectString(CType(lo_Key.GetValue("SQL Password", ""), String))
            lo_Key.Close()
            If Not go_Program.SetCmnConnection() Then
            End If
        End If
        ' Marks all 281 entries of gb_DedActive, indexes 0 through 280, as active.
        For li_Idx = 0 To 280
            gb_DedActive(li_Idx) = True
        Next
        ' DTCHAR is set from the provider: an apostrophe for SQL, a number sign for JET.
        If go_Program.Persisted.Provider = XEnums.Provider.SQL Then
            DTCHAR = "'"
        Else
            DTCHAR = "#"
        End If
        ' The constructors use this return value to pick the clsCo constructor.
        Initialize = go_Program.Persisted.Provider
    End Function
    ''' <summary>
    ''' Closes the shared company; after this, every lookup that needs an open company throws
    ''' CompanyNotOpenException.
    ''' </summary>
    Public Sub Close()
        go_Company.Close()
    End Sub
    ''' <summary>
    ''' Lists the active companies from aCompany through the program connection, so it works before
    ''' any company is open.
    ''' </summary>
    Public Shared Function GetCompanies() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        ' Initialize is called here because this shared method can run before any Company
        ' constructor has created go_Program.
        Initialize()
        lo_Cmd = New System.Data.OleDb.OleDbCommand
        lo_Cmd.Connection = go_Program.Connection
        ' This connection is opened by hand, so the Finally block closes it even when Fill throws.
        lo_Cmd.Connection.Open()
        lo_Cmd.CommandText = "SELECT Id, Name, FileSpec FROM aCompany" & _
            " WHERE Status = " & CStr(1) & _
            " ORDER BY ListPosition"
        lo_Dap = New System.Data.OleDb.OleDbDataAdapter
        lo_Dap.SelectCommand = lo_Cmd
        lo_Ds = New System.Data.DataSet
        Try
            lo_Dap.Fill(lo_Ds, "Company")
        Finally
            lo_Cmd.Connection.Close()
        End Try
        Return lo_Ds
    End Function
    ''' <summary>
    ''' Returns the active income items from aCoInc in a table named "Income"; this one has no Id 1
    ''' exclusion.
    ''' </summary>
    Public Shared Function GetIncomes() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoInc" & _
                " WHERE Status = " & CStr(1) & _
                " ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            lo_Ds = New System.Data.DataSet()
            lo_Dap.Fill(lo_Ds, "Income")
        Else
            Throw New CompanyNotOpenException
        End If
        Return lo_Ds
    End Function
    ''' <summary>
    ''' Returns active rows of aCoDed with TaxDed 1, including payer, rates 0 to 3, basis and wage
    ''' base, in a table named "Tax".
    ''' </summary>
    Public Shared Function GetTaxes() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            ' TaxDed divides aCoDed into two lists: 1 for this tax list and 2 for GetDeductions.
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation, Payer, Rate0, Rate1, Rate2, Rate3, Basis, Wagebase FROM aCoDed" & _
                " WHERE Status = " & CStr(1) & _
                " AND TaxDed = " & CStr(1) & _
                " ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            lo_Ds = New System.Data.DataSet()
            lo_Dap.Fill(lo_Ds, "Tax")
        Else
            Throw New CompanyNotOpenException
        End If
        Return lo_Ds
    End Function
    ''' <summary>
    ''' Returns active rows of aCoDed with TaxDed 2 in a typed table named "Deduction", with the
    ''' Wagebase column renamed to Cutoff.
    ''' </summary>
    Public Shared Function GetDeductions() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet
        Dim lo_Row As System.Data.DataRow
        Dim lo_Tbl As System.Data.DataTable
        Dim lo_Tbd As System.Data.DataTable
        Dim lo_Rwd As System.Data.DataRow

        ' The result table is built with fixed column types, so each copied value is converted to
        ' Int32, String or Decimal as it is stored.
        lo_Tbl = New System.Data.DataTable("Deduction")
        lo_Tbl.Columns.Add(New System.Data.DataColumn("Id", Type.GetType("System.Int32")))
        lo_Tbl.Columns.Add(New System.Data.DataColumn("Title", Type.GetType("System.String")))
        lo_Tbl.Columns.Add(New System.Data.DataColumn("Abbreviation", Type.GetType("System.String")))
        lo_Tbl.Columns.Add(New System.Data.DataColumn("Payer", Type.GetType("System.Int32")))
        lo_Tbl.Columns.Add(New System.Data.DataColumn("Cutoff", Type.GetType("System.Decimal")))
        lo_Ds = New System.Data.DataSet()
        lo_Ds.Tables.Add(lo_Tbl)
        ' The company is checked only after the empty table is built; when no company is open the
        ' exception is thrown and that table is never returned.
        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation, Payer, Wagebase FROM aCoDed" & _
                " WHERE Status = " & CStr(1) & _
                " AND TaxDed = " & CStr(2) & _
                " ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            ' The query fills an untyped scratch table first, and its rows are then copied into
            ' the typed table one by one.
            lo_Tbd = New System.Data.DataTable()
            lo_Dap.Fill(lo_Tbd)
            For Each lo_Rwd In lo_Tbd.Rows
                lo_Row = lo_Tbl.NewRow()
                lo_Row("Id") = lo_Rwd("Id")
                lo_Row("Title") = lo_Rwd("Title")
                lo_Row("Abbreviation") = lo_Rwd("Abbreviation")
                lo_Row("Payer") = lo_Rwd("Payer")
                ' The source column Wagebase is stored under the name Cutoff, so callers read the
                ' wage base as Cutoff.
                lo_Row("Cutoff") = lo_Rwd("Wagebase")
                lo_Tbl.Rows.Add(lo_Row)
            Next lo_Rwd
            ' Returns from inside the If; the Else branch throws, so every path leaves through one
            ' of the two.
            Return lo_Ds
        Else
            Throw New CompanyNotOpenException
        End If
    End Function
    ''' <summary>
    ''' Returns active leave types from aCoLv, except the row with Id 1, in a table named "Leave".
    ''' </summary>
    Public Shared Function GetLeaves() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv" & _
                " WHERE Status = " & CStr(1) & _
                " AND Id <> 1 ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            lo_Ds = New System.Data.DataSet()
            lo_Dap.Fill(lo_Ds, "Leave")
        Else
            Throw New CompanyNotOpenException
        End If
        Return lo_Ds
    End Function
    ''' <summary>
    ''' Returns active compensation types from aCoCmp in a table named "Compensation".
    ''' </summary>
    Public Shared Function Get1099Compensations() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoCmp" & _
                " WHERE Status = " & CStr(1) & _
                " ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            lo_Ds = New System.Data.DataSet()
            lo_Dap.Fill(lo_Ds, "Compensation")
        Else
            Throw New CompanyNotOpenException
        End If
        Return lo_Ds
    End Function
    ''' <summary>
    ''' Reads aCoTax rows with TaxDed 1 as the 1099 taxes; Get1099Deductions reads the TaxDed 2 rows
    ''' of the same table.
    ''' </summary>
    Public Shared Function Get1099Taxes() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax" & _
                " WHERE Status = " & CStr(1) & _
                " AND TaxDed = " & CStr(1) & _
                " ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            lo_Ds = New System.Data.DataSet()
            lo_Dap.Fill(lo_Ds, "Tax")
        Else
            Throw New CompanyNotOpenException
        End If
        Return lo_Ds
    End Function
    ''' <summary>
    ''' Returns active aCoTax rows with TaxDed 2 in a table named "Deduction", with only Id, Title
    ''' and Abbreviation.
    ''' </summary>
    Public Shared Function Get1099Deductions() As System.Data.DataSet
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Dap As System.Data.OleDb.OleDbDataAdapter
        Dim lo_Ds As System.Data.DataSet

        If go_Company.IsOpen Then
            lo_Cmd = New System.Data.OleDb.OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax" & _
                " WHERE Status = " & CStr(1) & _
                " AND TaxDed = " & CStr(2) & _
                " ORDER BY ListPosition"
            lo_Dap = New System.Data.OleDb.OleDbDataAdapter()
            lo_Dap.SelectCommand = lo_Cmd
            lo_Ds = New System.Data.DataSet()
            lo_Dap.Fill(lo_Ds, "Deduction")
        Else
            Throw New CompanyNotOpenException
        End If
        Return lo_Ds
    End Function
    ''' <summary>
    ''' Loads the cached fields from the open company's Address and Contact settings, with an empty
    ''' string for any missing setting.
    ''' </summary>
    Private Sub FillProperties()
        ms_Street1 = go_Company.GetSetting("Address", "Street1", "")
        ms_Street2 = go_Company.GetSetting("Address", "Street2", "")
        ms_City = go_Company.GetSetting("Address", "City", "")
        ms_State = go_Company.GetSetting("Address", "State", "")
        ms_PostalCode = go_Company.GetSetting("Address", "Postal Code", "")
        ms_Country = go_Company.GetSetting("Address", "Country", "")

        ms_ContactName = go_Company.GetSetting("Contact", "Name", "")
        ms_ContactTelephone = go_Company.GetSetting("Contact", "Telephone", "")
        ms_ContactFax = go_Company.GetSetting("Contact", "Fax", "")
        ms_ContactMobile = go_Company.GetSetting("Contact", "Mobile", "")
        ms_ContactEmail = go_Company.GetSetting("Contact", "Email", "")
    End Sub
    ''' <summary>
    ''' Writes every cached field back under the same section and key names FillProperties reads, so
    ''' a value saved here comes back the next time the company is opened.
    ''' </summary>
    Public Sub Save()
        go_Company.SaveSetting("Address", "Street1", ms_Street1)
        go_Company.SaveSetting("Address", "Street2", ms_Street2)
        go_Company.SaveSetting("Address", "City", ms_City)
        go_Company.SaveSetting("Address", "State", ms_State)
        go_Company.SaveSetting("Address", "Postal Code", ms_PostalCode)
        go_Company.SaveSetting("Address", "Country", ms_Country)

        go_Company.SaveSetting("Contact", "Name", ms_ContactName)
        go_Company.SaveSetting("Contact", "Telephone", ms_ContactTelephone)
        go_Company.SaveSetting("Contact", "Fax", ms_ContactFax)
        go_Company.SaveSetting("Contact", "Mobile", ms_ContactMobile)
        go_Company.SaveSetting("Contact", "Email", ms_ContactEmail)
    End Sub
    ''' <summary>
    ''' Reports the state of the shared go_Company, not of this instance, so any later open or close
    ''' of a company changes it.
    ''' </summary>
    Public ReadOnly Property IsOpen() As Boolean
        Get
            IsOpen = go_Company.IsOpen
        End Get
    End Property
    ''' <summary>
    ''' Read-only and taken from the open company, not from the cached settings.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Name = go_Company.Name
        End Get
    End Property
    Public Property Street1() As String
        Get
            Street1 = ms_Street1
        End Get
        Set(ByVal Value As String)
            ms_Street1 = Value
        End Set
    End Property
    Public Property Street2() As String
        Get
            Street2 = ms_Street2
        End Get
        Set(ByVal Value As String)
            ms_Street2 = Value
        End Set
    End Property
    Public Property City() As String
        Get
            City = ms_City
        End Get
        Set(ByVal Value As String)
            ms_City = Value
        End Set
    End Property
    Public Property State() As String
        Get
            State = ms_State
        End Get
        Set(ByVal Value As String)
            ' States are cut to two characters: "Texas" is stored as "Te".
            If Value.Length > 2 Then
                ms_State = Value.Substring(0, 2)
            Else
                ms_State = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The postal code is formatted first and then cut to 10 characters.
    ''' </summary>
    Public Property PostalCode() As String
        Get
            PostalCode = ms_PostalCode
        End Get
        Set(ByVal Value As String)
            Dim ls_Value As String

            ' Empty input skips cGen.FormatString and is stored as an empty string.
            If Value.Length > 0 Then
                ls_Value = cGen.FormatString(Value, cEnum.ValidateDataType.PostalCode, False)
            Else
                ls_Value = ""
            End If
            ' The length limit is applied to the formatted text, so characters added by formatting
            ' count toward the 10.
            If ls_Value.Length > 10 Then
                ms_PostalCode = ls_Value.Substring(0, 10)
            Else
                ms_PostalCode = ls_Value
            End If
        End Set
    End Property
    Public Property Country() As String
        Get
            Country = ms_Country
        End Get
        Set(ByVal Value As String)
            ms_Country = Value
        End Set
    End Property
    Public Property ContactName() As String
        Get
            ContactName = ms_ContactName
        End Get
        Set(ByVal Value As String)
            ms_ContactName = Value
        End Set
    End Property
    Public Property ContactTelephone() As String
        Get
            ContactTelephone = ms_ContactTelephone
        End Get
        Set(ByVal Value As String)
            ms_ContactTelephone = Value
        End Set
    End Property
    Public Property ContactFax() As String
        Get
            ContactFax = ms_ContactFax
        End Get
        Set(ByVal Value As String)
            ms_ContactFax = Value
        End Set
    End Property
    Public Property ContactMobile() As String
        Get
            ContactMobile = ms_ContactMobile
        End Get
        Set(ByVal Value As String)
            ms_ContactMobile = Value
        End Set
    End Property
    Public Property ContactEmail() As String
        Get
            ContactEmail = ms_ContactEmail
        End Get
        Set(ByVal Value As String)
            ms_ContactEmail = Value
        End Set
    End Property
End Class
