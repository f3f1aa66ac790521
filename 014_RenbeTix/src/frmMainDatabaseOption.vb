' Lets the user choose where the data common to all companies is kept: a JET folder, or a SQL
' Server reached with either Windows login or a user name and password. Load fills the controls
' from go_Program.Persisted and shrinks the form to a JET-only layout when
' go_Program.SQLIsAvailable is False. OK asks cDbCommon to create the chosen database, and on
' success or existing data it saves the choice through go_Program.SavePersistedData and closes the
' form. It then closes the open company, rebuilds the common connection and calls clsPMain.Init.
' The radio handlers keep only the selected option's controls enabled.
Imports RenbeTix.Support
Imports RenbeTix.Database

Public Class frmMainDatabaseOption
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The constructor registers itself as the shared default instance when DefInstance is creating
    ''' it, or when this form type declares the assembly's entry point. It then parents itself to
    ''' fMain so it opens as an MDI child.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Any exception from the reflection lookup is swallowed, so the form is simply not
                ' registered as the default instance. EntryPoint is Nothing when there is no entry
                ' point, for example.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

        Me.MdiParent = fMain

    End Sub

    ''' <summary>
    ''' Returns the shared instance, creating a new form when there is none or the last one was
    ''' disposed, so callers can reopen the form after it has been closed.
    ''' </summary>
    Public Shared Property DefInstance() As frmMainDatabaseOption
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is raised only around this construction, so the constructor's check
                ' stores the new form as the default instance.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMainDatabaseOption
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMainDatabaseOption)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds the shared default instance. It is set by the constructor, the getter or the setter.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMainDatabaseOption
    ''' <summary>
    ''' Is True only while the DefInstance getter is running the constructor.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

#End Region

    ''' <summary>
    ''' Shows a folder browser. The text box is left unchanged when the browser returns an empty
    ''' path.
    ''' </summary>
    Private Sub btnJET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJET.Click
        Dim lfbr As cFolderBrowser

        lfbr = New cFolderBrowser
        lfbr.Description = "Select a folder for the data that is common to all companies."
        lfbr.ShowDialog()
        If lfbr.DirectoryPath <> "" Then
            Me.txtJET.Text = lfbr.DirectoryPath
        End If
    End Sub

    ''' <summary>
    ''' Loads the saved folder, server and login option. Setting the radio buttons here can raise
    ''' their CheckedChanged handlers, which enable panels and fill the login fields.
    ''' </summary>
    Private Sub frmMainDatabaseOption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtJET.Text = go_Program.Persisted.JETCommonFolder
        Me.cboSQL.Text = go_Program.Persisted.SQLServer

        ' True means Windows login, matching btnOK, which stores rdoSQLWindows.Checked into
        ' PasswordOption.
        If go_Program.Persisted.SQLPasswordOption Then
            Me.rdoSQLWindows.Checked = True
        Else
            Me.rdoSQLUser.Checked = True
        End If

        If go_Program.SQLIsAvailable Then
            If go_Program.Persisted.Provider = cEnumB.Provider.JET Then
                Me.rdoJET.Checked = True
            Else
                Me.rdoSQL.Checked = True
            End If
        Else
            ' Without SQL, JET is forced and every SQL control is hidden. pnlJET moves into the
            ' radio button's place, and the form shrinks to 564 by 152 with a different caption.
            Me.rdoJET.Checked = True
            Me.rdoJET.Visible = False
            Me.pnlJET.Location = Me.rdoJET.Location
            Me.grp.Visible = False
            Me.rdoSQL.Visible = False
            Me.pnlSQL.Visible = False
            Me.Text = " Common Data"
            Me.Height = 152
            Me.Width = 564
        End If
    End Sub

    ''' <summary>
    ''' Both provider radio buttons share this handler, so exactly the panel of the checked option
    ''' stays enabled.
    ''' </summary>
    Private Sub rdo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoJET.CheckedChanged, rdoSQL.CheckedChanged
        Me.pnlJET.Enabled = Me.rdoJET.Checked
        Me.pnlSQL.Enabled = Me.rdoSQL.Checked
    End Sub

    ''' <summary>
    ''' Creates or attaches the common database for the selected provider. Reconnection runs only
    ''' when lCloseStatus ends as cnsOK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lsJET As String
        Dim lCloseStatus As cEnum.Status
        Dim lo_Db As cDbCommon
        Dim lbOK As Boolean
        Dim lo_SqlSetup As cSQLSetup

        '--
        ' See what we are supposed to do
        '--
        If Me.rdoJET.Checked Then
            '--
            ' Check the directory name
            '--
            lsJET = Me.txtJET.Text.Trim
            ' When CheckDir fails, no database is created and the form stays open.
            lbOK = cGenB.CheckDir(lsJET)
            If lbOK Then
                '--
                ' Initialize the database for the common data
                '--
                lo_Db = New cDbCommon
                ' OK and ExistingData are both treated as success: the provider and folder are
                ' persisted and the form closes. Every other code shows a message and marks a
                ' system error, so nothing is saved and the form stays open.
                Select Case lo_Db.CreateJET(lsJET)
                Case cDbCommon.CommonDataReturnCode.OK
                    go_Program.Persisted.Provider = cEnumB.Provider.JET
                    go_Program.Persisted.JETCommonFolder = lsJET
                    go_Program.SavePersistedData()
                    ' Close is called before the status is set, but the status is read only after
                    ' the Select, so the reconnection step below still runs.
                    Me.Close()
                    lCloseStatus = cEnum.Status.cnsOK
                Case cDbCommon.CommonDataReturnCode.ExistingData
                    MessageBox.Show("An existing database for RenbeTix Payroll 2006 was found.", "Common Database Exists", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    go_Program.Persisted.Provider = cEnumB.Provider.JET
                    go_Program.Persisted.JETCommonFolder = lsJET
                    go_Program.SavePersistedData()
                    Me.Close()
                    lCloseStatus = cEnum.Status.cnsOK
                Case cDbCommon.CommonDataReturnCode.MissingComponent
                    MessageBox.Show("Unable to initialize the database because a critical component is missing.", "Component Missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    lCloseStatus = cEnum.Status.cnsSystemError
                Case cDbCommon.CommonDataReturnCode.AccessDenied
                    MessageBox.Show("Unable to initialize the database", "Initialization Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    lCloseStatus = cEnum.Status.cnsSystemError
                Case Else
                    MessageBox.Show("Unable to initialize the database.")
                    lCloseStatus = cEnum.Status.cnsSystemError
                End Select
            End If

        Else
            '--
            ' SQL was selected
            '--
            lo_SqlSetup = New cSQLSetup
            lo_SqlSetup.ServerName = Me.cboSQL.Text.Trim
            ' Windows login is stored as True. The user name and password are still copied, and
            ' are empty when the Windows option cleared the text boxes.
            lo_SqlSetup.PasswordOption = Me.rdoSQLWindows.Checked
            lo_SqlSetup.UserName = Me.txtSQLUserName.Text.Trim
            lo_SqlSetup.Password = Me.txtSQLPassword.Text.Trim
            ' A blank server name after trimming stops here with a warning, and no database call
            ' is made.
            If lo_SqlSetup.ServerName = "" Then
                MessageBox.Show("You must enter the name of the SQL Server you wish to use.", "No SQL Server Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                lo_Db = New cDbCommon
                ' Like the JET branch, OK and ExistingData persist all four SQL settings and close
                ' the form. ServerUnavailable and any other code show an error instead.
                Select Case lo_Db.CreateSQL(lo_SqlSetup)
                Case cDbCommon.CommonDataReturnCode.OK
                    go_Program.Persisted.Provider = cEnumB.Provider.SQL
                    go_Program.Persisted.SQLServer = lo_SqlSetup.ServerName
                    go_Program.Persisted.SQLPasswordOption = lo_SqlSetup.PasswordOption
                    go_Program.Persisted.SQLUserName = lo_SqlSetup.UserName
                    go_Program.Persisted.SQLPassword = lo_SqlSetup.Password
                    go_Program.SavePersistedData()
                    ' Only the SQL branch sets DialogResult to Yes before closing.
                    Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Me.Close()
                    lCloseStatus = cEnum.Status.cnsOK
                Case cDbCommon.CommonDataReturnCode.ExistingData
                    MessageBox.Show("An existing database for RenbeTix Payroll 2006 was found.", "Common Database Exists", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    go_Program.Persisted.Provider = cEnumB.Provider.SQL
                    go_Program.Persisted.SQLServer = lo_SqlSetup.ServerName
                    go_Program.Persisted.SQLPasswordOption = lo_SqlSetup.PasswordOption
                    go_Program.Persisted.SQLUserName = lo_SqlSetup.UserName
                    go_Program.Persisted.SQLPassword = lo_SqlSetup.Password
                    go_Program.SavePersistedData()
                    Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Me.Close()
                    lCloseStatus = cEnum.Status.cnsOK
                Case cDbCommon.CommonDataReturnCode.ServerUnavailable
                    MessageBox.Show("Either the SQL Server you specified does not exist, or access to it has been denied.  Check with your system administrator to make sure that this SQL Server is available.", "SQL Server Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    lCloseStatus = cEnum.Status.cnsSystemError
                Case Else
                    MessageBox.Show("Unable to initialize the database")
                    lCloseStatus = cEnum.Status.cnsSystemError
                End Select
            End If

        End If

        '--
        ' Now see if we have to set up a database connection
        '--
        If lCloseStatus = cEnum.Status.cnsOK Then
            '--
            ' Close the current company if one is open
            '--
            go_Company.Close(False)
            ' This runs only after the new settings have been saved and the current company
            ' closed. The common connection is then rebuilt before clsPMain is initialised again.
            go_Program.SetCmnConnection()
            clsPMain.Init()
        End If

    End Sub

    ''' <summary>
    ''' Closes the form without saving anything or reconnecting.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The user name and password controls are enabled only for the user login option. Choosing it
    ''' refills them from the saved values, and choosing Windows login clears them.
    ''' </summary>
    Private Sub rdoSQLWindows_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSQLWindows.CheckedChanged, rdoSQLUser.CheckedChanged
        Me.lblSQLUserName.Enabled = Me.rdoSQLUser.Checked
        Me.txtSQLUserName.Enabled = Me.rdoSQLUser.Checked
        Me.lblSQLPassword.Enabled = Me.rdoSQLUser.Checked
        Me.txtSQLPassword.Enabled = Me.rdoSQLUser.Checked

        If Me.rdoSQLUser.Checked Then
            Me.txtSQLUserName.Text = go_Program.Persisted.SQLUserName
            Me.txtSQLPassword.Text = go_Program.Persisted.SQLPassword
        Else
            Me.txtSQLUserName.Text = ""
            Me.txtSQLPassword.Text = ""
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help processing, so pressing F1 shows only the
    ''' topic chosen by ShowHelp.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The help topic follows the same SQLIsAvailable test that Load uses to choose between the
    ''' full layout and the reduced JET-only layout.
    ''' </summary>
    Private Sub ShowHelp()
        If go_Program.SQLIsAvailable Then
            cGenB.ShowHelpTopic(fMain, "SysDatabaseOptions")
        Else
            cGenB.ShowHelpTopic(fMain, "SysCommonData")
        End If
    End Sub

End Class
