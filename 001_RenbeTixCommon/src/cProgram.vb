' Holds program-wide state for the payroll application. This state includes a settings object
' saved as XML beside the executable and copied into the machine registry, and licensing fields
' derived from the stored activation code. It also holds one OLE DB connection to the common
' database. GetPersistedData loads the settings and runs ValidateActivation, which sets the
' edition, employee limit, demo and SQL flags that Feature, SetupComplete and CustomerNumber read.
' SetCmnConnection must run before GetSetting, SaveSetting, DeleteSetting, GetCompanyCount or
' DbVersion, because it builds mo_Connection from the persisted provider settings. Each of those
' methods opens that connection, runs its query against aSetting or aCompany, and closes it again
' in Finally.
Option Explicit On
Imports RenbeTix.Support
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms

Public Class cProgram

    ''' <summary>
    ''' The licensing fields mb_Demo, mb_SQLIsAvailable, me_Edition and me_EmLimit are written only
    ''' by ValidateActivation, which sets all four together on every call; until it first runs they
    ''' hold their type defaults.
    ''' </summary>
    Private mb_Demo As Boolean
    Private mb_SetupComplete As Boolean
    Private mb_TechSupport As Boolean
    Private mb_SQLIsAvailable As Boolean
    Private me_Edition As cEnum.ProgramEdition
    Private me_EmLimit As cEnumB.EmployeeLimit
    ''' <summary>
    ''' Starts as Normal; only the ProgramMode setter changes it.
    ''' </summary>
    Private me_ProgramMode As cEnum.ProgramMode = cEnum.ProgramMode.Normal
    ''' <summary>
    ''' Starts as a fresh instance so the Persisted property works before GetPersistedData runs; a
    ''' successful load replaces this object entirely.
    ''' </summary>
    Private mo_Persisted As New clsPersisted
    ''' <summary>
    ''' Assigned only by SetCmnConnection and left closed between calls; each data method opens and
    ''' closes it itself.
    ''' </summary>
    Private mo_Connection As OleDbConnection


    '   **********************************************************

    Public Sub SavePersistedData()

        Dim lo_Regkey As Microsoft.Win32.RegistryKey
        Dim lo_Writer As New Xml.Serialization.XmlSerializer(GetType(clsPersisted))
        Dim li_FileOut As IO.TextWriter
        Dim ls_Name As String
        Dim ls_FileSpec As String

        ' Writes the whole persisted object as XML to N06.cfg in the executable's folder, the path
        ' GetPersistedData reads, then copies the connection values into the registry. The file is
        ' written first, so if the registry step throws, the new file is already in place and the
        ' exception reaches the caller.
        ls_FileSpec = Application.ExecutablePath
        ls_FileSpec = IO.Path.GetDirectoryName(ls_FileSpec) & "\" & "N06" & ".cfg"
        ' A StreamWriter built from a path alone overwrites any existing file rather than
        ' appending.
        li_FileOut = New IO.StreamWriter(ls_FileSpec)
        lo_Writer.Serialize(li_FileOut, mo_Persisted)
        li_FileOut.Close()
        li_FileOut = Nothing
        lo_Writer = Nothing

        'create or open existing key
        ls_Name = "SOFTWARE\\RenbeTix\\2006\\"
        ' Opened writable; when the key is absent CreateSubKey makes it, so the SetValue calls
        ' below have a key to write to. Writing under LocalMachine throws, uncaught here, when the
        ' process lacks write access.
        lo_Regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ls_Name, True)
        If lo_Regkey Is Nothing Then lo_Regkey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(ls_Name)

        ' Values are read through the Persisted property, so they come from whatever object was
        ' last assigned to it.
        lo_Regkey.SetValue("Provider", Persisted.Provider)
        lo_Regkey.SetValue("JET Folder", Persisted.JETCommonFolder)
        lo_Regkey.SetValue("SQL Server", Persisted.SQLServer)
        lo_Regkey.SetValue("SQL Password Option", Persisted.SQLPasswordOption)
        lo_Regkey.SetValue("SQL UserName", Persisted.SQLUserName)
        ' Only the password passes through cGenB.ProtectString before storage; the other values
        ' are written as they are.
        lo_Regkey.SetValue("SQL Password", cGenB.ProtectString(Persisted.SQLPassword))
        lo_Regkey.Close()

    End Sub
    '  *********************************************************

    Public Sub GetPersistedData()

        Dim li_FileIn As IO.TextReader
        Dim lo_Serializer As New Xml.Serialization.XmlSerializer(GetType(clsPersisted))

        Dim ls_FileSpec As String
        Dim Oops As IO.FileNotFoundException
        Dim ex As System.Exception

        ' Same path SavePersistedData builds; the two must change together.
        ls_FileSpec = Application.ExecutablePath
        ls_FileSpec = IO.Path.GetDirectoryName(ls_FileSpec) & "\" & "N06" & ".cfg"


        Try
            ' A missing file raises FileNotFoundException here, which routes to the defaults
            ' branch below.
            li_FileIn = New IO.StreamReader(ls_FileSpec)
            ' Deserialisation replaces mo_Persisted with a new object; after that,
            ' ValidateActivation refreshes the licensing fields from the loaded code before the
            ' window values are checked.
            mo_Persisted = CType(lo_Serializer.Deserialize(li_FileIn), clsPersisted)
            li_FileIn.Close()

            ' Validate loaded values 
            '------------------------------------------------------------------------
            ValidateActivation(Persisted.Authentication.Activation)
            ' A negative X or Y resets both coordinates, so a window saved at (-8, 120) opens at
            ' (0, 0).
            If Persisted.OpeningState.Location.X < 0 Or Persisted.OpeningState.Location.Y < 0 Then
                Persisted.OpeningState.Location = New Point(0, 0)
            End If

            ' Width under 800 or height under 600 resets both to 800 by 600; 1024 by 500 becomes
            ' 800 by 600, while 1024 by 768 is kept.
            If Persisted.OpeningState.Size.Width < 800 Or Persisted.OpeningState.Size.Height < 600 Then
                Persisted.OpeningState.Size = New Size(800, 600)
            End If

        Catch Oops
            'When the file does not exist, default the values
            mo_Persisted.Authentication.Activation = ""
            ' Missing file: the activation code and reference are blanked and window defaults set.
            ' ValidateActivation is not called on this path, so the licensing fields keep their
            ' earlier values until something such as SetupComplete calls it.
            mo_Persisted.Authentication.Reference = ""
            Persisted.OpeningState.Location = New Point(0, 0)
            Persisted.OpeningState.Size = New Size(800, 600)
            Persisted.OpeningState.WindowState = FormWindowState.Normal
            ' Exit Sub still runs the Finally block below.
            Exit Sub

        Catch ex
            ' Any other failure is shown in a message box and not rethrown; if deserialisation
            ' itself failed, mo_Persisted keeps the object it held before and the window checks
            ' are skipped.
            MsgBox(ex.ToString)
        Finally
            ' Runs on every path; on success the reader was already closed above.
            If li_FileIn IsNot Nothing Then li_FileIn.Close()
            li_FileIn = Nothing
            lo_Serializer = Nothing
        End Try


    End Sub
    '   ***************************************************************

    Public Function SetCmnConnection() As Boolean

        'Establish a connection to the common file (.cmn)
        Dim ls_ConStr As String

        ' Create the connection string.  Connect to sql server if specified, otherwise connect
        ' to jet.
        ' *************************************************************************************
        If Persisted.Provider = cEnumB.Provider.SQL Then
            ' True selects Windows integrated security and ignores the stored user name and
            ' password; False sends them as User ID and Password.
            If Persisted.SQLPasswordOption Then
                ls_ConStr = "Provider=SQLOLEDB.1;Persist Security Info=False;Integrated Security=SSPI;" & _
              "Data Source =" & Persisted.SQLServer & ";Initial Catalog = N06"
            Else
                ' Each double quote inside the user name or password is doubled and the value
                ' wrapped in quotes, so a password ab"c is sent as Password="ab""c", and a
                ' semicolon inside it does not end the value.
                ls_ConStr = "Provider=SQLOLEDB.1;Persist Security Info=False;" & _
                  "User ID=""" & Replace(Persisted.SQLUserName, """", """""") & """;Password=""" & Replace(Persisted.SQLPassword, """", """""") & """;" & _
                  "Data Source=" & Persisted.SQLServer & ";Initial Catalog = N06"
            End If
        Else
            ' Any provider other than SQL uses the Jet file N06.cmn in JETCommonFolder, the same
            ' path JETCommonFileSpec returns.
            ls_ConStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" + Persisted.JETCommonFolder + "\N06" + ".cmn"
        End If

        'create and open a connection
        mo_Connection = New OleDbConnection(ls_ConStr)

        ' The connection is opened only to test it. The result is True when Open succeeds and
        ' False on any exception, such as a bad server name or a missing file. Finally closes it
        ' either way, leaving mo_Connection assigned but closed for the data methods.
        Try
            mo_Connection.Open()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If mo_Connection.State = ConnectionState.Open Then mo_Connection.Close()
        End Try

    End Function
    '   ***************************************************************


    Public Function GetSetting( _
                               ByVal as_Section As String, _
                              ByVal as_Key As String, _
                              ByVal as_DefaultValue As String _
                              ) As String

        Dim lo_Cmd As OleDbCommand
        Dim ls_Result As String

        ' Relies on SetCmnConnection having assigned mo_Connection. Every failure inside the Try,
        ' including an unreachable database, returns as_DefaultValue instead of raising.
        Try
            mo_Connection.Open()
            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = mo_Connection
            lo_Cmd.CommandText = _
                "SELECT [Value] FROM aSetting " & _
                "WHERE [Section] = ? " & _
                "AND [Key] = ?;"
            ' OLE DB parameters are positional: the order of these Add calls must match the order
            ' of the ? markers, whatever names the parameters carry.
            lo_Cmd.Parameters.Add(New OleDbParameter("Section", as_Section))
            lo_Cmd.Parameters.Add(New OleDbParameter("Key", as_Key))


            ' ExecuteScalar returns Nothing when no row matches, which gives the default; a NULL
            ' Value cannot convert to String, and that cast exception is caught and also gives the
            ' default.
            ls_Result = lo_Cmd.ExecuteScalar
            If ls_Result Is Nothing Then Return as_DefaultValue
            ' A stored empty string comes back as empty rather than the default: with default "x",
            ' a missing row returns "x" but a row holding "" returns "".
            If ls_Result = "" Then Return ""

            Return ls_Result

        Catch ex As Exception
            Return as_DefaultValue
        Finally
            If mo_Connection.State = ConnectionState.Open Then mo_Connection.Close()
        End Try

    End Function
    '   ***************************************************************


    Public Sub SaveSetting( _
                               ByVal as_Section As String, _
                              ByVal as_Key As String, _
                              ByVal as_Value As String _
                              )

        Dim lo_Cmd As OleDbCommand
        Dim li_Id As Integer

        ' Update-or-insert keyed on Section and Key: look up the Id, then update that row or add a
        ' new one. Exceptions are rethrown after Finally closes the connection.
        Try
            mo_Connection.Open()
            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = mo_Connection
            lo_Cmd.CommandText = _
                "SELECT Id FROM aSetting " & _
                "WHERE [Section] = ? " & _
                "AND [Key] = ?;"
            lo_Cmd.Parameters.Add(New OleDbParameter("Section", as_Section))
            lo_Cmd.Parameters.Add(New OleDbParameter("Key", as_Key))

            ' No matching row makes ExecuteScalar return Nothing, which converts to 0 and takes
            ' the insert branch. When several rows share the Section and Key, only the first Id
            ' returned is updated.
            li_Id = lo_Cmd.ExecuteScalar

            'If row exists then update it, otherwise insert a new row
            lo_Cmd.Parameters.Clear()
            ' The lookup's parameters were cleared just above because the command is reused, and
            ' leftover positional parameters would precede the new ones.
            If li_Id > 0 Then
                ' The Id is an Integer from the lookup, so it is concatenated directly; only the
                ' value goes in as a parameter.
                lo_Cmd.CommandText = "UPDATE aSetting SET [Value] = ? WHERE Id =" & li_Id
                lo_Cmd.Parameters.Add(New OleDbParameter("Value", as_Value))
            Else
                lo_Cmd.CommandText = "INSERT INTO aSetting ([Section], [Key], [Value]) VALUES " & _
                "(?, ?, ?)"
                ' Insert parameters follow the column order Section, Key, Value to match the three
                ' markers.
                lo_Cmd.Parameters.Add(New OleDbParameter("Section", as_Section))
                lo_Cmd.Parameters.Add(New OleDbParameter("Key", as_Key))
                lo_Cmd.Parameters.Add(New OleDbParameter("Value", as_Value))
            End If

            lo_Cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        Finally
            If mo_Connection.State = ConnectionState.Open Then mo_Connection.Close()
        End Try


    End Sub
    '   ***************************************************************

    Public Sub DeleteSetting( _
                            ByVal as_Section As String, _
                              ByVal as_Key As String _
                              )

        Dim lo_Cmd As OleDbCommand

        ' Removes every row matching both Section and Key; no match is not an error. Failures are
        ' rethrown after the connection is closed.
        Try

            mo_Connection.Open()
            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = mo_Connection
            lo_Cmd.CommandText = _
                "DELETE FROM aSetting " & _
                "WHERE [Section] = ? " & _
                "AND [Key] = ?;"
            lo_Cmd.Parameters.Add(New OleDbParameter("Section", as_Section))
            lo_Cmd.Parameters.Add(New OleDbParameter("Key", as_Key))

            lo_Cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        Finally
            If mo_Connection.State = ConnectionState.Open Then mo_Connection.Close()
        End Try


    End Sub
    '   ***************************************************************

    Public Function GetCompanyCount() As Integer

        Dim lo_Cmd As OleDbCommand

        ' There is no Catch, so any failure reaches the caller; Finally still closes the
        ' connection.
        Try
            mo_Connection.Open()
            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = mo_Connection

            ' The enum is concatenated as its numeric value, so this matches Status stored as that
            ' number.
            lo_Cmd.CommandText = "SELECT COUNT(*) FROM aCompany WHERE Status = " _
                 & cEnum.CompanyStatus.Active

            ' COUNT(*) always returns one row, so when the query succeeds the scalar is a number;
            ' no active companies gives 0.
            Dim li_Result As Integer = lo_Cmd.ExecuteScalar

            Return li_Result
        Finally
            If mo_Connection.State = ConnectionState.Open Then mo_Connection.Close()
        End Try

    End Function

    '   ---------------------------------------------------------------------------
    '   Properties
    '   ---------------------------------------------------------------------------

    Public ReadOnly Property Name() As  _
        String
        Get
            Name = "RenbeTix Payroll Plus"
        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property Year() As _
        String
        Get
            ' LastYear and NextYear parse this text with CInt, so it must stay a whole number.
            Year = "2006"
        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property LastYear() As _
        String
        Get
            LastYear = CStr(CInt(Me.Year) - 1)
        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property NextYear() As _
        String
        Get
            NextYear = CStr(CInt(Me.Year) + 1)
        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property Edition() As _
        cEnum.ProgramEdition
        Get
            ' Reflects the most recent ValidateActivation call.
            Edition = me_Edition
        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property Feature( _
        ByVal ae_Feature As cEnumB.ProgramFeature _
        ) As Boolean
        Get

            ' Each feature maps to the editions allowed it. Most fall to Case Else, so unlisted
            ' editions, None included, get True. Retail, Register_Transaction and the X_ features
            ' return True only for Enterprise_SQL. A feature value not listed falls out of the
            ' Select without a Return and yields False, the Boolean default.
            Select Case ae_Feature
                ' The first six features here are denied only to SingleUser; every other edition,
                ' Demo_SinglePayroll included, gets them.
                Case cEnumB.ProgramFeature.DataImport
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.Backup
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.DataExport
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.Restore
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.Archive
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.Audit
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                ' From here the denied lists vary by feature; for example
                ' SinglePayroll_MultipleCompany is allowed Invoices but not ApplicantTracking.
                Case cEnumB.ProgramFeature.ApplicantTracking
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                            , cEnum.ProgramEdition.SinglePayroll_SingleCompany _
                            , cEnum.ProgramEdition.SinglePayroll_MultipleCompany _
                            , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.Invoices
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                            , cEnum.ProgramEdition.SinglePayroll_SingleCompany _
                            , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select

                Case cEnumB.ProgramFeature.ExpenseManagement
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                            , cEnum.ProgramEdition.SinglePayroll_SingleCompany _
                            , cEnum.ProgramEdition.SinglePayroll_MultipleCompany _
                            , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.ResourceManagement
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                            , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.TimesheetMgmt
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                            , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.Project
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                            , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.Benefits
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                            , cEnum.ProgramEdition.SinglePayroll_SingleCompany _
                            , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                ' Reverse pattern from the features above: True for Enterprise_SQL alone.
                Case cEnumB.ProgramFeature.Retail
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Enterprise_SQL
                            Return True
                        Case Else
                            Return False
                    End Select
                Case cEnumB.ProgramFeature.Scheduling
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                            , cEnum.ProgramEdition.SinglePayroll_SingleCompany _
                            , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.Training
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                            , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.PerformanceReviews
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                        , cEnum.ProgramEdition.SinglePayroll_SingleCompany _
                        , cEnum.ProgramEdition.SinglePayroll_MultipleCompany _
                        , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.Attendance
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                        , cEnum.ProgramEdition.SinglePayroll_SingleCompany _
                        , cEnum.ProgramEdition.SinglePayroll_MultipleCompany _
                        , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.CustomReports
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                        , cEnum.ProgramEdition.SinglePayroll_SingleCompany _
                        , cEnum.ProgramEdition.SinglePayroll_MultipleCompany _
                        , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                Case cEnumB.ProgramFeature.Recruiting
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Demo_SinglePayroll _
                        , cEnum.ProgramEdition.SinglePayroll_SingleCompany _
                        , cEnum.ProgramEdition.SinglePayroll_MultipleCompany _
                        , cEnum.ProgramEdition.SingleUser
                            Return False
                        Case Else
                            Return True
                    End Select
                ' Granted to every edition, None included.
                Case cEnumB.ProgramFeature.Prepare_Pgm_Files
                    Return (True)
                ' This and the remaining X_ features share Retail's rule: True only for
                ' Enterprise_SQL.
                Case cEnumB.ProgramFeature.Register_Transaction
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Enterprise_SQL
                            Return True
                        Case Else
                            Return False
                    End Select
                Case cEnumB.ProgramFeature.X_Com_NET
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Enterprise_SQL
                            Return True
                        Case Else
                            Return False
                    End Select
                Case cEnumB.ProgramFeature.X_Prepare_EFT_Files
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Enterprise_SQL
                            Return True
                        Case Else
                            Return False
                    End Select
                Case cEnumB.ProgramFeature.X_Com_POP_Mail
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Enterprise_SQL
                            Return True
                        Case Else
                            Return False
                    End Select
                Case cEnumB.ProgramFeature.X_Com_Web
                    Select Case me_Edition
                        Case cEnum.ProgramEdition.Enterprise_SQL
                            Return True
                        Case Else
                            Return False
                    End Select
            End Select
        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property Demo() As _
        Boolean
        Get
            ' Set by ValidateActivation, which marks any unrecognised code as demo; before the
            ' first validation this reads False.
            Demo = mb_Demo
        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property SQLIsAvailable() As _
        Boolean
        Get
            ' Set only by ValidateActivation and not derived from Edition: some Enterprise codes
            ' set it True and some Enterprise_SQL codes leave it False.
            SQLIsAvailable = mb_SQLIsAvailable
        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property SetupComplete() As _
        Boolean
        Get
            ' Revalidates the stored activation code on each read, so the licensing fields follow
            ' the current Persisted object.
            ValidateActivation(Persisted.Authentication.Activation)
            ' And binds tighter than Or, so this reads: Edition is None, or (no customer number
            ' and not demo). Or does not short-circuit, so CustomerNumber is evaluated even when
            ' the edition is None. A recognised demo code gives True without any reference; a
            ' licensed code needs a reference that yields a customer number.
            If Me.Edition = cEnum.ProgramEdition.None _
            Or Me.CustomerNumber = "" And mb_Demo = False _
            Then SetupComplete = False _
            Else SetupComplete = True

            Return SetupComplete

        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property EmployeeLimit() As cEnumB.EmployeeLimit

        Get
            ' Set together with Edition by ValidateActivation.
            EmployeeLimit = me_EmLimit
        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property Version() As String
        Get
            Dim lsMajor, lsMinor, lsBuild As String

            lsMajor = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major.ToString()
            lsMinor = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor.ToString()
            lsMinor = Microsoft.VisualBasic.Right("00" & lsMinor, 2)
            lsBuild = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Build.ToString()
            lsBuild = Microsoft.VisualBasic.Right("0000" & lsBuild, 4)

            Version = lsMajor & "." & lsMinor & "." & lsBuild

        End Get
    End Property

    '   ***************************************************************

    ''' <summary>
    ''' Version of the common database as major.minor, from its stored "3.06.0103"-style version
    ''' (3.06); without a stored version the program's own version is used.
    ''' </summary>
    Public ReadOnly Property DbVersion() As Double
        Get
            ' Falls back to Me.Version when the setting is missing or the database cannot be read,
            ' because GetSetting returns its default then.
            Dim ls_Parts() As String = GetSetting("Program", "Version", Me.Version).Split("."c)

            ' Val reads leading numeric text and gives 0 when there is none, so "7" returns 7 and
            ' a non-numeric value returns 0.
            If ls_Parts.Length < 2 Then Return Val(ls_Parts(0))
            Return Val(ls_Parts(0) & "." & ls_Parts(1))
        End Get
    End Property

    '   ***************************************************************

    Public ReadOnly Property CustomerNumber() As String
        Get

            ' Demo codes never have a customer number; the flag comes from the last
            ' ValidateActivation.
            If mb_Demo Then Return ""

            Dim li_Ref, li_Result As Integer

            ' An empty reference counts as 0; a non-empty one must be text that CInt can convert.
            If Persisted.Authentication.Reference = "" Then
                li_Ref = 0
            Else
                li_Ref = CInt(Persisted.Authentication.Reference)
            End If

            '--- a valid value will compute to a whole number
            Dim ld_Quotient As Double = (li_Ref - 7) / 215
            ' Storing the quotient in an Integer rounds it, and comparing back keeps only whole
            ' quotients. Reference "437" gives (437 - 7) / 215 = 2, returned as "2". "440" gives
            ' about 2.014, which rounds to 2, mismatches and returns "". An empty reference gives
            ' -7 / 215, which rounds to 0, so also "".
            li_Result = ld_Quotient

            If li_Result = ld_Quotient Then
                ' The Double converts to text for the String return, so 2.0 comes back as "2".
                Return ld_Quotient
            Else
                Return ""
            End If
        End Get

    End Property

    '   ***************************************************************

    Public Property TechSupport() As Boolean

        Get
            Return mb_TechSupport
        End Get

        Set(ByVal Value As Boolean)
            mb_TechSupport = Value
        End Set

    End Property

    '   ***************************************************************

    Public ReadOnly Property JETCommonFileSpec() As String

        Get
            ' Same path SetCmnConnection uses as the Jet data source.
            Return Persisted.JETCommonFolder & "\" & "N06" & ".cmn"
        End Get


    End Property

    '   ***************************************************************

    Public ReadOnly Property Connection() As OleDbConnection

        Get
            ' The shared connection is closed between this class's own calls. A caller that opens
            ' it should close it again, or the next data method's Open on an already open
            ' connection will fail.
            Return mo_Connection
        End Get

    End Property

    '   ***************************************************************

    Public Property ProgramMode() As cEnum.ProgramMode

        Get
            Return me_ProgramMode
        End Get
        Set(ByVal Value As cEnum.ProgramMode)
            me_ProgramMode = Value
        End Set

    End Property

    '   ***************************************************************


    Public Property Persisted() As clsPersisted
        Get
            ' Replacing this object changes what SavePersistedData writes and what
            ' SetCmnConnection and SetupComplete read; the licensing fields follow only when
            ' ValidateActivation runs again.
            Return mo_Persisted
        End Get
        Set(ByVal Value As clsPersisted)
            mo_Persisted = Value
        End Set
    End Property

    '   ***************************************************************

    Public Sub ValidateActivation(ByVal as_Code As String)

        'This function validates the activation code and,
        'If it is valid, sets associated product properties
        '----------------------------------------------------------------

        Select Case as_Code

            ' Each recognised code sets all four licensing fields together, so nothing from an
            ' earlier call survives. The trailing comments name packages, but Feature and
            ' SetupComplete act only on the assignments made here.
            Case "LHLJC" 'Demo Pro Retail
                me_Edition = cEnum.ProgramEdition.SingleUser
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = True
                mb_SQLIsAvailable = False

            Case "TWBRS" 'Retail
                me_Edition = cEnum.ProgramEdition.SingleUser
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "JSMCR" 'Demo Pro Standalone 1 Emp
                me_Edition = cEnum.ProgramEdition.Demo_SinglePayroll
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = True
                mb_SQLIsAvailable = False

            ' Within each group the non-demo codes differ only in employee limit, from One through
            ' One_Hundred.
            Case "BJCTR" 'Pro 1 Emp
                me_Edition = cEnum.ProgramEdition.Demo_SinglePayroll
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "NZEBM" 'Pro 10 Emps
                me_Edition = cEnum.ProgramEdition.Demo_SinglePayroll
                me_EmLimit = cEnumB.EmployeeLimit.Ten
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "WCKLE" 'Pro 25 Emps
                me_Edition = cEnum.ProgramEdition.Demo_SinglePayroll
                me_EmLimit = cEnumB.EmployeeLimit.Twentyfive
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "CSUJF" 'Pro 50 Emps
                me_Edition = cEnum.ProgramEdition.Demo_SinglePayroll
                me_EmLimit = cEnumB.EmployeeLimit.Fifty
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "GDBJQ" 'Pro 100 Emps
                me_Edition = cEnum.ProgramEdition.Demo_SinglePayroll
                me_EmLimit = cEnumB.EmployeeLimit.One_Hundred
                mb_Demo = False
                mb_SQLIsAvailable = False

            ' Compared with Demo_SinglePayroll, this edition also gains ResourceManagement,
            ' TimesheetMgmt, Project and Training in Feature.
            Case "XITCL" 'Demo Timesheet Management
                me_Edition = cEnum.ProgramEdition.SinglePayroll_SingleCompany
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = True
                mb_SQLIsAvailable = False

            Case "GDJEL" 'Timesheet Management 1 Emps
                me_Edition = cEnum.ProgramEdition.SinglePayroll_SingleCompany
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "RAZNQ" 'Timesheet Management 10 Emps
                me_Edition = cEnum.ProgramEdition.SinglePayroll_SingleCompany
                me_EmLimit = cEnumB.EmployeeLimit.Ten
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "MMGLQ" 'Timesheet Management 25 Emps
                me_Edition = cEnum.ProgramEdition.SinglePayroll_SingleCompany
                me_EmLimit = cEnumB.EmployeeLimit.Twentyfive
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "AWHJR" 'Timesheet Management 50 Emps
                me_Edition = cEnum.ProgramEdition.SinglePayroll_SingleCompany
                me_EmLimit = cEnumB.EmployeeLimit.Fifty
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "HBUQE" 'Timesheet Management 100 Emps
                me_Edition = cEnum.ProgramEdition.SinglePayroll_SingleCompany
                me_EmLimit = cEnumB.EmployeeLimit.One_Hundred
                mb_Demo = False
                mb_SQLIsAvailable = False

            ' SinglePayroll_MultipleCompany adds Invoices, Benefits and Scheduling over the
            ' previous group in Feature.
            Case "EISAJ" 'Demo Pro Standalone 1 Emp
                me_Edition = cEnum.ProgramEdition.SinglePayroll_MultipleCompany
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = True
                mb_SQLIsAvailable = False

            Case "DVANJ" 'Pro 1 Emp
                me_Edition = cEnum.ProgramEdition.SinglePayroll_MultipleCompany
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "RJFTE" 'Pro 10 Emp
                me_Edition = cEnum.ProgramEdition.SinglePayroll_MultipleCompany
                me_EmLimit = cEnumB.EmployeeLimit.Ten
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "EUZAS" 'Pro 25 Emp
                me_Edition = cEnum.ProgramEdition.SinglePayroll_MultipleCompany
                me_EmLimit = cEnumB.EmployeeLimit.Twentyfive
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "JKJZA" 'Pro 50 Emp
                me_Edition = cEnum.ProgramEdition.SinglePayroll_MultipleCompany
                me_EmLimit = cEnumB.EmployeeLimit.Fifty
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "LWXPZ" 'Pro 100 Emp
                me_Edition = cEnum.ProgramEdition.SinglePayroll_MultipleCompany
                me_EmLimit = cEnumB.EmployeeLimit.One_Hundred
                mb_Demo = False
                mb_SQLIsAvailable = False

            ' Enterprise gets every Case Else feature but not Retail, Register_Transaction or the
            ' X_ features, which require Enterprise_SQL.
            Case "HYKOE" 'Demo Enterprise 1 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = True
                mb_SQLIsAvailable = False

            Case "GSGHC" 'Enterprise 1 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "ASAVO" 'Enterprise 10 Emps
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.Ten
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "LHIYF" 'Enterprise 25 Emps
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.Twentyfive
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "ZYUJU" 'Enterprise 50 Emps
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.Fifty
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "EBZER" 'Enterprise 100 Emps
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.One_Hundred
                mb_Demo = False
                mb_SQLIsAvailable = False

            ' From this unlabelled demo code on, the Enterprise codes set mb_SQLIsAvailable True.
            Case "CLCAX"
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = True
                mb_SQLIsAvailable = True

            Case "FNPXT" 'Pro Retail
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = False
                mb_SQLIsAvailable = True

            Case "CFQAF" 'Retail 10 Emps
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.Ten
                mb_Demo = False
                mb_SQLIsAvailable = True

            Case "MAODI" 'Retail 25 Emps
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.Twentyfive
                mb_Demo = False
                mb_SQLIsAvailable = True

            Case "MRUUY" 'Retail 50 Emps
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.Fifty
                mb_Demo = False
                mb_SQLIsAvailable = True

            Case "JDATZ" 'Retail 100 Emps
                me_Edition = cEnum.ProgramEdition.Enterprise
                me_EmLimit = cEnumB.EmployeeLimit.One_Hundred
                mb_Demo = False
                mb_SQLIsAvailable = True

            ' From here codes set Enterprise_SQL, the only edition granted Retail and the X_
            ' features; this group leaves mb_SQLIsAvailable False and the next sets it True.
            Case "BMVXO" 'Demo Single User
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = True
                mb_SQLIsAvailable = False

            Case "JCAAQ" 'Single User 1 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "VAPUK" 'Single User 10 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.Ten
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "UGORE" 'Single User 25 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.Twentyfive
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "BJWMW" 'Single User 50 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.Fifty
                mb_Demo = False
                mb_SQLIsAvailable = False

            Case "SYHKN" 'Single User 100 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.One_Hundred
                mb_Demo = False
                mb_SQLIsAvailable = False

            ' Same edition as the group above, now with mb_SQLIsAvailable True.
            Case "XIYKI" 'Demo Enterprise_SQL 1 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = True
                mb_SQLIsAvailable = True

            Case "LXNRT" 'Enterprise_SQL 1 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.One
                mb_Demo = False
                mb_SQLIsAvailable = True

            Case "RHTOL" 'Enterprise_SQL 10 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.Ten
                mb_Demo = False
                mb_SQLIsAvailable = True

            Case "CXAKK" 'Enterprise_SQL 25 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.Twentyfive
                mb_Demo = False
                mb_SQLIsAvailable = True

            Case "ECPXM" 'Enterprise_SQL 50 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.Fifty
                mb_Demo = False
                mb_SQLIsAvailable = True

            Case "RQJBV" 'Enterprise_SQL 100 Emp
                me_Edition = cEnum.ProgramEdition.Enterprise_SQL
                me_EmLimit = cEnumB.EmployeeLimit.One_Hundred
                mb_Demo = False
                mb_SQLIsAvailable = True

            ' Any other code, an empty one included, gives edition None and demo mode, which makes
            ' SetupComplete False and sends Feature to its Case Else results.
            Case Else
                me_Edition = cEnum.ProgramEdition.None
                me_EmLimit = cEnumB.EmployeeLimit.None
                mb_Demo = True
                mb_SQLIsAvailable = False

        End Select

    End Sub

    '   ***************************************************************

End Class
