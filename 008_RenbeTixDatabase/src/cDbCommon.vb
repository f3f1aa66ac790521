' Builds a database named N06, either as a Jet file copied from an embedded empty database or as a
' new SQL Server database, and fills it with its tables and starting rows. CreateJET and CreateSQL
' each make the empty store and then pass a connection string to InitializeCommonDatabase. That
' method runs one long series of CREATE TABLE statements on a single connection and calls each
' Fill routine right after the table it writes to. Parent tables are created before any table that
' references them, and each set of default rows goes in through a DataAdapter whose
' OleDbCommandBuilder writes the INSERT. Progress is reported by raising WayPoint with the running
' count in mi_Step, which restarts with each initialization and is also advanced by FillCkStyles.
' Results come back as CommonDataReturnCode values, whose many aliases let callers compare results
' under their own names.
Imports System.Data.OleDb
Imports RenbeTix.Check
Imports System.ComponentModel
Imports System.IO
Imports RenbeTix.Support
Imports System.Reflection
Imports System.Drawing
Imports System.Drawing.Printing

''' <summary>
''' The class holds one piece of state, mi_Step, so the WayPoint numbers belong to a single
''' instance. A caller that wants progress events must subscribe on the same instance it calls
''' CreateJET or CreateSQL on. The Shared Fill routines and SetStandardStub never touch mi_Step,
''' which is why only the instance methods raise events.
''' </summary>
Public Class cDbCommon

    ''' <summary>
    ''' The first eleven members take the values 0 through 10 in order, so OK is 0, DBAlreadyExists
    ''' is 4 and DeleteFailed is 10. Every later member except NotADatabase is an alias equal to one
    ''' of them, so a test such as result = Success is true exactly when the result is OK. Because
    ''' several names share one value, Enum.ToString on a result may print any of them, so compare
    ''' values rather than text.
    ''' </summary>
    Public Enum CommonDataReturnCode
        OK
        NoMdbFile
        NoCmnFile
        NoServer
        DBAlreadyExists
        DBNotInitialized
        CauseUnknown
        BadLogin
        NoAccess
        DBDoesNotExist
        DeleteFailed
        ' Names the setup program (015) compares these results and its own SQL copy and delete
        ' results with, each with the value of the result it stands for
        Success = OK
        TaskComplete = OK
        dbeNone = OK
        AlreadyExists = DBAlreadyExists
        DatabaseExists = DBAlreadyExists
        DatabaseAlreadyExists = DBAlreadyExists
        dbeExists = DBAlreadyExists
        DatabaseNotFound = DBDoesNotExist
        dbeGet = DBDoesNotExist
        DatabaseAccessDenied = NoAccess
        dbeNotEncrypted = NoAccess
        ''' <summary>
        ''' UserNotAuthorized and dbeDelete equal DeleteFailed, 10, not NoAccess, 8, so a caller
        ''' testing for either name gets the delete failure value.
        ''' </summary>
        UserNotAuthorized = DeleteFailed
        dbeDelete = DeleteFailed
        CriticalComponent = NoMdbFile
        Error_ = CauseUnknown
        ''' <summary>
        ''' NotADatabase is the only member given a new value, 11, one past DeleteFailed; nothing in
        ''' this class returns it.
        ''' </summary>
        NotADatabase = 11
        ' Names the main program (014) compares the results of CreateJET and CreateSQL with
        ExistingData = DBAlreadyExists
        YourVerIsOld = DBAlreadyExists
        MissingComponent = NoMdbFile
        CriticalComponentMissing = NoMdbFile
        UnableToCreate = NoCmnFile
        AccessDenied = NoAccess
        ServerUnavailable = NoServer
        InvalidSQLServer = NoServer
        InvalidSQLUserName = BadLogin
    End Enum
    ''' <summary>
    ''' Status values searched for in the company tables: dbeTrue an active record, dbeStatus one
    ''' the transfer wizard was told not to bring forward (saved as Blank).
    ''' </summary>
    Public Enum cSearchType
        dbeTrue = cEnum.Status.Active
        dbeStatus = cEnum.Status.Blank
    End Enum
    ''' <summary>
    ''' Running count sent with each WayPoint. InitializeCommonDatabase sets it to 0, so a second
    ''' initialization on the same instance starts the count again instead of continuing from the
    ''' last run.
    ''' </summary>
    Private mi_Step As Integer = 0
    ''' <summary>
    ''' Raised from the instance methods with the new value of mi_Step. A full successful run raises
    ''' it 28 times: 18 times in InitializeCommonDatabase, counting the raise just before the check
    ''' styles, and once after each of the ten styles saved in FillCkStyles. A listener can
    ''' therefore size a progress display to 28. A failed run stops raising at the step where it
    ''' failed.
    ''' </summary>
    Public Event WayPoint(ByVal ai_Data As Integer)

#Region " Create Db "

    ''' <summary>
    ''' Makes the Jet store as the file N06.cmn inside as_CommonFolder and then initializes it. It
    ''' never touches a file that is already there; it returns DBAlreadyExists instead. It returns
    ''' NoCmnFile when copying the embedded empty database produced no file, which is also the
    ''' result when the folder does not exist. Otherwise the result is whatever
    ''' InitializeCommonDatabase returns.
    ''' </summary>
    Public Function CreateJET(ByVal as_CommonFolder As String) As CommonDataReturnCode

        Dim ls_FileSpec As String
        Dim fi_One As FileInfo

        ' Trim throws on a Nothing argument, so callers must pass a string. An empty string passes
        ' the backslash loop untouched and leads to the path \N06.cmn.
        ls_FileSpec = as_CommonFolder.Trim

        '     Strip any trailing backslashes
        Do While Right(ls_FileSpec, 1) = "\"
            ls_FileSpec = Left(ls_FileSpec, ls_FileSpec.Length - 1)
        Loop

        ' The loop above removed every trailing backslash, so exactly one separator goes in here.
        ' For example, Data\\ becomes Data and then Data\N06.cmn, however many backslashes were
        ' typed.
        ls_FileSpec &= "\N06.cmn"
        fi_One = New FileInfo(ls_FileSpec)
        ' An existing N06.cmn is never overwritten or reinitialized; the caller gets
        ' DBAlreadyExists and the file is left as it was.
        If fi_One.Exists Then
            Return CommonDataReturnCode.DBAlreadyExists
        End If

        ' CreateEmptyDB reports nothing back and absorbs its own errors, so the only sign of
        ' success is the file appearing, which is checked next.
        CreateEmptyDB(ls_FileSpec)
        ' FileInfo caches what it read when Exists was first used, and at that point the file was
        ' absent. Without Refresh, the check below would still see False after a successful copy
        ' and return NoCmnFile.
        fi_One.Refresh()
        If fi_One.Exists Then
            ' The Jet 4.0 provider opens the copied file directly. A table or fill failure inside
            ' InitializeCommonDatabase comes back as DBNotInitialized and leaves the partly built
            ' file on disk, so a later CreateJET call on the same folder returns DBAlreadyExists.
            Dim ls_ConnectString As String = _
                    "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ls_FileSpec
            Return InitializeCommonDatabase(ls_ConnectString)
        Else
            Return CommonDataReturnCode.NoCmnFile
        End If

    End Function

    ''' <summary>
    ''' Creates the database N06 on the server named in ao_SQLSetup and then initializes it. It
    ''' first connects with no catalog to run CREATE DATABASE and closes that connection. It then
    ''' reuses the same connection text, with Initial Catalog=N06 added, for the table build. Only
    ''' OleDbException is handled here, by mapping its ErrorCode; any other exception passes on to
    ''' the caller.
    ''' </summary>
    Public Function CreateSQL(ByVal ao_SQLSetup As cSQLSetup) As CommonDataReturnCode

        Try

            Dim ls_CNN As String
            ' PasswordOption True selects Windows authentication through Integrated Security=SSPI
            ' and sends no user name or password. False sends ao_SQLSetup.UserName and Password
            ' instead.
            If ao_SQLSetup.PasswordOption Then
                ls_CNN = "Provider=SQLOLEDB.1;"
                ls_CNN &= "Persist Security Info=False;"
                ls_CNN &= "Integrated Security=SSPI;"
                ls_CNN &= "Persist Security Info=False;"
                ls_CNN &= "Data Source=" & ao_SQLSetup.ServerName
            Else
                ls_CNN = "Provider=SQLOLEDB.1;"
                ls_CNN &= "Persist Security Info=False;"
                ls_CNN &= "Persist Security Info=False;"
                ' Each value is wrapped in double quotes with any embedded double quote doubled. A
                ' password such as ab"c is sent as "ab""c", and a semicolon inside a quoted value
                ' cannot end it early.
                ls_CNN &= "User ID=""" & Replace(ao_SQLSetup.UserName, """", """""") & """;"
                ls_CNN &= "Password=""" & Replace(ao_SQLSetup.Password, """", """""") & """"
                ' Data Source comes last in both branches, so the catalog appended after the Using
                ' block follows it with its own leading semicolon.
                ls_CNN &= ";Data Source=" & ao_SQLSetup.ServerName
            End If

            '     Open
            Using lo_CNN As New OleDbConnection(ls_CNN)
                ' An unreachable server or a rejected login fails here with an OleDbException,
                ' which the Catch maps to NoServer or BadLogin by ErrorCode.
                lo_CNN.Open()

                Dim ls_Db As String
                Dim lo_Cmd As OleDbCommand
                ' If N06 already exists, the server raises an error that the Catch turns into
                ' DBAlreadyExists, so an existing SQL database is never reinitialized.
                ls_Db = "CREATE DATABASE N06"
                lo_Cmd = New OleDbCommand(ls_Db, lo_CNN)
                ' The Using block ends after this statement and closes the server-level connection
                ' before the catalog connection is opened.
                lo_Cmd.ExecuteNonQuery()
            End Using

            '     Open
            ls_CNN &= ";Initial Catalog=N06"
            ' InitializeCommonDatabase catches its own exceptions, so failures during the table
            ' build come back as DBNotInitialized rather than through the Catch below. In that
            ' case the N06 database created above remains on the server, and a repeated call then
            ' returns DBAlreadyExists.
            Return InitializeCommonDatabase(ls_CNN)

        Catch ex As OleDbException
            Dim lex_OLE As OleDbException = ex
            ' ErrorCode is the HRESULT carried by the exception. For example, a duplicate database
            ' arrives as -2147217900 and returns DBAlreadyExists, while any code not listed gives
            ' CauseUnknown.
            Select Case lex_OLE.ErrorCode
                Case -2147467259  '    No server
                    Return CommonDataReturnCode.NoServer
                Case -2147217900 '     Duplicate
                    Return CommonDataReturnCode.DBAlreadyExists
                Case -2147217843
                    Return CommonDataReturnCode.BadLogin
                Case Else
                    Return CommonDataReturnCode.CauseUnknown
            End Select
        End Try

    End Function

    ''' <summary>
    ''' Builds every table on one connection opened from ps_ConnectionString. Each table named in a
    ''' REFERENCES clause is created before the table that points at it, and each Fill routine runs
    ''' right after the table it fills. The same DDL text goes to Jet and to SQL Server, so any
    ''' column type added here must be accepted by both providers. Any exception stops the build at
    ''' that step, closes an open connection, shows the exception text and returns DBNotInitialized;
    ''' tables made before the failure stay.
    ''' </summary>
    Private Function InitializeCommonDatabase(ByVal ps_ConnectionString As String) As CommonDataReturnCode

        Dim lo_CNN As OleDbConnection
        Dim lo_Cmd As OleDbCommand

        lo_CNN = New OleDbConnection(ps_ConnectionString)
        Try
            ' Resetting here makes every initialization start its WayPoint count at 1, even on an
            ' instance that has already run one.
            mi_Step = 0
            ' A connection that cannot be opened also lands in the Catch below and returns
            ' DBNotInitialized. Nothing has been created at that point.
            lo_CNN.Open()

            '     ASETTING
            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = lo_CNN
            Dim ls_SQL As String
            ' aSetting is created before the first WayPoint is raised, so step 1 marks the setting
            ' rows that follow rather than this table. The brackets make both providers read
            ' Section, Key and Value as column names.
            ls_SQL = "CREATE TABLE aSetting (Id            INT IDENTITY PRIMARY KEY, " & _
                        "[Section]      VARCHAR(30), " & _
                        "[Key]          VARCHAR(30), " & _
                        "[Value]        VARCHAR(255))"
            lo_Cmd.CommandText = ls_SQL
            lo_Cmd.ExecuteNonQuery()

            '     VERSION
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)

            ' Two setting rows go in under section Program. Authorization gets the text 1, because
            ' the integer is concatenated into the quoted literal. GUID gets a freshly generated
            ' Guid, so each database gets its own identifier even when built from the same empty
            ' file.
            lo_Cmd.CommandText = "INSERT INTO aSetting ([Section], [Key], [Value]) VALUES ('Program', 'Authorization', '" & 1 & "')"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "INSERT INTO aSetting ([Section], [Key], [Value]) VALUES ('Program', 'GUID', '" & System.Guid.NewGuid.ToString & "')"
            lo_Cmd.ExecuteNonQuery()

            '     ACOMPANY
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)

            ' aPermissions later references aCompany's Id, so this table must exist first.
            ' IdDDOriginator is a plain INT with no REFERENCES clause, so the database enforces
            ' nothing about its value.
            ls_SQL = "CREATE TABLE aCompany "
            ls_SQL &= "(Id             INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "ListPosition    INT, "
            ls_SQL &= "Status          INT, "
            ls_SQL &= "Name            VARCHAR(80), "
            ls_SQL &= "UseEmGroups     BIT, "
            ls_SQL &= "UseRcGroups     BIT, "
            ls_SQL &= "IdDDOriginator  INT, "
            ls_SQL &= "DDInclude       BIT, "
            ls_SQL &= "MMInclude       BIT, "
            ls_SQL &= "FileSpec        VARCHAR(255), "
            ls_SQL &= "OldFileSpec     VARCHAR(255), "
            ls_SQL &= "AddedThisYear   BIT, "
            ls_SQL &= "Compact         BIT)"
            lo_Cmd = New OleDbCommand(ls_SQL, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            '     AUSER
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)

            ' aUser must match the column list of the root-user INSERT below, and aPermissions
            ' references its Id. LastFour0 to LastFour3 are four separate INT columns, all set to
            ' 0 for the root user.
            ls_SQL = "CREATE TABLE aUser "
            ls_SQL &= "(Id              INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "ListPosition     INT, "
            ls_SQL &= "LastName         VARCHAR(30), "
            ls_SQL &= "FirstName        VARCHAR(30), "
            ls_SQL &= "MiddleName       VARCHAR(30), "
            ls_SQL &= "LogonName        VARCHAR(30), "
            ls_SQL &= "Flags            CHAR(5), "
            ls_SQL &= "Status           INT, "
            ls_SQL &= "RecordType       INT, "
            ls_SQL &= "ControlText      VARCHAR(16), "
            ls_SQL &= "DateLogon        SMALLDATETIME, "
            ls_SQL &= "PrinterName      VARCHAR(80), "
            ls_SQL &= "PaperSource      INT, "
            ls_SQL &= "PaperSourceName  VARCHAR(40), "

            ls_SQL &= "LastFour0        INT, "
            ls_SQL &= "LastFour1        INT, "
            ls_SQL &= "LastFour2        INT, "
            ls_SQL &= "LastFour3        INT)"

            lo_Cmd = New OleDbCommand(ls_SQL, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            '     Create root
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)

            ' The default PrinterSettings constructor starts with the machine's default printer.
            ' The root user is therefore created pointing at the default printer of the machine
            ' that runs the setup.
            Dim ls_PrinterName As String = New PrinterSettings().PrinterName
            ' The name goes through cGen.DblApostrophe before it is placed between the single
            ' quotes of the VALUES list below.
            ls_PrinterName = cGen.DblApostrophe(ls_PrinterName)

            ' The fifteen columns listed here pair by position with the fifteen values appended
            ' after VALUES. Adding a column means adding its value at the same place in that list.
            ls_SQL = "INSERT INTO aUser "
            ls_SQL &= "(ListPosition, "
            ls_SQL &= "LastName, "
            ls_SQL &= "LogonName, "
            ls_SQL &= "Flags, "
            ls_SQL &= "Status, "
            ls_SQL &= "RecordType, "
            ls_SQL &= "ControlText, "
            ls_SQL &= "DateLogon, "
            ls_SQL &= "PrinterName, "
            ls_SQL &= "PaperSource, "
            ls_SQL &= "PaperSourceName, "
            ls_SQL &= "LastFour0, "
            ls_SQL &= "LastFour1, "
            ls_SQL &= "LastFour2, "
            ls_SQL &= "LastFour3) "

            ls_SQL &= "VALUES ("
            ' ListPosition 0 puts the root user first, and LastName and LogonName both get
            ' Administrator. FirstName and MiddleName are not listed, so they are stored as NULL.
            ls_SQL &= "0, "
            ls_SQL &= "'Administrator', "

            ls_SQL &= "'Administrator', "

            '   Change here to adjust for next permission
            Dim ls_Flags As String = "FFFFF"
            ls_Flags = cGen.BitSet(ls_Flags, 1) '  Check Company Onwership
            ls_Flags = cGen.BitSet(ls_Flags, 2) '  Update Company Status
            ls_Flags = cGen.BitSet(ls_Flags, 3) '  Access User Access
            ls_Flags = cGen.BitSet(ls_Flags, 4) '  Update User Permissions
            ls_Flags = cGen.BitSet(ls_Flags, 5) '  Set Year End Statuses
            ls_Flags = cGen.BitSet(ls_Flags, 6) '  Delete Companies
            ls_Flags = cGen.BitSet(ls_Flags, 7) '  Bypass Locks
            ls_Flags = cGen.BitReset(ls_Flags, 8) '  Flag Application Lock
            ls_Flags = cGen.BitSet(ls_Flags, 10)
            ls_Flags = cGen.BitSet(ls_Flags, 11)

            ls_Flags = cGen.BitReset(ls_Flags, 12) '  Access SQL Server

            ls_SQL &= "'" & ls_Flags & "', "

            ' Status and RecordType are appended as bare numerals, 1 and 2, because both columns
            ' are INT and must not be quoted.
            ls_SQL &= 1 & ", "
            ls_SQL &= 2 & ", "
            ' ControlText stores the output of cGenB.EncryptString inside single quotes. The
            ' column is VARCHAR(16), so that output has to fit in 16 characters.
            ls_SQL &= "'" & cGenB.EncryptString("Password") & "', "
            ' The date is passed as a parameter, so the database reads no culture-specific text.
            ls_SQL &= "?, "
            ls_SQL &= "'" & ls_PrinterName & "', "
            ls_SQL &= "0, "
            ls_SQL &= "'Auto Select', "

            ls_SQL &= "0, "
            ls_SQL &= "0, "
            ls_SQL &= "0, "
            ls_SQL &= "0)"

            lo_Cmd = New OleDbCommand(ls_SQL, lo_CNN)
            ' OLE DB binds parameters by position, not by name, so the single ? placeholder
            ' receives this value. Adding a second ? earlier in the statement would require adding
            ' its parameter before this one. Now() gives local time, and a SMALLDATETIME column on
            ' SQL Server keeps it only to the minute.
            lo_Cmd.Parameters.Add("?", OleDbType.Date).Value = Now()
            lo_Cmd.ExecuteNonQuery()

            '     aPermissions
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)

            ' aPermissions links a company to a user with a 64-character flag string. ON DELETE
            ' CASCADE makes deleting an aCompany or aUser row remove its permission rows too,
            ' which is why this table comes after both parents.
            ls_SQL = "CREATE TABLE aPermissions "
            ls_SQL &= "(ID            INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "IdCompany      INT REFERENCES aCompany(Id) ON DELETE CASCADE, "
            ls_SQL &= "IdUser         INT REFERENCES aUser(Id) ON DELETE CASCADE, "
            ls_SQL &= "Flags          CHAR(64))"
            lo_Cmd = New OleDbCommand(ls_SQL, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            '     aDDOriginator
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)

            ' No default row is written for aDDOriginator. Its narrow VARCHAR widths, such as 9
            ' for the ACH columns and 23 for the names, set the longest values any later insert
            ' can hold.
            ls_SQL = "CREATE TABLE aDDOriginator "
            ls_SQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "SId                 INT, "
            ls_SQL &= "Status              TINYINT, "
            ls_SQL &= "OriginatorName      VARCHAR(23), "
            ls_SQL &= "OriginatorACH       VARCHAR(9), "
            ls_SQL &= "OriginatorFEIN      VARCHAR(10), "
            ls_SQL &= "OriginatorOption    TINYINT, "
            ls_SQL &= "DestinationName     VARCHAR(23), "
            ls_SQL &= "DestinationACH      VARCHAR(9), "
            ls_SQL &= "DDFileSpec          VARCHAR(255), "
            ls_SQL &= "IdModifier          VARCHAR(2), "
            ls_SQL &= "IncludePayroll      BIT, "
            ls_SQL &= "IncludeDeposit      BIT, "
            ls_SQL &= "IncludePayment      BIT, "
            ls_SQL &= "IncludeForm1099MISC BIT, "
            ls_SQL &= "IncludeForm1099DIV  BIT, "
            ls_SQL &= "IncludeForm1099INT  BIT, "
            ls_SQL &= "IncludeForm1099R    BIT, "
            ls_SQL &= "ExcludeProcessed    BIT, "
            ls_SQL &= "UseHeaderFile       BIT, "
            ls_SQL &= "HeaderFileSpec      VARCHAR(255))"
            lo_Cmd = New OleDbCommand(ls_SQL, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            '     aCkStyle
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ' aCkStyle, aCkBlock and aCkElement form a chain: an element row references its block,
            ' and a block row references its style, each with ON DELETE CASCADE. Deleting one
            ' style row therefore removes all of its blocks and their elements. The three tables
            ' stay empty until FillCkStyles runs at the end.
            ls_SQL = "CREATE Table aCkStyle "
            ls_SQL &= "(Id             INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "Anchor          INT, "
            ls_SQL &= "Title           VARCHAR(30), "
            ls_SQL &= "RecordType      INT, "
            ls_SQL &= "SStyle          VARCHAR(5), "
            ls_SQL &= "Slot0           INT, "
            ls_SQL &= "Slot1           INT, "
            ls_SQL &= "Slot2           INT, "
            ls_SQL &= "IsMICR          BIT, "
            ls_SQL &= "HasMessage      BIT)"
            lo_Cmd = New OleDbCommand(ls_SQL, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            '     aCkBlock
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ls_SQL = "CREATE TAble aCkBlock "
            ls_SQL &= "(Id             INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "IdCkStyle       INT REFERENCES aCkStyle(Id) ON DELETE CASCADE, "
            ls_SQL &= "Identifier      TINYINT, "
            ls_SQL &= "Slot            INT)"
            lo_Cmd = New OleDbCommand(ls_SQL, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            '     aCkElement
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ls_SQL = "CREATE Table aCkElement "
            ls_SQL &= "(Id             INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "IdCkBlock       INT REFERENCES aCkBlock(Id) ON DELETE CASCADE, "
            ls_SQL &= "Identifier      INT, "
            ls_SQL &= "XPosition       INT, "
            ls_SQL &= "YPosition       INT)"
            lo_Cmd = New OleDbCommand(ls_SQL, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            '     aRpController
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ' The default row written by FillRpController sets every column except Id. A column
            ' added here therefore needs a value there too, or it is NULL in that row.
            ls_SQL = "CREATE TABLE aRpController "
            ls_SQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "Identifier          INT, "
            ls_SQL &= "State               CHAR(2), "
            ls_SQL &= "IdRef               INT, "
            ls_SQL &= "Title               VARCHAR(30), "
            ls_SQL &= "ButtonText          VARCHAR(14), "
            ls_SQL &= "TitleFontName       VARCHAR(20), "
            ls_SQL &= "TitleFontSize       INT, "
            ls_SQL &= "TitleFontStyle      INT, "
            ls_SQL &= "HeadingFontName     VARCHAR(20), "
            ls_SQL &= "HeadingFontSize     INT, "
            ls_SQL &= "HeadingFontStyle    INT, "
            ls_SQL &= "BodyFontName        VARCHAR(20), "
            ls_SQL &= "BodyFontSize        INT, "
            ls_SQL &= "BodyFontStyle       INT, "
            ls_SQL &= "PaperSizeKind       INT, "
            ls_SQL &= "PaperSourceKind     INT, "
            ls_SQL &= "PaperSourceName     VARCHAR(20), "
            ls_SQL &= "Landscape           BIT, "
            ls_SQL &= "LinesPerRow         TINYINT, "
            ls_SQL &= "ColumnsPerPage      TINYINT, "
            ls_SQL &= "Copies              INT, "
            ls_SQL &= "DateStamp           BIT, "
            ls_SQL &= "PrintPageNumber     BIT, "
            ls_SQL &= "FormOption          INT, "
            ls_SQL &= "FormOptionCont      BIT, "
            ls_SQL &= "PagePause           BIT, "
            ls_SQL &= "UpDownOffset        INT, "
            ls_SQL &= "LeftRightOffset     INT, "
            ls_SQL &= "LeftMargin          INT, "
            ls_SQL &= "TopMargin           INT, "
            ls_SQL &= "RightMargin         INT, "
            ls_SQL &= "BottomMargin        INT, "
            ls_SQL &= "MiscIntA            INT, "
            ls_SQL &= "MiscIntB            INT, "
            ls_SQL &= "MiscIntC            INT, "
            ls_SQL &= "MiscIntD            INT)"
            ' lo_Cmd is still the command from the aCkElement step and is bound to lo_CNN, so
            ' changing CommandText is enough to run the next statement on the same connection.
            lo_Cmd.CommandText = ls_SQL
            lo_Cmd.ExecuteNonQuery()

            ' The table must exist before this call, because the adapter inside reads its columns
            ' with SELECT *.
            FillRpController(lo_CNN)

            '     aRpItem
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ' The SMALLINT and TINYINT columns bound what FillRpItem and later writes can store.
            ' RpIdentifier 2001 fits SMALLINT, whose top is 32767, and Family and LinNumber must
            ' stay within TINYINT's range of 0 to 255.
            ls_SQL = "CREATE TABLE aRpItem "
            ls_SQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "RpIdentifier      SMALLINT, "
            ls_SQL &= "Family            TINYINT, "
            ls_SQL &= "IdItem            SMALLINT, "
            ls_SQL &= "LinNumber         TINYINT, "
            ls_SQL &= "ColNumber         SMALLINT)"
            lo_Cmd.CommandText = ls_SQL
            lo_Cmd.ExecuteNonQuery()

            FillRpItem(lo_CNN)

            '     aMasterBillItem
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ' Title and KeyWord are both VARCHAR(166), and FillMastBilItm copies each Title into
            ' KeyWord, so every default pair is identical. Rate, Amount and FixedCount keep 6, 2
            ' and 4 decimal places respectively.
            ls_SQL = "CREATE TABLE aMasterBillItem "
            ls_SQL &= "(Id             INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "Title           VARCHAR(166), "
            ls_SQL &= "KeyWord         VARCHAR(166), "
            ls_SQL &= "ListPosition    INT, "
            ls_SQL &= "Status          TINYINT, "
            ls_SQL &= "Calc            INT, "
            ls_SQL &= "Rate            DECIMAL(12,6), "
            ls_SQL &= "Amount          DECIMAL(12,2), "
            ls_SQL &= "FixedCount      DECIMAL(12,4), "
            ls_SQL &= "UseFixedAmt     BIT, "
            ls_SQL &= "PrintZero       BIT, "
            ls_SQL &= "PrintCount      BIT, "
            ls_SQL &= "PrintRate       BIT, "
            ls_SQL &= "ApplyNeg        BIT, "
            ls_SQL &= "EditTitle       BIT, "
            ls_SQL &= "NoEffectTtl     BIT) "
            lo_Cmd.CommandText = ls_SQL
            lo_Cmd.ExecuteNonQuery()

            ' The master rows must be inserted before FillDefInvSetup runs, because each
            ' aDefInvItmSetup row references an aMasterBillItem Id.
            FillMastBilItm(lo_CNN)

            '     aDefInvItmSetup
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ' aDefInvItmSetup repeats most aMasterBillItem columns but has no Title or Status.
            ' IdMaster points at a master row, and deleting that row deletes the setup rows that
            ' reference it.
            ls_SQL = "CREATE TABLE aDefInvItmSetup "
            ls_SQL &= "(Id             INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "IdMaster        INT REFERENCES aMasterBillItem(Id) ON DELETE CASCADE, "
            ls_SQL &= "KeyWord         VARCHAR(166), "
            ls_SQL &= "ListPosition    INT, "
            ls_SQL &= "Calc            INT, "
            ls_SQL &= "Rate            DECIMAL(12,6), "
            ls_SQL &= "Amount          DECIMAL(12,2), "
            ls_SQL &= "FixedCount      DECIMAL(12,4), "
            ls_SQL &= "UseFixedAmt     BIT, "
            ls_SQL &= "PrintZero       BIT, "
            ls_SQL &= "PrintCount      BIT, "
            ls_SQL &= "PrintRate       BIT, "
            ls_SQL &= "ApplyNeg        BIT, "
            ls_SQL &= "EditTitle       BIT, "
            ls_SQL &= "NoEffectTtl     BIT) "
            lo_Cmd.CommandText = ls_SQL
            lo_Cmd.ExecuteNonQuery()

            FillDefInvSetup(lo_CNN)

            '     aInvOpt
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ' aInvOpt keeps invoice options, service bureau details and logo settings together in
            ' one wide row. LogoEmbed is an IMAGE column that FillInvOpt leaves NULL.
            ls_SQL = "CREATE TABLE aInvOpt "
            ls_SQL &= "(Id                   INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "CoStatus              INT, "
            ls_SQL &= "IncludeMemo           BIT, "
            ls_SQL &= "InvMemo               VARCHAR(255), "
            ls_SQL &= "InvMemoOpt            INT, "
            ls_SQL &= "IncludeTerms          BIT, "
            ls_SQL &= "InvTerms              VARCHAR(255), "
            ls_SQL &= "InvTermsOpt           INT, "
            ls_SQL &= "EMailAddress1         VARCHAR(255), "
            ls_SQL &= "EMailAddress2         VARCHAR(255), "
            ls_SQL &= "IncCoEmail            BIT, "
            ls_SQL &= "DPDSymbol             VARCHAR(1) , "
            ls_SQL &= "ClientName            VARCHAR(166), "
            ls_SQL &= "ClientNumber          VARCHAR(80), "
            ls_SQL &= "CltStreet1            VARCHAR(255), "
            ls_SQL &= "CltStreet2            VARCHAR(255), "
            ls_SQL &= "CltCity               VARCHAR(80), "
            ls_SQL &= "CltState              VARCHAR(20), "
            ls_SQL &= "CltPostalcode         VARCHAR(20), "
            ls_SQL &= "ReminderNote          VARCHAR(255), "
            ls_SQL &= "DPDNote               VARCHAR(90), "
            ls_SQL &= "TrnNoteDate           DATETIME, "
            ls_SQL &= "EHFile                VARCHAR(255), "
            ls_SQL &= "InvSort               INT, "
            ls_SQL &= "BalForwardId          INT, "
            ls_SQL &= "CompanyNumber         VARCHAR(80), "
            ls_SQL &= "SurSymbol             VARCHAR(1), "
            ls_SQL &= "ESubject              INT, "
            ls_SQL &= "ESubMsg               VARCHAR(166), "
            ls_SQL &= "GlbNumUse             INT, "
            ls_SQL &= "UseLSuffix            BIT, "
            ls_SQL &= "UseSerBur             BIT, "
            ls_SQL &= "UseDPD                BIT, "
            ls_SQL &= "UseEHFile             BIT, "
            ls_SQL &= "PrintCoNum            BIT, "
            ls_SQL &= "PrintBasic            BIT, "
            ls_SQL &= "PrintAlterInfo        BIT, "
            ls_SQL &= "ROModInv              BIT, "
            ls_SQL &= "ROPreQty              BIT, "
            ls_SQL &= "ROInvDate             BIT, "
            ls_SQL &= "ROInvGrid             BIT, "
            ls_SQL &= "ROInvNum              BIT, "
            ls_SQL &= "ROTermsMemo           BIT, "
            ls_SQL &= "OntheFly              BIT, "
            ls_SQL &= "RFCount               BIT, "
            ls_SQL &= "AlwaysDefOpt          BIT, "
            ls_SQL &= "AlwaysDefItm          BIT, "
            ls_SQL &= "UseMasterOnly         BIT, "
            ls_SQL &= "MastBillSortABC       BIT, "
            ls_SQL &= "InvDateHead           VARCHAR(20), "
            ls_SQL &= "InvNoHead             VARCHAR(20), "
            ls_SQL &= "AcctNo                VARCHAR(20), "
            ls_SQL &= "ClientHead            VARCHAR(30), "
            ls_SQL &= "CompanyHead           VARCHAR(30), "
            ls_SQL &= "ReportTitle           VARCHAR(20), "
            ls_SQL &= "GlbInvNum             VARCHAR(80), "
            ls_SQL &= "GlbLastSuffix         VARCHAR(80), "

            '     Service Bureau
            ls_SQL &= "SerBurName            VARCHAR(166), "
            ls_SQL &= "Street1               VARCHAR(255), "
            ls_SQL &= "Street2               VARCHAR(255), "
            ls_SQL &= "City                  VARCHAR(80), "
            ls_SQL &= "State                 VARCHAR(20),  "
            ls_SQL &= "PostalCode            VARCHAR(20), "
            ls_SQL &= "Phone                 VARCHAR(25), "
            ls_SQL &= "Fax                   VARCHAR(25), "
            ls_SQL &= "EMailAddress          VARCHAR(166), "
            ls_SQL &= "FromEMail             VARCHAR(166), "
            ls_SQL &= "Internet              VARCHAR(166), "

            '     Logo
            ls_SQL &= "LogoPath              VARCHAR(255), "
            ls_SQL &= "LogoEmbed             IMAGE, "
            ls_SQL &= "StoreLogo             BIT, "
            ls_SQL &= "UseLogo               BIT, "
            ls_SQL &= "UseLogoDefPos         BIT, "
            ls_SQL &= "LogoPosX              INT, "
            ls_SQL &= "LogoPosY              INT, "
            ls_SQL &= "PrintSerBurInfo       BIT) "

            lo_Cmd.CommandText = ls_SQL
            lo_Cmd.ExecuteNonQuery()

            ' FillInvOpt writes one row. Its errors are shown and absorbed, so the build continues
            ' even if that row was not written.
            FillInvOpt(lo_CNN)

            '     aGlobalNum
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ' aGlobalNum is created empty. CoId and InvId are plain INT columns with no REFERENCES
            ' clause, so no cascade or check applies to them.
            ls_SQL = "CREATE TABLE aGlobalNum "
            ls_SQL &= "(Id                  INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "GlobalNum            VARCHAR(240), "
            ls_SQL &= "InvoiceDate          DATETIME, "
            ls_SQL &= "InvNumeric           INT, "
            ls_SQL &= "InvId                INT, "
            ls_SQL &= "Status               TINYINT, "
            ls_SQL &= "InvTotal             DECIMAL(12,2), "
            ls_SQL &= "CoId                 INT, "
            ls_SQL &= "CoName               VARCHAR(166)) "

            lo_Cmd.CommandText = ls_SQL
            lo_Cmd.ExecuteNonQuery()

            '     aStackSet
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ' aStackSet and aStackSetItem are created empty. Items reference a set with ON DELETE
            ' CASCADE, so deleting a set deletes its items. IdCo and IdCoStack are unchecked INT
            ' values.
            ls_SQL = "CREATE TABLE aStackSet "
            ls_SQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "ListPosition        INT, "
            ls_SQL &= "Name                VARCHAR(25), "
            ls_SQL &= "SortAlpha           BIT, "
            ls_SQL &= "Period              TINYINT)"

            lo_Cmd = New OleDbCommand(ls_SQL, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            '     aStackSetItem
            mi_Step += 1
            RaiseEvent WayPoint(mi_Step)
            ls_SQL = "CREATE TABLE aStackSetItem "
            ls_SQL &= "(Id                 INT IDENTITY PRIMARY Key, "
            ls_SQL &= "ListPosition        INT, "
            ls_SQL &= "IdStackSet          INT REFERENCES aStackSet(Id) ON DELETE CASCADE, "
            ls_SQL &= "IdCo                INT, "
            ls_SQL &= "IdCoStack           INT, "
            ls_SQL &= "CoStackName         VARCHAR(25))"

            lo_Cmd = New OleDbCommand(ls_SQL, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            '     Increment to include check style creation
            mi_Step += 1
            ' This step is raised before any check style is written. FillCkStyles then raises one
            ' more after each saved style, taking the count from 18 to 28.
            RaiseEvent WayPoint(mi_Step)

            ' The connection is closed here and passed to FillCkStyles in that state, so each
            ' cCkStyle.Save call receives a closed connection.
            lo_CNN.Close()

            FillCkStyles(lo_CNN)

            ' The CType to Component reaches the same Dispose that OleDbConnection exposes,
            ' releasing the connection after the check styles are saved.
            CType(lo_CNN, Component).Dispose()
            lo_CNN = Nothing

            ' OK is returned whenever no exception reaches this method's Catch. FillMastBilItm,
            ' FillDefInvItmSetup and FillInvOpt show their own errors and return normally, so a
            ' failure in them still ends here.
            Return CommonDataReturnCode.OK

        Catch ex As Exception
            Dim le_Ex As Exception = ex

            ' State 0 is ConnectionState.Closed, so the connection is closed only when the failure
            ' left it open, such as a failed CREATE. If Open itself failed, there is nothing to
            ' close.
            If lo_CNN.State <> 0 Then lo_CNN.Close()
            lo_CNN = Nothing

            ' The full exception text, including its stack trace, is shown to the user. The caller
            ' receives only DBNotInitialized, with no detail of what failed.
            MsgBox(le_Ex.ToString)
            Return CommonDataReturnCode.DBNotInitialized

        End Try

    End Function

    ''' <summary>
    ''' Inserts the single default report-controller row. The adapter's SELECT * fills lio_Table
    ''' with the table's columns and, on a new database, no rows. The row is built in that table,
    ''' and Update sends it as an INSERT written by lio_CB. Id is the only column not given a value
    ''' and is left to the database's identity.
    ''' </summary>
    Private Sub FillRpController(ByRef ao_CNN As OleDbConnection)

        Dim lio_DataAdapt As New OleDbDataAdapter
        lio_DataAdapt.SelectCommand = New OleDbCommand("SELECT * FROM aRpController", ao_CNN)
        ' lio_CB is never read, but creating it attaches it to lio_DataAdapt, which is what lets
        ' Update generate the INSERT. Without this line, Update throws because the adapter has no
        ' InsertCommand.
        Dim lio_CB As New OleDbCommandBuilder(lio_DataAdapt)

        Dim lio_Table As New DataTable
        lio_DataAdapt.Fill(lio_Table)

        Dim lio_Row As DataRow
        lio_Row = lio_Table.NewRow

        ' Enum values such as this one and PaperKind.Letter are converted by the DataRow to the
        ' INT column type on assignment, so the underlying integer is what gets stored.
        lio_Row("Identifier") = cEnumR.RpIdentifier.NameAddress
        lio_Row("State") = "**"
        lio_Row("IdRef") = 0
        lio_Row("Title") = ""
        lio_Row("ButtonText") = ""
        lio_Row("TitleFontName") = "Arial"
        lio_Row("TitleFontSize") = 12
        ' Font styles are stored as the integer of System.Drawing.FontStyle, so Bold is 1 and
        ' Regular is 0. A reader can cast the INT back to FontStyle.
        lio_Row("TitleFontStyle") = CInt(FontStyle.Bold)
        lio_Row("HeadingFontName") = "Arial"
        lio_Row("HeadingFontSize") = 10
        lio_Row("HeadingFontStyle") = CInt(FontStyle.Bold)
        lio_Row("BodyFontName") = "Arial"
        lio_Row("BodyFontSize") = 10
        lio_Row("BodyFontStyle") = CInt(FontStyle.Regular)
        ' PaperKind.Letter is 1 in System.Drawing.Printing. It and PaperSourceKind.FormSource are
        ' stored as their integer values.
        lio_Row("PaperSizeKind") = PaperKind.Letter
        lio_Row("PaperSourceKind") = CInt(PaperSourceKind.FormSource)
        lio_Row("PaperSourceName") = ""
        ' BIT columns here get 0 and 1 instead of False and True. The DataRow converts both to the
        ' Boolean column type.
        lio_Row("Landscape") = 0
        lio_Row("LinesPerRow") = 1
        lio_Row("ColumnsPerPage") = 6
        lio_Row("Copies") = 1
        lio_Row("DateStamp") = 0
        lio_Row("PrintPageNumber") = 1
        ' The cast leaves the value at 0. FormOption stores the RpFormOption member whose value is
        ' 0.
        lio_Row("FormOption") = CType(0, cEnumB.RpFormOption)
        lio_Row("FormOptionCont") = 0
        lio_Row("PagePause") = 0
        lio_Row("UpDownOffset") = 0
        lio_Row("LeftRightOffset") = 0
        lio_Row("LeftMargin") = 75
        lio_Row("TopMargin") = 25
        lio_Row("RightMargin") = 25
        lio_Row("BottomMargin") = 25
        lio_Row("MiscIntA") = 0
        lio_Row("MiscIntB") = 0
        lio_Row("MiscIntC") = 0
        lio_Row("MiscIntD") = 0

        lio_Table.Rows.Add(lio_Row)
        ' InitializeCommonDatabase calls this while the connection is open. Fill and Update would
        ' also open and close a closed connection on their own.
        lio_DataAdapt.Update(lio_Table)
    End Sub

    ''' <summary>
    ''' Writes two aRpItem rows in one Update, using the same adapter and command-builder pattern as
    ''' FillRpController. Both rows share RpIdentifier 2001 and LinNumber 0; they differ in
    ''' ColNumber (1 then 2), Family and IdItem. Unlike the other Fill routines it has no Try, so an
    ''' error here reaches InitializeCommonDatabase's Catch and produces DBNotInitialized.
    ''' </summary>
    Private Sub FillRpItem(ByVal ao_CNN As OleDbConnection)

        Dim lio_Command As New OleDbCommand
        lio_Command.Connection = ao_CNN
        lio_Command.CommandText = "SELECT * FROM aRpItem"

        Dim lio_DataAdapt As New OleDbDataAdapter
        lio_DataAdapt.SelectCommand = lio_Command

        Dim lio_CB As New OleDbCommandBuilder(lio_DataAdapt)

        Dim lio_Table As New DataTable
        lio_DataAdapt.Fill(lio_Table)

        Dim lio_Row As DataRow
        lio_Row = lio_Table.NewRow

        ' Each number is cast to its enum type and then stored as that same number, so 2001, 12
        ' and 2 are written unchanged.
        lio_Row("RpIdentifier") = CType(2001, cEnumR.RpIdentifier)
        lio_Row("Family") = CType(12, cEnumB.RpItemFamily)
        lio_Row("IdItem") = CType(2, cEnumB.RpManagementItem)
        lio_Row("LinNumber") = 0
        lio_Row("ColNumber") = 1
        lio_Table.Rows.Add(lio_Row)

        lio_Row = lio_Table.NewRow
        lio_Row("RpIdentifier") = CType(2001, cEnumR.RpIdentifier)
        lio_Row("Family") = CType(13, cEnumB.RpItemFamily)
        lio_Row("IdItem") = CType(1, cEnumB.RpLabelItem)
        lio_Row("LinNumber") = 0
        lio_Row("ColNumber") = 2
        lio_Table.Rows.Add(lio_Row)

        lio_DataAdapt.Update(lio_Table)

    End Sub

    ''' <summary>
    ''' Writes the nineteen default master billing items, ListPosition 0 through 18, in one Update.
    ''' On a fresh table whose identity starts at 1, they receive Ids 1 to 19 in the order added, so
    ''' position n gets Id n + 1. FillDefInvSetup depends on those Ids, including the literal 14 for
    ''' the blank line at position 13. Any exception is shown and the Sub returns.
    ''' </summary>
    Private Shared Sub FillMastBilItm(ByRef ao_CNN As OleDbConnection)
        Try

            '   Initializes master billing items
            Dim lio_DataAdapt As New OleDbDataAdapter
            lio_DataAdapt.SelectCommand = New OleDbCommand("SELECT * FROM aMasterBillItem", ao_CNN)

            Dim lio_CB As New OleDbCommandBuilder(lio_DataAdapt)

            Dim lio_Table As New DataTable
            lio_DataAdapt.Fill(lio_Table)

            Dim lio_Row As DataRow
            lio_Row = lio_Table.NewRow

            '   Master Billing File
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Period Covered: "
            ' KeyWord gets the Title value already stored in this row, so each default Title and
            ' KeyWord pair is identical.
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 0
            lio_Row("Status") = cEnum.Status.Active
            ' Calc stores a cEnumB.InvCalc value, and some values are shared. BBF serves both
            ' Balance Brought Forward and Unadjusted Previous Invoice Balance, and GeneralCredit
            ' serves both Credit and Payment Received.
            lio_Row("Calc") = cEnumB.InvCalc.MemoOnly
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            ' PrintZero is True on eight rows: the three period lines, the blank line, and
            ' positions 15 to 18. Balance Brought Forward at position 3 has it False.
            lio_Row("PrintZero") = True
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = False
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = False

            lio_Table.Rows.Add(lio_Row)

            '   FROM Date
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Period Beginning: "
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 1
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.DateFrom
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = True
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = False
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = False

            lio_Table.Rows.Add(lio_Row)

            '  To Date
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Period Ending:  "
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 2
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.DateTo
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = True
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = False
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = False

            lio_Table.Rows.Add(lio_Row)

            '   Balance Brought Forward
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Balance Brought Forward"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 3
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.BBF
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = False
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = False

            lio_Table.Rows.Add(lio_Row)

            '   Hourly Rate
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Hourly Rate"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 4
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.ConstHrRate
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            ' PrintCount and PrintRate are both True on positions 4 and 6 to 11, the hourly rate,
            ' payroll and Form 1099 rows. Every other row leaves both False.
            lio_Row("PrintCount") = True
            lio_Row("PrintRate") = True
            lio_Row("ApplyNeg") = False
            lio_Row("NoEffectTtl") = False
            lio_Row("EditTitle") = False

            lio_Table.Rows.Add(lio_Row)

            '   Basic Service
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Basic Service"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 5
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.BasicService
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = False
            lio_Row("NoEffectTtl") = False
            lio_Row("EditTitle") = False

            lio_Table.Rows.Add(lio_Row)

            '     Payroll
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Payroll Records Processed"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 6
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.PayrollRecordsProcessed
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            lio_Row("PrintCount") = True
            lio_Row("PrintRate") = True
            lio_Row("ApplyNeg") = False
            lio_Row("NoEffectTtl") = False
            lio_Row("EditTitle") = False

            lio_Table.Rows.Add(lio_Row)

            '     Payroll Checks Printed
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Payroll Checks Printed"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("ListPosition") = 7
            lio_Row("Calc") = cEnumB.InvCalc.PayrollChecksPrinted
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            lio_Row("PrintCount") = True
            lio_Row("PrintRate") = True
            lio_Row("ApplyNeg") = False
            lio_Row("NoEffectTtl") = False
            lio_Row("EditTitle") = False

            lio_Table.Rows.Add(lio_Row)

            '     Payroll Direct Deposit Processed
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Payroll Direct Deposit Processed"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 8
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.PayrollDDProcessed
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            lio_Row("PrintCount") = True
            lio_Row("PrintRate") = True
            lio_Row("ApplyNeg") = False
            lio_Row("NoEffectTtl") = False
            lio_Row("EditTitle") = False

            lio_Table.Rows.Add(lio_Row)

            '   Form 1099
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Form 1099 Records Processed"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 9
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.Forms1099Processed
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            lio_Row("PrintCount") = True
            lio_Row("PrintRate") = True
            lio_Row("ApplyNeg") = False
            lio_Row("NoEffectTtl") = False
            lio_Row("EditTitle") = False

            lio_Table.Rows.Add(lio_Row)

            '     Form 1099 Checks Printed
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Form 1099 Checks Printed"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 10
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.Forms1099ChecksPrinted
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            lio_Row("PrintCount") = True
            lio_Row("PrintRate") = True
            lio_Row("ApplyNeg") = False
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = False

            lio_Table.Rows.Add(lio_Row)
            '     Form 1099 DD Processed
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Form 1099 Direct Deposit Processed"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 11
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.Forms1099DDProcessed
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            lio_Row("PrintCount") = True
            lio_Row("PrintRate") = True
            lio_Row("ApplyNeg") = False
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = False

            lio_Table.Rows.Add(lio_Row)

            '   Credit
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Credit"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 12
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.GeneralCredit
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            ' ApplyNeg is True only for Credit, Payment Received and the previous-invoice credit
            ' adjustment at position 16.
            lio_Row("ApplyNeg") = True
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = False

            lio_Table.Rows.Add(lio_Row)

            '   Blank Line
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "<Blank Line>"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 13
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.BlankLine
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = True
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = False
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = False

            lio_Table.Rows.Add(lio_Row)

            '   Payment Received
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Payment Received"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 14
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.GeneralCredit
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = False
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = True
            ' Payment Received is the only default master row with EditTitle True.
            lio_Row("EditTitle") = True
            lio_Row("NoEffectTtl") = False

            lio_Table.Rows.Add(lio_Row)

            '   Unadjusted Previous Invoice Balance
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Unadjusted Previous Invoice Balance"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 15
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.BBF
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = True
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = False
            lio_Row("EditTitle") = False
            ' NoEffectTtl is True for positions 15, 16 and 17 only; the adjusted carried-forward
            ' row at 18 has it False.
            lio_Row("NoEffectTtl") = True

            lio_Table.Rows.Add(lio_Row)

            '     Adjustment - Previous Invoice Credit
            lio_Row = lio_Table.NewRow
            ' This title contains an en dash rather than a hyphen, and KeyWord copies it. Any code
            ' that matches this title by text must use the same character.
            lio_Row("Title") = "Adjustment – Previous Invoice Credit"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 16
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.CreditBbf
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = True
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = True
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = True

            lio_Table.Rows.Add(lio_Row)

            '   Adjustment Debit
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Adjustment – Previous Invoice Debit"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 17
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.DebitBbf
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = True
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = False
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = True

            lio_Table.Rows.Add(lio_Row)

            '     Adjusted Balance Carried Forward
            lio_Row = lio_Table.NewRow
            lio_Row("Title") = "Adjusted Balance Carried Forward"
            lio_Row("KeyWord") = lio_Row("Title")
            lio_Row("ListPosition") = 18
            lio_Row("Status") = cEnum.Status.Active
            lio_Row("Calc") = cEnumB.InvCalc.AdjustedBbf
            lio_Row("Rate") = 0
            lio_Row("Amount") = 0
            lio_Row("FixedCount") = 0
            lio_Row("UseFixedAmt") = False
            lio_Row("PrintZero") = True
            lio_Row("PrintCount") = False
            lio_Row("PrintRate") = False
            lio_Row("ApplyNeg") = False
            lio_Row("EditTitle") = False
            lio_Row("NoEffectTtl") = False

            lio_Table.Rows.Add(lio_Row)

            ' One Update sends all nineteen INSERTs in table order. If one fails, Update stops
            ' there and the Catch returns, so earlier rows stay and later rows are not written.
            lio_DataAdapt.Update(lio_Table)

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return

        End Try

    End Sub

    ''' <summary>
    ''' Writes six default invoice item rows, one per call, at ListPosition 0 to 5: Period Covered,
    ''' a blank line, Balance Brought Forward, a second blank line, Basic Service and Payroll
    ''' Records Processed. The blank line appears twice, and lb_OnceAround tells the second call
    ''' apart so that row lands at position 3 instead of 1.
    ''' </summary>
    Private Shared Sub FillDefInvSetup(ByRef ao_CNN As OleDbConnection)

        Dim lb_OnceAround As Boolean = False

        FillDefInvItmSetup(ao_CNN, _
                            cEnumB.InvTitles.PeriodCovered, lb_OnceAround)
        FillDefInvItmSetup(ao_CNN, _
                            cEnumB.InvTitles.Blank, lb_OnceAround)
        FillDefInvItmSetup(ao_CNN, _
                            cEnumB.InvTitles.BBF, lb_OnceAround)

        lb_OnceAround = True
        FillDefInvItmSetup(ao_CNN, _
                            cEnumB.InvTitles.Blank, lb_OnceAround)

        ' The flag is set back to False before the remaining calls, though only the Blank case
        ' reads it.
        lb_OnceAround = False

        FillDefInvItmSetup(ao_CNN, _
                            cEnumB.InvTitles.BasicSvc, lb_OnceAround)

        FillDefInvItmSetup(ao_CNN, _
                            cEnumB.InvTitles.PrRecProc, lb_OnceAround)


    End Sub

    ''' <summary>
    ''' Adds one aDefInvItmSetup row for ae_Anchor. Each call builds its own adapter and command
    ''' builder, reloads every existing row with SELECT *, adds the new row and updates. Six calls
    ''' therefore mean six round trips, and the rows receive Ids in call order. An ae_Anchor not
    ''' handled below leaves every column of the new row empty, and it is still inserted. Errors are
    ''' shown and absorbed.
    ''' </summary>
    Private Shared Sub FillDefInvItmSetup(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnumB.InvTitles, _
            ByVal ao_OnceAround As Boolean)
        Try

            '   Initializes def inv item setup items
            Dim lio_DataAdapt As New OleDbDataAdapter
            lio_DataAdapt.SelectCommand = New OleDbCommand("SELECT * FROM aDefInvItmSetup", ao_CNN)

            Dim lio_CB As New OleDbCommandBuilder(lio_DataAdapt)

            Dim lio_Table As New DataTable
            lio_DataAdapt.Fill(lio_Table)

            Dim lio_Row As DataRow
            lio_Row = lio_Table.NewRow

            Select Case ae_Anchor
                Case cEnumB.InvTitles.PeriodCovered
                    ' IdMaster is the enum value cast to Integer. For the row to point at the
                    ' master item with the same KeyWord, that value must equal the Id that row
                    ' received, such as Id 1 for Period Covered at master position 0 on a fresh
                    ' table. A value with no master row fails the REFERENCES check, and the Catch
                    ' skips the row.
                    lio_Row("IdMaster") = CInt(cEnumB.InvTitles.PeriodCovered)
                    lio_Row("KeyWord") = "Period Covered: "
                    lio_Row("ListPosition") = 0
                    lio_Row("Calc") = cEnumB.InvCalc.MemoOnly
                    lio_Row("Rate") = 0
                    lio_Row("Amount") = 0
                    lio_Row("FixedCount") = 0
                    lio_Row("UseFixedAmt") = False
                    lio_Row("PrintZero") = True
                    lio_Row("PrintCount") = False
                    lio_Row("PrintRate") = False
                    lio_Row("ApplyNeg") = False
                    lio_Row("EditTitle") = False
                    lio_Row("NoEffectTtl") = False

                Case cEnumB.InvTitles.BBF
                    lio_Row("IdMaster") = CInt(cEnumB.InvTitles.BBF)
                    lio_Row("KeyWord") = "Balance Brought Forward"
                    lio_Row("ListPosition") = 2
                    lio_Row("Calc") = cEnumB.InvCalc.BBF
                    lio_Row("Rate") = 0
                    lio_Row("Amount") = 0
                    lio_Row("FixedCount") = 0
                    lio_Row("UseFixedAmt") = False
                    lio_Row("PrintZero") = False
                    lio_Row("PrintCount") = False
                    lio_Row("PrintRate") = False
                    lio_Row("ApplyNeg") = False
                    lio_Row("EditTitle") = False
                    lio_Row("NoEffectTtl") = False

                Case cEnumB.InvTitles.Blank
                    ' The blank line uses the literal 14. The <Blank Line> master row is the
                    ' fourteenth added, at position 13, so it gets Id 14 when the identity starts
                    ' at 1.
                    lio_Row("IdMaster") = 14
                    lio_Row("KeyWord") = "<Blank Line>"
                    ' ao_OnceAround False gives position 1 and True gives position 3, placing the
                    ' two blank lines on either side of Balance Brought Forward.
                    If Not ao_OnceAround Then
                        lio_Row("ListPosition") = 1
                    ElseIf ao_OnceAround Then
                        lio_Row("ListPosition") = 3
                    Else
                        lio_Row("ListPosition") = 0
                    End If
                    lio_Row("Calc") = cEnumB.InvCalc.BlankLine
                    lio_Row("Rate") = 0
                    lio_Row("Amount") = 0
                    lio_Row("FixedCount") = 0
                    lio_Row("UseFixedAmt") = False
                    lio_Row("PrintZero") = True
                    ' The blank setup rows set PrintCount and PrintRate True, while the blank
                    ' master row has both False.
                    lio_Row("PrintCount") = True
                    lio_Row("PrintRate") = True
                    lio_Row("ApplyNeg") = False
                    lio_Row("EditTitle") = False
                    lio_Row("NoEffectTtl") = False

                Case cEnumB.InvTitles.BasicSvc
                    lio_Row("IdMaster") = CInt(cEnumB.InvTitles.BasicSvc)
                    lio_Row("KeyWord") = "Basic Service"
                    lio_Row("ListPosition") = 4
                    lio_Row("Calc") = cEnumB.InvCalc.BasicService
                    lio_Row("Rate") = 0
                    lio_Row("Amount") = 0
                    lio_Row("FixedCount") = 0
                    lio_Row("UseFixedAmt") = False
                    lio_Row("PrintZero") = False
                    lio_Row("PrintCount") = False
                    lio_Row("PrintRate") = False
                    lio_Row("ApplyNeg") = False
                    lio_Row("EditTitle") = False
                    lio_Row("NoEffectTtl") = False

                Case cEnumB.InvTitles.PrRecProc
                    lio_Row("IdMaster") = CInt(cEnumB.InvTitles.PrRecProc)
                    lio_Row("KeyWord") = "Payroll Records Processed"
                    lio_Row("ListPosition") = 5
                    lio_Row("Calc") = cEnumB.InvCalc.PayrollRecordsProcessed
                    lio_Row("Rate") = 0
                    lio_Row("Amount") = 0
                    lio_Row("FixedCount") = 0
                    lio_Row("UseFixedAmt") = False
                    lio_Row("PrintZero") = False
                    lio_Row("PrintCount") = True
                    lio_Row("PrintRate") = True
                    lio_Row("ApplyNeg") = False
                    lio_Row("EditTitle") = False
                    lio_Row("NoEffectTtl") = False

            End Select

            lio_Table.Rows.Add(lio_Row)

            ' Only the new row is inserted. The rows loaded by Fill are Unchanged, and Update
            ' skips them.
            lio_DataAdapt.Update(lio_Table)

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return

        End Try

    End Sub

    ''' <summary>
    ''' Writes the single default invoice-options row, marked by CoStatus set to
    ''' cEnum.Status.System. Every column except Id is given a value, mostly empty strings for text,
    ''' so LogoEmbed is the only NULL in the row. Errors are shown and absorbed.
    ''' </summary>
    Private Shared Sub FillInvOpt(ByRef ao_CNN As OleDbConnection)

        Try

            '   Initializes invoice options
            Dim lio_DataAdapt As New OleDbDataAdapter
            lio_DataAdapt.SelectCommand = New OleDbCommand("SELECT * FROM aInvOpt", ao_CNN)

            Dim lio_CB As New OleDbCommandBuilder(lio_DataAdapt)

            Dim lio_Table As New DataTable
            lio_DataAdapt.Fill(lio_Table)

            Dim lio_Row As DataRow
            lio_Row = lio_Table.NewRow

            '     Company Status
            lio_Row("CoStatus") = cEnum.Status.System
            lio_Row("IncludeMemo") = True
            lio_Row("InvMemo") = "1.5% Late Fee On Overdue Balances"
            lio_Row("InvMemoOpt") = cEnumB.InvMemoTerms.Default
            lio_Row("IncludeTerms") = True
            lio_Row("InvTerms") = "Due On Receipt"
            lio_Row("InvTermsOpt") = cEnumB.InvMemoTerms.Default
            lio_Row("EMailAddress1") = ""
            lio_Row("EMailAddress2") = ""
            lio_Row("IncCoEmail") = True
            lio_Row("DPDSymbol") = "*"
            lio_Row("ClientName") = ""
            lio_Row("ClientNumber") = ""
            lio_Row("CltStreet1") = ""
            lio_Row("CltStreet2") = ""
            lio_Row("CltCity") = ""
            lio_Row("CltState") = ""
            ' The column was created as CltPostalcode. The DataRow still finds it under
            ' CltPostalCode because column lookup by name falls back to a case-insensitive match
            ' when no column has the exact case.
            lio_Row("CltPostalCode") = ""
            lio_Row("ReminderNote") = ""
            lio_Row("InvSort") = cEnumB.InvSort.Current
            lio_Row("BalForwardId") = 0
            lio_Row("DPDNote") = "Deposit Payment Due Date Reminder"
            ' TrnNoteDate starts as the local time at which the database was built.
            lio_Row("TrnNoteDate") = Now()
            lio_Row("EHFile") = ""
            lio_Row("SurSymbol") = "*"
            lio_Row("ESubMsg") = "Invoice No."
            lio_Row("ESubject") = cEnumB.CoOpt.GlobalSelect
            lio_Row("UseLSuffix") = False
            lio_Row("UseEHFile") = False
            lio_Row("UseSerBur") = True
            lio_Row("UseDPD") = False

            lio_Row("CompanyNumber") = ""
            lio_Row("PrintCoNum") = False
            lio_Row("PrintBasic") = True
            lio_Row("PrintAlterInfo") = False
            lio_Row("ROModInv") = False
            lio_Row("ROPreQty") = False
            lio_Row("ROInvDate") = False
            lio_Row("ROInvGrid") = False
            lio_Row("ROInvNum") = False
            lio_Row("OntheFly") = False
            lio_Row("ROTermsMemo") = False
            lio_Row("RFCount") = False
            lio_Row("AlwaysDefOpt") = False
            lio_Row("AlwaysDefItm") = False
            lio_Row("UseMasterOnly") = False
            lio_Row("GlbNumUse") = cEnumB.CoOpt.Yes
            lio_Row("MastBillSortABC") = False
            lio_Row("InvDateHead") = "Invoice Date:"
            lio_Row("InvNoHead") = "Invoice No:"
            lio_Row("AcctNo") = "Account No:"
            lio_Row("ClientHead") = "Client"
            lio_Row("CompanyHead") = "Company"
            lio_Row("ReportTitle") = "Invoice"
            ' GlbInvNum is the text 0 in a VARCHAR(80) column, not a number, and GlbLastSuffix
            ' starts empty.
            lio_Row("GlbInvNum") = "0"
            lio_Row("GlbLastSuffix") = ""
            lio_Row("EMailAddress") = ""
            lio_Row("FromEMail") = ""
            lio_Row("SerBurName") = ""
            lio_Row("Street1") = ""
            lio_Row("Street2") = ""
            lio_Row("City") = ""
            lio_Row("State") = ""
            lio_Row("PostalCode") = ""
            lio_Row("Phone") = ""
            lio_Row("Fax") = ""
            lio_Row("Internet") = ""

            lio_Row("UseLogo") = False
            lio_Row("LogoPath") = ""
            ' DBNull.Value writes NULL into the IMAGE column, so the row starts with no embedded
            ' picture while LogoPath is empty and UseLogo is False.
            lio_Row("LogoEmbed") = DBNull.Value
            lio_Row("StoreLogo") = False
            lio_Row("UseLogoDefPos") = True
            lio_Row("LogoPosX") = 25
            lio_Row("LogoPosY") = 15
            lio_Row("PrintSerBurInfo") = True

            lio_Table.Rows.Add(lio_Row)

            lio_DataAdapt.Update(lio_Table)

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return

        End Try

    End Sub

    ''' <summary>
    ''' Builds ten payroll check styles in memory and saves each one through cCkStyle.Save on
    ''' ao_CNN, raising WayPoint after every save. A style keeps its blocks in BlockAL, and each
    ''' block keeps positioned elements in ElementAL with a Slot of 0, 1 or 2. Slot0, Slot1 and
    ''' Slot2 are 0, 350 and 700 for every style except the Z-fold one. It is an instance method so
    ''' that it can advance mi_Step and raise the event.
    ''' </summary>
    Private Sub FillCkStyles(ByVal ao_CNN As OleDbConnection)

        '     No 876 Laser or Ink-Jet Payroll
        Dim loCkStyle As New cCkStyle
        loCkStyle.Anchor = cEnumB.CkStyleAnchor.X
        loCkStyle.Title = "No 876 Laser or Ink-Jet"
        loCkStyle.RecordType = cEnum.RecordType.Payroll
        loCkStyle.SStyle = "PR876"
        loCkStyle.Slot0 = 0
        loCkStyle.Slot1 = 350
        loCkStyle.Slot2 = 700
        loCkStyle.IsMICR = False
        loCkStyle.HasMessage = False

        Dim loCkBlock As cCkBlock
        Dim loElement As cCkElement

        '     Top Block
        loCkBlock = New cCkBlock(cEnumB.CkBlock.TopBlock01)
        loCkBlock.Slot = 0

        '     Date Line ***
        loElement = New cCkElement(cEnumB.CkElement.EmployerDate)
        loElement.X = 200
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Check Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountCurrency)
        loElement.X = 780
        loElement.Y = 1
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountTypeCurrency)
        loElement.X = 780
        loElement.Y = 58
        loCkBlock.ElementAL.Add(loElement)

        '     Employee Name
        loElement = New cCkElement(cEnumB.CkElement.EmployeeName)
        loElement.X = 100
        loElement.Y = 108
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency60)
        loElement.X = 780
        loElement.Y = 108
        loCkBlock.ElementAL.Add(loElement)

        '     Advice Left
        loElement = New cCkElement(cEnumB.CkElement.AdviceToLeft)
        loElement.X = 30
        loElement.Y = 142
        loCkBlock.ElementAL.Add(loElement)

        '     Employee Address
        loElement = New cCkElement(cEnumB.CkElement.EmployeeAddress)
        loElement.X = 100
        loElement.Y = 192
        loCkBlock.ElementAL.Add(loElement)

        '     Employer Name
        loElement = New cCkElement(cEnumB.CkElement.EmployerName)
        loElement.X = 30
        loElement.Y = 266
        loCkBlock.ElementAL.Add(loElement)

        '     Amount Non-Numeric
        loElement = New cCkElement(cEnumB.CkElement.AmountNonNum)
        loElement.X = 410
        loElement.Y = 221
        loCkBlock.ElementAL.Add(loElement)

        loCkStyle.BlockAL.Add(loCkBlock)

        '     Set the slot one middle stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 1
        ' False means no TopStubLine element, so this stub gets the seven shared stub elements;
        ' the MICR styles pass True and get eight.
        SetStandardStub(loCkBlock, False)
        loCkStyle.BlockAL.Add(loCkBlock)

        '     Set the slot two bottom stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 2
        SetStandardStub(loCkBlock, False)
        loCkStyle.BlockAL.Add(loCkBlock)

        loCkStyle.Save(ao_CNN)

        ' Each saved style is followed by one WayPoint, so the count is 19 after this first save
        ' and 28 after the last.
        mi_Step += 1
        RaiseEvent WayPoint(mi_Step)

        '     No 876 Laser or Ink-Jet One Stub Payroll
        loCkStyle = New cCkStyle
        loCkStyle.Anchor = cEnumB.CkStyleAnchor.X
        loCkStyle.Title = "No 876 One Stub"
        loCkStyle.RecordType = cEnum.RecordType.Payroll
        loCkStyle.SStyle = "PS876"
        loCkStyle.Slot0 = 0
        loCkStyle.Slot1 = 350
        loCkStyle.Slot2 = 700
        loCkStyle.IsMICR = False
        loCkStyle.HasMessage = False

        '     Top Block
        loCkBlock = New cCkBlock(cEnumB.CkBlock.TopBlock01)
        loCkBlock.Slot = 0

        '     Date Line ***
        loElement = New cCkElement(cEnumB.CkElement.EmployerDate)
        loElement.X = 200
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Check Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountCurrency)
        loElement.X = 780
        loElement.Y = 1
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountTypeCurrency)
        loElement.X = 780
        loElement.Y = 58
        loCkBlock.ElementAL.Add(loElement)

        '     Employee Name
        loElement = New cCkElement(cEnumB.CkElement.EmployeeName)
        loElement.X = 100
        loElement.Y = 108
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency60)
        loElement.X = 780
        loElement.Y = 108
        loCkBlock.ElementAL.Add(loElement)

        '     Advice Left
        loElement = New cCkElement(cEnumB.CkElement.AdviceToLeft)
        loElement.X = 30
        loElement.Y = 142
        loCkBlock.ElementAL.Add(loElement)

        '     Employee Address
        loElement = New cCkElement(cEnumB.CkElement.EmployeeAddress)
        loElement.X = 100
        loElement.Y = 192
        loCkBlock.ElementAL.Add(loElement)

        '     Employer Name
        loElement = New cCkElement(cEnumB.CkElement.EmployerName)
        loElement.X = 30
        loElement.Y = 266
        loCkBlock.ElementAL.Add(loElement)

        '     Amount Non-Numeric
        loElement = New cCkElement(cEnumB.CkElement.AmountNonNum)
        loElement.X = 410
        loElement.Y = 221
        loCkBlock.ElementAL.Add(loElement)

        loCkStyle.BlockAL.Add(loCkBlock)

        '     Set the slot one middle stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 1
        SetStandardStub(loCkBlock, False)
        loCkStyle.BlockAL.Add(loCkBlock)

        loCkStyle.Save(ao_CNN)

        mi_Step += 1
        RaiseEvent WayPoint(mi_Step)

        '     No 877 Laser or Ink-Jet
        loCkStyle = New cCkStyle
        ' PR877 has a standard stub at slot 0, the top block at slot 1 and a second stub at slot
        ' 2. Its top block has eight elements with its own values, such as AdviceToLeft at 50 and
        ' 100 instead of 30 and 142.
        loCkStyle.Anchor = cEnumB.CkStyleAnchor.W
        loCkStyle.Title = "No 877 Laser or Ink-Jet"
        loCkStyle.RecordType = cEnum.RecordType.Payroll
        loCkStyle.SStyle = "PR877"
        loCkStyle.Slot0 = 0
        loCkStyle.Slot1 = 350
        loCkStyle.Slot2 = 700
        loCkStyle.IsMICR = False
        loCkStyle.HasMessage = False

        '     Set the slot zero bottom stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        ' This stub is added to BlockAL before the top block, so BlockAL order follows slot order
        ' (0, 1, 2), as it does in the other styles.
        loCkBlock.Slot = 0
        SetStandardStub(loCkBlock, False)
        loCkStyle.BlockAL.Add(loCkBlock)

        '     Top Block
        loCkBlock = New cCkBlock(cEnumB.CkBlock.TopBlock01)
        loCkBlock.Slot = 1

        '     Date Line ***
        loElement = New cCkElement(cEnumB.CkElement.EmployerDate)
        loElement.X = 200
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Check Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountCurrency)
        loElement.X = 780
        loElement.Y = 1
        loCkBlock.ElementAL.Add(loElement)

        '     Advice Left
        loElement = New cCkElement(cEnumB.CkElement.AdviceToLeft)
        loElement.X = 50
        loElement.Y = 100
        loCkBlock.ElementAL.Add(loElement)

        '     Amount type
        loElement = New cCkElement(cEnumB.CkElement.AmountTypeCurrency)
        loElement.X = 560
        loElement.Y = 150
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency60)
        loElement.X = 760
        loElement.Y = 150
        loCkBlock.ElementAL.Add(loElement)

        '     Employee Address
        loElement = New cCkElement(cEnumB.CkElement.EmployeeAddress)
        loElement.X = 71
        loElement.Y = 193
        loCkBlock.ElementAL.Add(loElement)
        '     Employer Name
        loElement = New cCkElement(cEnumB.CkElement.EmployerName)
        loElement.X = 71
        loElement.Y = 265
        loCkBlock.ElementAL.Add(loElement)

        '     Amount Non-Numeric
        loElement = New cCkElement(cEnumB.CkElement.AmountNonNum)
        loElement.X = 410
        loElement.Y = 192
        loCkBlock.ElementAL.Add(loElement)

        loCkStyle.BlockAL.Add(loCkBlock)

        '     Set the slot two Middle stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 2
        SetStandardStub(loCkBlock, False)
        loCkStyle.BlockAL.Add(loCkBlock)

        loCkStyle.Save(ao_CNN)

        mi_Step += 1
        RaiseEvent WayPoint(mi_Step)

        '     No 877 Laser or Ink-Jet One Stub Payroll
        loCkStyle = New cCkStyle
        ' PS877 is PR877 without the slot 2 stub: a stub at slot 0 and the same top block at slot
        ' 1.
        loCkStyle.Anchor = cEnumB.CkStyleAnchor.Y
        loCkStyle.Title = "No 877 One Stub"
        loCkStyle.RecordType = cEnum.RecordType.Payroll
        loCkStyle.SStyle = "PS877"
        loCkStyle.Slot0 = 0
        loCkStyle.Slot1 = 350
        loCkStyle.Slot2 = 700
        loCkStyle.IsMICR = False
        loCkStyle.HasMessage = False

        '     Set the slot zero bottom stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 0
        SetStandardStub(loCkBlock, False)
        loCkStyle.BlockAL.Add(loCkBlock)

        '     Top Block
        loCkBlock = New cCkBlock(cEnumB.CkBlock.TopBlock01)
        loCkBlock.Slot = 1

        '     Date Line ***
        loElement = New cCkElement(cEnumB.CkElement.EmployerDate)
        loElement.X = 200
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Check Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountCurrency)
        loElement.X = 780
        loElement.Y = 1
        loCkBlock.ElementAL.Add(loElement)

        '     Advice Left
        loElement = New cCkElement(cEnumB.CkElement.AdviceToLeft)
        loElement.X = 50
        loElement.Y = 100
        loCkBlock.ElementAL.Add(loElement)

        '     Amount type
        loElement = New cCkElement(cEnumB.CkElement.AmountTypeCurrency)
        loElement.X = 560
        loElement.Y = 150
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency60)
        loElement.X = 760
        loElement.Y = 150
        loCkBlock.ElementAL.Add(loElement)

        '     Employee Address
        loElement = New cCkElement(cEnumB.CkElement.EmployeeAddress)
        loElement.X = 71
        loElement.Y = 193
        loCkBlock.ElementAL.Add(loElement)
        '     Employer Name
        loElement = New cCkElement(cEnumB.CkElement.EmployerName)
        loElement.X = 71
        loElement.Y = 265
        loCkBlock.ElementAL.Add(loElement)

        '     Amount Non-Numeric
        loElement = New cCkElement(cEnumB.CkElement.AmountNonNum)
        loElement.X = 410
        loElement.Y = 192
        loCkBlock.ElementAL.Add(loElement)

        loCkStyle.BlockAL.Add(loCkBlock)

        loCkStyle.Save(ao_CNN)

        mi_Step += 1
        RaiseEvent WayPoint(mi_Step)

        '     No 878 MICR
        loCkStyle = New cCkStyle
        ' PR878 is the first MICR style. IsMICR is True, and its top block adds account number,
        ' serial number, the two MICR amount elements and the employer city line. Both of its
        ' stubs are built with SetStandardStub and True, so each has eight elements.
        loCkStyle.Anchor = cEnumB.CkStyleAnchor.WS
        loCkStyle.Title = "No 878 MICR"
        loCkStyle.RecordType = cEnum.RecordType.Payroll
        loCkStyle.SStyle = "PR878"
        loCkStyle.Slot0 = 0
        loCkStyle.Slot1 = 350
        loCkStyle.Slot2 = 700
        loCkStyle.IsMICR = True
        loCkStyle.HasMessage = False

        '     Top Block
        loCkBlock = New cCkBlock(cEnumB.CkBlock.TopBlock01)
        loCkBlock.Slot = 0

        '     Date Line ***
        loElement = New cCkElement(cEnumB.CkElement.EmployerDate)
        loElement.X = 200
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Account Number
        loElement = New cCkElement(cEnumB.CkElement.EmployerAcctNo)
        loElement.X = 482
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Serial Number
        loElement = New cCkElement(cEnumB.CkElement.CheckSerialNumber)
        loElement.X = 790
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Advice Line ***
        loElement = New cCkElement(cEnumB.CkElement.AdviceToLeft)
        loElement.X = 50
        loElement.Y = 110
        loCkBlock.ElementAL.Add(loElement)

        '     Pay to the Order of
        loElement = New cCkElement(cEnumB.CkElement.EmployeeNameW60)
        loElement.X = 560
        loElement.Y = 148
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountTypeCurrency)
        loElement.X = 560
        loElement.Y = 167
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency)
        loElement.X = 760
        loElement.Y = 148
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency60)
        loElement.X = 760
        loElement.Y = 167
        loCkBlock.ElementAL.Add(loElement)

        '     Amount Digits
        loElement = New cCkElement(cEnumB.CkElement.AmountMicr)
        loElement.X = 10
        loElement.Y = 190
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.EmployeeAddress)
        loElement.X = 55
        loElement.Y = 190
        loCkBlock.ElementAL.Add(loElement)
        '     Amount Line Digits
        loElement = New cCkElement(cEnumB.CkElement.AmountLineMicr)
        loElement.X = 10
        loElement.Y = 267
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.EmployerName)
        loElement.X = 55
        loElement.Y = 267
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountNonNum)
        loElement.X = 480
        loElement.Y = 208
        loCkBlock.ElementAL.Add(loElement)

        '     Employer Address
        loElement = New cCkElement(cEnumB.CkElement.EmployerCityStateZp)
        loElement.X = 480
        loElement.Y = 254
        loCkBlock.ElementAL.Add(loElement)
        loCkStyle.BlockAL.Add(loCkBlock)

        '     Set the slot one middle stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 1
        SetStandardStub(loCkBlock, True)
        loCkStyle.BlockAL.Add(loCkBlock)

        '     Set the slot two bottom stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 2
        SetStandardStub(loCkBlock, True)
        loCkStyle.BlockAL.Add(loCkBlock)

        loCkStyle.Save(ao_CNN)

        mi_Step += 1
        RaiseEvent WayPoint(mi_Step)

        '     No 879 MICR
        loCkStyle = New cCkStyle
        ' PR879 uses the same top block as PR878, with identical values, but at slot 1 between
        ' MICR stubs at slots 0 and 2.
        loCkStyle.Anchor = cEnumB.CkStyleAnchor.Z
        loCkStyle.Title = "No 879 MICR"
        loCkStyle.RecordType = cEnum.RecordType.Payroll
        loCkStyle.SStyle = "PR879"
        loCkStyle.Slot0 = 0
        loCkStyle.Slot1 = 350
        loCkStyle.Slot2 = 700
        loCkStyle.IsMICR = True
        loCkStyle.HasMessage = False

        '     Set the slot zero middle stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 0
        SetStandardStub(loCkBlock, True)
        loCkStyle.BlockAL.Add(loCkBlock)

        '     Top Block
        loCkBlock = New cCkBlock(cEnumB.CkBlock.TopBlock01)
        loCkBlock.Slot = 1

        '     Date Line ***
        loElement = New cCkElement(cEnumB.CkElement.EmployerDate)
        loElement.X = 200
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Account Number
        loElement = New cCkElement(cEnumB.CkElement.EmployerAcctNo)
        loElement.X = 482
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Serial Number
        loElement = New cCkElement(cEnumB.CkElement.CheckSerialNumber)
        loElement.X = 790
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Advice Line ***
        loElement = New cCkElement(cEnumB.CkElement.AdviceToLeft)
        loElement.X = 50
        loElement.Y = 110
        loCkBlock.ElementAL.Add(loElement)

        '     Pay to the Order of
        loElement = New cCkElement(cEnumB.CkElement.EmployeeNameW60)
        loElement.X = 560
        loElement.Y = 148
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountTypeCurrency)
        loElement.X = 560
        loElement.Y = 167
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency)
        loElement.X = 760
        loElement.Y = 148
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency60)
        loElement.X = 760
        loElement.Y = 167
        loCkBlock.ElementAL.Add(loElement)

        '     Amount Digits
        loElement = New cCkElement(cEnumB.CkElement.AmountMicr)
        loElement.X = 10
        loElement.Y = 190
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.EmployeeAddress)
        loElement.X = 55
        loElement.Y = 190
        loCkBlock.ElementAL.Add(loElement)
        '     Amount Line Digits
        loElement = New cCkElement(cEnumB.CkElement.AmountLineMicr)
        loElement.X = 10
        loElement.Y = 267
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.EmployerName)
        loElement.X = 55
        loElement.Y = 267
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountNonNum)
        loElement.X = 480
        loElement.Y = 208
        loCkBlock.ElementAL.Add(loElement)

        '     Employer Address
        loElement = New cCkElement(cEnumB.CkElement.EmployerCityStateZp)
        loElement.X = 480
        loElement.Y = 254
        loCkBlock.ElementAL.Add(loElement)

        loCkStyle.BlockAL.Add(loCkBlock)

        '     Set the slot two bottom stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 2
        SetStandardStub(loCkBlock, True)
        loCkStyle.BlockAL.Add(loCkBlock)

        loCkStyle.Save(ao_CNN)

        mi_Step += 1
        RaiseEvent WayPoint(mi_Step)

        '     No 880 Z-Fold MICR
        loCkStyle = New cCkStyle
        ' PR880 is the Z-fold style. Its slot values are 0, 367 and 733 instead of 0, 350 and 700,
        ' its three blocks use the Z-fold block identifiers, and its top block is built here
        ' rather than through SetStandardStub.
        loCkStyle.Anchor = cEnumB.CkStyleAnchor.ZS
        loCkStyle.Title = "No 880 Z-Fold MICR"
        loCkStyle.RecordType = cEnum.RecordType.Payroll
        loCkStyle.SStyle = "PR880"
        loCkStyle.Slot0 = 0
        loCkStyle.Slot1 = 367
        loCkStyle.Slot2 = 733
        loCkStyle.IsMICR = True
        loCkStyle.HasMessage = False

        '     Top Block
        loCkBlock = New cCkBlock(cEnumB.CkBlock.TopZFoldBlock06)
        ' This top block holds the same eight element types that SetStandardStub adds for a MICR
        ' stub, in a different order and with different values. For example, CheckNumber has X 745
        ' instead of 797.
        loCkBlock.Slot = 0

        loElement = New cCkElement(cEnumB.CkElement.CheckNumber)
        loElement.X = 745
        loElement.Y = 1
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZBtmDark)
        loElement.X = 745
        loElement.Y = 42
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZBtmLeft)
        loElement.X = 1
        loElement.Y = 42
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.TopStubLine)
        loElement.X = 1
        loElement.Y = 1
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZTopCenter)
        loElement.X = 1
        loElement.Y = 22
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZBtmCentertr)
        loElement.X = 449
        loElement.Y = 22
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZTopRight)
        loElement.X = 745
        loElement.Y = 22
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZBtmCenterBr)
        loElement.X = 448
        loElement.Y = 22
        loCkBlock.ElementAL.Add(loElement)

        loCkStyle.BlockAL.Add(loCkBlock)

        '     Slot one Z-Fold style
        loCkBlock = New cCkBlock(cEnumB.CkBlock.ZFoldStandard07)
        loCkBlock.Slot = 1

        '     Date Line
        loElement = New cCkElement(cEnumB.CkElement.EmployerDate)
        loElement.X = 166
        loElement.Y = 6
        loCkBlock.ElementAL.Add(loElement)

        '     Advice Left
        loElement = New cCkElement(cEnumB.CkElement.AdviceToLeft)
        loElement.X = 8
        loElement.Y = 106
        loCkBlock.ElementAL.Add(loElement)

        '     Account Number
        loElement = New cCkElement(cEnumB.CkElement.EmployerAcctNo)
        loElement.X = 445
        loElement.Y = 6
        loCkBlock.ElementAL.Add(loElement)

        '     Serial Number
        loElement = New cCkElement(cEnumB.CkElement.CheckSerialNumber)
        loElement.X = 740
        loElement.Y = 6
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.EmployeeNameW60)
        loElement.X = 577
        loElement.Y = 126
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency)
        loElement.X = 740
        loElement.Y = 126
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountTypeCurrency)
        loElement.X = 577
        loElement.Y = 145
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency60)
        loElement.X = 740
        loElement.Y = 145
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.EmployeeAddress)
        loElement.X = 60
        loElement.Y = 145
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountMicr)
        loElement.X = 10
        loElement.Y = 145
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.EmployerName)
        loElement.X = 60
        loElement.Y = 220
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountLineMicr)
        loElement.X = 10
        loElement.Y = 220
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountNonNum)
        loElement.X = 457
        loElement.Y = 180
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.EmployerCityStateZp)
        loElement.X = 457
        loElement.Y = 227
        loCkBlock.ElementAL.Add(loElement)

        loCkStyle.BlockAL.Add(loCkBlock)

        '     Slot two Z-Fold style
        loCkBlock = New cCkBlock(cEnumB.CkBlock.ZFoldStandard08)
        loCkBlock.Slot = 2

        loElement = New cCkElement(cEnumB.CkElement.ZUpLeftHidden)
        loElement.X = 25
        loElement.Y = 25
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZLoRightHidden)
        loElement.X = 300
        loElement.Y = 160
        loCkBlock.ElementAL.Add(loElement)

        loCkStyle.BlockAL.Add(loCkBlock)

        loCkStyle.Save(ao_CNN)

        mi_Step += 1
        RaiseEvent WayPoint(mi_Step)

        '     PDS MICR
        loCkStyle = New cCkStyle
        ' PDSMR uses PR878's top block with identical values but has only one MICR stub, at slot
        ' 1.
        loCkStyle.Anchor = cEnumB.CkStyleAnchor.PDSMicr
        loCkStyle.Title = "PDS MICR"
        loCkStyle.RecordType = cEnum.RecordType.Payroll
        loCkStyle.SStyle = "PDSMR"
        loCkStyle.Slot0 = 0
        loCkStyle.Slot1 = 350
        loCkStyle.Slot2 = 700
        loCkStyle.IsMICR = True
        loCkStyle.HasMessage = False

        '     Top Block
        loCkBlock = New cCkBlock(cEnumB.CkBlock.TopBlock01)
        loCkBlock.Slot = 0

        '     Date Line ***
        loElement = New cCkElement(cEnumB.CkElement.EmployerDate)
        loElement.X = 200
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Account Number
        loElement = New cCkElement(cEnumB.CkElement.EmployerAcctNo)
        loElement.X = 482
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Serial Number
        loElement = New cCkElement(cEnumB.CkElement.CheckSerialNumber)
        loElement.X = 790
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Advice Line ***
        loElement = New cCkElement(cEnumB.CkElement.AdviceToLeft)
        loElement.X = 50
        loElement.Y = 110
        loCkBlock.ElementAL.Add(loElement)

        '     Pay to the Order of
        loElement = New cCkElement(cEnumB.CkElement.EmployeeNameW60)
        loElement.X = 560
        loElement.Y = 148
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountTypeCurrency)
        loElement.X = 560
        loElement.Y = 167
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency)
        loElement.X = 760
        loElement.Y = 148
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency60)
        loElement.X = 760
        loElement.Y = 167
        loCkBlock.ElementAL.Add(loElement)

        '     Amount Digits
        loElement = New cCkElement(cEnumB.CkElement.AmountMicr)
        loElement.X = 10
        loElement.Y = 190
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.EmployeeAddress)
        loElement.X = 55
        loElement.Y = 190
        loCkBlock.ElementAL.Add(loElement)

        '     Amount Line Digits
        loElement = New cCkElement(cEnumB.CkElement.AmountLineMicr)
        loElement.X = 10
        loElement.Y = 267
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.EmployerName)
        loElement.X = 55
        loElement.Y = 267
        loCkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.AmountNonNum)
        loElement.X = 480
        loElement.Y = 208
        loCkBlock.ElementAL.Add(loElement)

        '     Employer Address
        loElement = New cCkElement(cEnumB.CkElement.EmployerCityStateZp)
        loElement.X = 480
        loElement.Y = 254
        loCkBlock.ElementAL.Add(loElement)
        loCkStyle.BlockAL.Add(loCkBlock)

        '     Set the slot one middle stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 1
        SetStandardStub(loCkBlock, True)
        loCkStyle.BlockAL.Add(loCkBlock)

        loCkStyle.Save(ao_CNN)

        mi_Step += 1
        RaiseEvent WayPoint(mi_Step)

        '     PDS
        loCkStyle = New cCkStyle
        ' PDSST pairs the PR876 top block with a single non-MICR stub at slot 1.
        loCkStyle.Anchor = cEnumB.CkStyleAnchor.PDS
        loCkStyle.Title = "PDS Standard"
        loCkStyle.RecordType = cEnum.RecordType.Payroll
        loCkStyle.SStyle = "PDSST"
        loCkStyle.Slot0 = 0
        loCkStyle.Slot1 = 350
        loCkStyle.Slot2 = 700
        loCkStyle.IsMICR = False
        loCkStyle.HasMessage = False

        '     Top Block
        loCkBlock = New cCkBlock(cEnumB.CkBlock.TopBlock01)
        loCkBlock.Slot = 0

        '     Date Line ***
        loElement = New cCkElement(cEnumB.CkElement.EmployerDate)
        loElement.X = 200
        loElement.Y = 8
        loCkBlock.ElementAL.Add(loElement)

        '     Check Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountCurrency)
        loElement.X = 780
        loElement.Y = 1
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountTypeCurrency)
        loElement.X = 780
        loElement.Y = 58
        loCkBlock.ElementAL.Add(loElement)

        '     Employee Name
        loElement = New cCkElement(cEnumB.CkElement.EmployeeName)
        loElement.X = 100
        loElement.Y = 108
        loCkBlock.ElementAL.Add(loElement)

        '     Amount
        loElement = New cCkElement(cEnumB.CkElement.AmountNoCurrency60)
        loElement.X = 780
        loElement.Y = 108
        loCkBlock.ElementAL.Add(loElement)

        '     Advice Left
        loElement = New cCkElement(cEnumB.CkElement.AdviceToLeft)
        loElement.X = 30
        loElement.Y = 142
        loCkBlock.ElementAL.Add(loElement)

        '     Employee Address
        loElement = New cCkElement(cEnumB.CkElement.EmployeeAddress)
        loElement.X = 100
        loElement.Y = 192
        loCkBlock.ElementAL.Add(loElement)

        '     Employer Name
        loElement = New cCkElement(cEnumB.CkElement.EmployerName)
        loElement.X = 30
        loElement.Y = 266
        loCkBlock.ElementAL.Add(loElement)

        '     Amount Non-Numeric
        loElement = New cCkElement(cEnumB.CkElement.AmountNonNum)
        loElement.X = 410
        loElement.Y = 221
        loCkBlock.ElementAL.Add(loElement)
        loCkStyle.BlockAL.Add(loCkBlock)

        '     Set the slot one middle stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 1
        SetStandardStub(loCkBlock, False)
        loCkStyle.BlockAL.Add(loCkBlock)

        loCkStyle.Save(ao_CNN)

        mi_Step += 1
        RaiseEvent WayPoint(mi_Step)

        '     Stub Only
        loCkStyle = New cCkStyle
        ' The stub-only style has a single block, a standard stub at slot 0, and no top block.
        loCkStyle.Anchor = cEnumB.CkStyleAnchor.Stub
        loCkStyle.Title = "Stub Only"
        loCkStyle.RecordType = cEnum.RecordType.Payroll
        loCkStyle.SStyle = "CSTUB"
        loCkStyle.Slot0 = 0
        loCkStyle.Slot1 = 350
        loCkStyle.Slot2 = 700
        loCkStyle.IsMICR = False
        loCkStyle.HasMessage = False

        '     Set the slot zero bottom stub
        loCkBlock = New cCkBlock(cEnumB.CkBlock.StandardStubX)
        loCkBlock.Slot = 0
        SetStandardStub(loCkBlock, False)
        loCkStyle.BlockAL.Add(loCkBlock)

        loCkStyle.Save(ao_CNN)

        mi_Step += 1
        ' This is the tenth and last WayPoint from this method, leaving mi_Step at 28 after a full
        ' run.
        RaiseEvent WayPoint(mi_Step)

        ' ao_CNN is ByVal, so this clears only the local copy. The caller's variable still refers
        ' to the connection, and InitializeCommonDatabase disposes it afterwards.
        ao_CNN = Nothing


    End Sub

    ''' <summary>
    ''' Adds the standard stub elements to ao_CkBlock's ElementAL: seven always, plus a TopStubLine
    ''' first when ab_IsMICR is True, giving eight. It adds to whatever the block already holds, so
    ''' calling it twice on one block would duplicate every element. It is Shared because it works
    ''' only on its arguments.
    ''' </summary>
    Private Shared Sub SetStandardStub(ByVal ao_CkBlock As RenbeTix.Check.cCkBlock, ByVal ab_IsMICR As Boolean)

        Dim loElement As cCkElement

        '     Top line used to perforated the check
        If ab_IsMICR Then
            loElement = New cCkElement(cEnumB.CkElement.TopStubLine)
            loElement.X = 2
            loElement.Y = 1
            ao_CkBlock.ElementAL.Add(loElement)
        End If

        ' Across these elements the Y values are 1, 22 and 42, the same three used in PR880's top
        ' block. CheckNumber, ZTopRight and ZBtmDark all have X 797.
        loElement = New cCkElement(cEnumB.CkElement.CheckNumber)
        loElement.X = 797
        loElement.Y = 1
        ao_CkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZTopCenter)
        loElement.X = 2
        loElement.Y = 22
        ao_CkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZBtmCenterBr)
        loElement.X = 478
        loElement.Y = 22
        ao_CkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZBtmCentertr)
        loElement.X = 480
        loElement.Y = 22
        ao_CkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZTopRight)
        loElement.X = 797
        loElement.Y = 22
        ao_CkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZBtmLeft)
        loElement.X = 1
        loElement.Y = 42
        ao_CkBlock.ElementAL.Add(loElement)

        loElement = New cCkElement(cEnumB.CkElement.ZBtmDark)
        loElement.X = 797
        loElement.Y = 42
        ao_CkBlock.ElementAL.Add(loElement)

    End Sub

    '     Update Methods
    Public Shared Sub Update_05_0029(ByVal ao_CmnCNN As OleDbConnection)

        ' Adds the PaperSourceName column to aUser in a database whose table lacks it. It opens
        ' ao_CmnCNN itself, so the connection must be closed on entry, and a failure to open is
        ' outside the Try and reaches the caller. An error from the ALTER, such as the column
        ' already existing, is absorbed by the empty Catch, and Finally closes the connection
        ' either way.
        ao_CmnCNN.Open()
        Dim loCmd As New OleDbCommand
        loCmd.Connection = ao_CmnCNN
        Try

            ' VARCHAR(40) matches the width InitializeCommonDatabase gives PaperSourceName, so
            ' updated and newly built tables end with the same column.
            loCmd.CommandText = "ALTER TABLE aUser ADD PaperSourceName VARCHAR(40) "
            loCmd.ExecuteNonQuery()

        Catch ex As Exception


        Finally
            If ao_CmnCNN.State <> 0 Then ao_CmnCNN.Close()

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Copies the empty database stored as the manifest resource "RenbeTix.Database.Empty.mdb" to
    ''' ao_FileSpec. The resource name is the namespace plus the file name and must match exactly.
    ''' Every error is swallowed, so callers have to check that the file exists.
    ''' </summary>
    Public Shared Sub CreateEmptyDB(ByVal ao_FileSpec As String)

        ' The resource is read from the assembly that contains this class, so the name used below
        ' must exist in this assembly's manifest.
        Dim loAsm As Assembly = System.Reflection.Assembly.GetExecutingAssembly
        ' lb_Created becomes True only after FileStream has opened a new file. A failure before
        ' that, such as the target already existing or the resource being absent, therefore never
        ' deletes a file this call did not create.
        Dim lb_Created As Boolean = False
        Try


            Dim lb_ByteA() As Byte
            ' If the resource is not found, GetManifestResourceStream returns Nothing and the
            ' BinaryReader constructor throws. The Catch absorbs this with lb_Created still False,
            ' and CreateJET then reports NoCmnFile.
            Using loBinR As New System.IO.BinaryReader(loAsm.GetManifestResourceStream("RenbeTix.Database.Empty.mdb"))
                ' The whole resource is read in one call. CInt of the Long length would throw an
                ' OverflowException for a stream longer than Integer.MaxValue bytes.
                lb_ByteA = loBinR.ReadBytes(CInt(loBinR.BaseStream.Length))
            End Using

            ' FileMode.CreateNew throws an IOException when the file already exists, so this never
            ' overwrites a file.
            Using loFS As New System.IO.FileStream(ao_FileSpec, IO.FileMode.CreateNew)
                lb_Created = True
                Dim loBinW As New BinaryWriter(loFS)
                loBinW.Write(lb_ByteA)
                ' Closing the writer flushes it and closes loFS. End Using then disposes the
                ' already closed stream, which has no further effect.
                loBinW.Close()
            End Using

        Catch ex As Exception
            ' A partial file left by a failed write is removed, so CreateJET's existence check
            ' does not take it for a complete copy and returns NoCmnFile instead.
            If lb_Created Then File.Delete(ao_FileSpec)

        End Try

    End Sub
End Class
