' A setup wizard that chooses where the program's common data lives and then creates that common
' database. Each page is a panel, and ms_CurrentPage names the one showing. The Next and Previous
' handlers switch on that name: they call a Save_ routine, which hides the current panel and
' copies its fields into go_Program.Persisted, and then a Show_ routine, which fills, places and
' shows the next panel. There are two branches. The JET branch runs from the common folder page to
' the database page. The SQL branch runs from the server page to the password page to the database
' page. The form closes with DialogResult Yes when setup finishes and No when the user quits.
Partial Public Class frmMainStartWizard
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Holds one of "Provider", "JETCommonFolder", "JETMakeDatabase", "SQLServer", "SQLPassword" or
  ''' "SQLMakeDatabase". Each Show_ routine sets it, and both button handlers match it by exact
  ''' text, so a misspelt value makes Next and Previous do nothing.
  ''' </summary>
  Private ms_CurrentPage As String
  Private mo_Location As Point
  Private mo_Size As Size
  ''' <summary>
  ''' Declared WithEvents so that SysProgressMeter receives its WayPoint events while CreateJET
  ''' runs. The SQL page creates its own cDbCommon instance, so that path updates no progress bar.
  ''' </summary>
  WithEvents mo_DBCommon As New Database.cDbCommon

  Private Sub frmMainStartWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Every page takes the place and size the designer gives the database page.
    mo_Location = pnlJETMakeDatabase.Location
    mo_Size = pnlJETMakeDatabase.Size
    ' With SQL unavailable, the folder page is the first page, and Show_JETCommonFolder disables
    ' Previous because it can't lead back to Provider.
    If go_Program.SQLIsAvailable Then
      Show_Provider()
    Else
      ' If we don't have SQL all other pages will be skipped.
      Show_JETCommonFolder()
    End If
  End Sub
  Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
    Select Case ms_CurrentPage
      Case "Provider"
        Save_Provider()
        ' Save_Provider has just stored the radio choice, so this reads the value the user picked.
        ' Any value other than SQL goes down the JET branch.
        Select Case go_Program.Persisted.Provider
          Case Support.cEnumB.Provider.SQL
            Show_SQLServer()
          Case Else
            Show_JETCommonFolder()
        End Select
        ' These pages will not be executed if we are using SQL
      Case "JETCommonFolder"
        ' The check runs on the trimmed text, so a field of only spaces is rejected too, and the
        ' wizard stays on this page.
        If txtJETCommonFolder.Text.Trim = "" Then
          MessageBox.Show("The folder for common data cannot be blank.", "Invalid Folder", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          txtJETCommonFolder.Focus()
        Else
          Save_JETCommonFolder()
          Show_JETMakeDatabase()
        End If
      Case "JETMakeDatabase"
        ' With Delete chosen, the Finally block runs whether or not the file was removed. It hides
        ' both choices, resets the selection to UseExisting and calls Show_JETMakeDatabase again,
        ' so CreateJET runs a second time against the folder.
        If rdoJETMakeDatabase_Delete.Checked = True Then
          Try
            Dim lo_FileInof As New IO.FileInfo(go_Program.JETCommonFileSpec)
            lo_FileInof.Delete()
          Catch ex As Exception
            MessageBox.Show("Unable to delete existing common database", "Cannot Delete Database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Finally
            rdoJETMakeDatabase_UseExisting.Visible = False
            rdoJETMakeDatabase_Delete.Visible = False
            rdoJETMakeDatabase_UseExisting.Checked = True
            Show_JETMakeDatabase()
          End Try
        Else
          ' Reached after a successful create, where Next reads Finish, and also when UseExisting
          ' is selected. The earlier delete path leaves UseExisting checked, so a later Next lands
          ' here as well.
          DialogResult = Windows.Forms.DialogResult.Yes
          Me.Close()
        End If
      Case "SQLServer"
        Save_SQLServer()
        Show_SQLPassword()
      Case "SQLPassword"
        Save_SQLPassword()
        Show_SQLMakeDatabase()
      Case "SQLMakeDatabase"
        ' Next is enabled on this page only after an OK or YourVerIsOld result, because every
        ' failure case in Show_SQLMakeDatabase disables it.
        DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Select
  End Sub

  ''' <summary>
  ''' Provider has no case here because Show_Provider disables Previous. Each step back saves the
  ''' current page first, so its entries survive when the user returns.
  ''' </summary>
  Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrevious.Click
    Select Case ms_CurrentPage
      ' These pages will not be executed if we are using SQL
      Case "JETCommonFolder"
        Save_JETCommonFolder()
        Show_Provider()
      Case "JETMakeDatabase"
        Save_JETMakeDatabase()
        Show_JETCommonFolder()
      Case "SQLServer"
        Save_SQLServer()
        Show_Provider()
      Case "SQLPassword"
        Save_SQLPassword()
        Show_SQLServer()
      Case "SQLMakeDatabase"
        Save_SQLMakeDatabase()
        Show_SQLPassword()
    End Select
  End Sub

  Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
    If MessageBox.Show("The initial setup is not complete. It won't hurt anything to quit at this point, " _
        & "but you won't be able to use the program either. If you quit now you will have to complete the " _
        & "setup the next time you run the program.  Are you sure you want to quit?", "Setup Incomplete", _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
      ' No tells the code that showed this form that setup is incomplete. Choosing No in the
      ' message box leaves the wizard open.
      Me.DialogResult = Windows.Forms.DialogResult.No
      Me.Close()
    End If
  End Sub

  ' Provider
  Private Sub Show_Provider()
    Dim ls_Text As String
    ls_Text = "RenbeTix Payroll normally stores payroll information in a stand-alone database.  " _
        & "You may, however, elect to use Microsoft SQL Server ® if it is available." & vbNewLine _
        & vbNewLine _
        & "If you are unsure, select the option to use a stand-alone database and click the Next button." _
        & vbNewLine _
        & vbNewLine

    lblProvider_Verbiage.Text = ls_Text

    ' Preselects from the persisted value, and any value other than SQL selects the stand-alone
    ' option.
    Select Case go_Program.Persisted.Provider
      Case Support.cEnumB.Provider.SQL
        rdoProvider_SQL.Checked = True
      Case Else
        rdoProvider_Jet.Checked = True
    End Select

    ' Every Show_ routine copies the size and location that the Load handler captured, so all
    ' panels sit in the same spot and only one is visible at a time.
    pnlProvider.Size = mo_Size
    pnlProvider.Location = mo_Location
    pnlProvider.Visible = True
    ms_CurrentPage = "Provider"
    btnPrevious.Enabled = False
    btnNext.Text = "Next"
    btnNext.Enabled = True
  End Sub

  Private Sub Save_Provider()
    pnlProvider.Visible = False
    If rdoProvider_SQL.Checked Then
      go_Program.Persisted.Provider = Support.cEnumB.Provider.SQL
    Else
      go_Program.Persisted.Provider = Support.cEnumB.Provider.Jet
    End If
  End Sub

  Private Sub Show_JETCommonFolder()
    Dim ls_Folder As String
    Dim ls_Text As String = "Before starting you need to designate a folder for data that will be common " _
        & "to all companies.  Normally this is the folder where the program is installed." _
        & vbNewLine _
        & vbNewLine _
        & "If you are using a network, however, and want the data to be accessable from multiple workstations, " _
        & "you should designate a folder that is common to all users." _
        & vbNewLine _
        & vbNewLine _
        & "If you are unsure, just click the Next button."
    lblJETCommonFolder_Verbiage.Text = ls_Text
    ls_Folder = go_Program.Persisted.JETCommonFolder
    ' With no folder saved yet, the box defaults to the program's startup folder. For example, an
    ' empty JETCommonFolder shows Application.StartupPath.
    If ls_Folder = "" Then
      ls_Folder = Application.StartupPath.Trim
    End If
    txtJETCommonFolder.Text = ls_Folder
    pnlJETCommonFolder.Size = mo_Size
    pnlJETCommonFolder.Location = mo_Location
    pnlJETCommonFolder.Visible = True
    ms_CurrentPage = "JETCommonFolder"
    ' Previous leads back to Provider, which is a real page only when SQL is available.
    btnPrevious.Enabled = go_Program.SQLIsAvailable
    btnNext.Text = "Next"
    btnNext.Enabled = True
  End Sub

  Private Sub Save_JETCommonFolder()
    go_Program.Persisted.JETCommonFolder = txtJETCommonFolder.Text.Trim
    pnlJETCommonFolder.Visible = False
  End Sub

  Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
    Dim lo_FolderBrowser As New cFolderBrowser
    lo_FolderBrowser.Description = "Select a folder for the data that is common to all companies."
    lo_FolderBrowser.ShowDialog()
    ' An empty DirectoryPath leaves the text box unchanged, so whatever was typed or defaulted
    ' stays.
    If lo_FolderBrowser.DirectoryPath <> "" Then
      txtJETCommonFolder.Text = lo_FolderBrowser.DirectoryPath
    End If
  End Sub

  Private Sub Show_JETMakeDatabase()
    ' Persists the settings before any database work, so the chosen folder is saved even if
    ' creation fails.
    go_Program.SavePersistedData()

    Cursor.Current = Cursors.WaitCursor
    rdoJETMakeDatabase_UseExisting.Visible = False
    rdoJETMakeDatabase_Delete.Visible = False
    lblJETMakeDatabase_ClickNext.Visible = False
    pnlJETMakeDatabase.Size = mo_Size
    pnlJETMakeDatabase.Location = mo_Location
    pnlJETMakeDatabase.Visible = True
    ms_CurrentPage = "JETMakeDatabase"
    btnNext.Text = "Next"
    ' Repaints now so the panel appears before the slow checks and creation that follow.
    Me.Refresh()
    Dim ls_str As String = go_Program.Persisted.JETCommonFolder
    ' A blank folder disables Next and leaves Previous enabled, so going back to the folder page
    ' is the only way forward.
    If ls_str = "" Then
      lblJETMakeDatabase_Verbiage.Text = "The folder for common data cannot be blank!  " _
          & "Click the Previous button and enter a valid folder."
      btnNext.Enabled = False
    Else
      ' When CheckDir returns false, the else branch below hides this page and returns to the
      ' folder page.
      If Support.cGenB.CheckDir(ls_str) Then
        Cursor.Current = Cursors.WaitCursor
        prgJETMakeDatabase.Location = lblJETMakeDatabase_Verbiage.Location
        prgJETMakeDatabase.Minimum = 0
        ' CreateJET reports progress through WayPoint into this bar. ProgressBar.Value throws
        ' outside Minimum..Maximum, so the values it sends must stay between 0 and 28.
        prgJETMakeDatabase.Maximum = 28
        prgJETMakeDatabase.Value = 0
        prgJETMakeDatabase.Visible = True
        lblJETMakeDatabase_Verbiage.Visible = False
        ' All three buttons stay disabled during creation so the user can't move pages or close
        ' mid-create. The lines after the Select re-enable Previous and Close.
        btnNext.Enabled = False
        btnPrevious.Enabled = False
        btnClose.Enabled = False
        Me.Refresh()
        Select Case mo_DBCommon.CreateJET(ls_str)
          Case Database.cDbCommon.CommonDataReturnCode.OK
            prgJETMakeDatabase.Visible = False
            lblJETMakeDatabase_Verbiage.Visible = True
            lblJETMakeDatabase_Verbiage.Text = "The common database has been created and initialized successfully!"
            lblJETMakeDatabase_ClickNext.Visible = True
            btnNext.Text = "Finish"
            btnNext.Enabled = True
          ' An older database was found. The two radio choices appear, and the next Next click is
          ' handled by the JETMakeDatabase case in btnNext_Click.
          Case Database.cDbCommon.CommonDataReturnCode.YourVerIsOld
            prgJETMakeDatabase.Visible = False
            lblJETMakeDatabase_Verbiage.Visible = True
            lblJETMakeDatabase_Verbiage.Text = "An existing common database for RenbeTix Payroll 2006 was found.  " _
                & "What would you like to do?"
            rdoJETMakeDatabase_UseExisting.Visible = True
            rdoJETMakeDatabase_Delete.Visible = True
            lblJETMakeDatabase_ClickNext.Visible = False
            btnNext.Text = "Next"
            btnNext.Enabled = True
          Case Database.cDbCommon.CommonDataReturnCode.CriticalComponentMissing
            prgJETMakeDatabase.Visible = False
            lblJETMakeDatabase_Verbiage.Visible = True
            ls_str = "Unable to create the database because a critical component is missing.!"
            ls_str += vbNewLine & vbNewLine
            ' The message names the file that was expected, in the folder holding the executable.
            ls_str += "Could not find: " & System.IO.Path.GetDirectoryName(Application.ExecutablePath) _
                & "\N" & "06" & ".mdb"
            lblJETMakeDatabase_Verbiage.Text = ls_str
            btnNext.Enabled = False
          Case Database.cDbCommon.CommonDataReturnCode.UnableToCreate
            prgJETMakeDatabase.Visible = False
            lblJETMakeDatabase_Verbiage.Visible = True
            lblJETMakeDatabase_Verbiage.Text = "Unable to Create the common database."
            btnNext.Enabled = False
          Case Else
            prgJETMakeDatabase.Visible = False
            lblJETMakeDatabase_Verbiage.Visible = True
            lblJETMakeDatabase_Verbiage.Text = "Unable to initialize the database."
            btnNext.Enabled = False
        End Select
      Else
        ' Hides this panel before showing the folder page, so two panels aren't visible at once.
        Save_JETMakeDatabase()
        Show_JETCommonFolder()
      End If
      ' Previous is re-enabled only if the page didn't fall back to the folder page, where
      ' Show_JETCommonFolder has already set it.
      If ms_CurrentPage = "JETMakeDatabase" Then btnPrevious.Enabled = True
      btnClose.Enabled = True
      Cursor.Current = Cursors.Default
    End If
  End Sub

  Private Sub Save_JETMakeDatabase()
    ' Nothing needs to be saved.  It's just that once we go into this screen it must be processed.
    pnlJETMakeDatabase.Visible = False
  End Sub

  Private Sub Show_SQLServer()
    Dim ls_Text As String
    ls_Text = "Enter the name of the SQL Server you wish to use. The server must exist, it must be running, " _
        & "and you must have permission to add new databases."
    lblSQLServer_Verbiage.Text = ls_Text

    cboSQLServer.Text = go_Program.Persisted.SQLServer

    pnlSQLServer.Size = mo_Size
    pnlSQLServer.Location = mo_Location
    pnlSQLServer.Visible = True
    ms_CurrentPage = "SQLServer"
    btnPrevious.Enabled = True
    btnNext.Enabled = True
  End Sub

  Private Sub Save_SQLServer()
    go_Program.Persisted.SQLServer = cboSQLServer.Text.Trim
    pnlSQLServer.Visible = False
  End Sub

  Private Sub Show_SQLPassword()
    ' A True SQLPasswordOption means Windows authentication. Setting Checked raises
    ' rdoSQLPassword_User_CheckedChanged, which fills or clears the login fields.
    If go_Program.Persisted.SQLPasswordOption Then
      rdoSQLPassword_Windows.Checked = True
    Else
      rdoSQLPassword_User.Checked = True
    End If
    pnlSQLPassword.Size = mo_Size
    pnlSQLPassword.Location = mo_Location
    pnlSQLPassword.Visible = True
    ms_CurrentPage = "SQLPassword"
    btnPrevious.Enabled = True
    btnNext.Enabled = True
  End Sub

  Private Sub Save_SQLPassword()
    ' Windows authentication clears any stored user name and password, so they aren't passed to
    ' cSQLSetup later.
    If rdoSQLPassword_Windows.Checked Then
      go_Program.Persisted.SQLPasswordOption = True
      go_Program.Persisted.SQLUserName = ""
      go_Program.Persisted.SQLPassword = ""
    Else
      go_Program.Persisted.SQLPasswordOption = False
      go_Program.Persisted.SQLUserName = txtSQLPassword_UserName.Text.Trim
      go_Program.Persisted.SQLPassword = txtSQLPassword_Password.Text.Trim
    End If
    pnlSQLPassword.Visible = False
  End Sub

  ''' <summary>
  ''' This handler fires on both check and uncheck. Checking User reloads the persisted login.
  ''' Unchecking it clears and disables the boxes, and Save_SQLPassword then stores empty strings
  ''' for both.
  ''' </summary>
  Private Sub rdoSQLPassword_User_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoSQLPassword_User.CheckedChanged
    If rdoSQLPassword_User.Checked Then
      lblSQLPassword_UserName.Enabled = True
      txtSQLPassword_UserName.Enabled = True
      txtSQLPassword_UserName.Text = go_Program.Persisted.SQLUserName
      lblSQLPassword_Password.Enabled = True
      txtSQLPassword_Password.Enabled = True
      txtSQLPassword_Password.Text = go_Program.Persisted.SQLPassword
    Else
      lblSQLPassword_UserName.Enabled = False
      txtSQLPassword_UserName.Enabled = False
      txtSQLPassword_UserName.Text = ""
      lblSQLPassword_Password.Enabled = False
      txtSQLPassword_Password.Enabled = False
      txtSQLPassword_Password.Text = ""
    End If
  End Sub

  Private Sub Show_SQLMakeDatabase()
    ' Persists the server and login before trying to create the database, so they are kept
    ' whatever the result.
    go_Program.SavePersistedData()

    lblSQLMakeDatabase_ClickNext.Visible = False
    pnlSQLMakeDatabase.Size = mo_Size
    pnlSQLMakeDatabase.Location = mo_Location
    pnlSQLMakeDatabase.Visible = True
    ms_CurrentPage = "SQLMakeDatabase"
    btnNext.Text = "Next"
    Me.Refresh()
    Cursor.Current = Cursors.WaitCursor
    ' A separate instance from mo_DBCommon, so WayPoint events from this call reach no handler.
    Dim lo_CreateSuccess As New Database.cDbCommon
    Dim lo_SQLSetup As New Database.cSQLSetup
    Dim ls_Msg As String

    lo_SQLSetup.ServerName = go_Program.Persisted.SQLServer
    lo_SQLSetup.PasswordOption = go_Program.Persisted.SQLPasswordOption
    lo_SQLSetup.UserName = go_Program.Persisted.SQLUserName
    lo_SQLSetup.Password = go_Program.Persisted.SQLPassword
    ' The result code sets both the message and whether Next can finish. Next stays enabled only
    ' for OK and YourVerIsOld. Previous keeps the state the password page set, so the user can go
    ' back and correct the entries.
    Select Case lo_CreateSuccess.CreateSQL(lo_SQLSetup)
      Case Database.cDbCommon.CommonDataReturnCode.OK
        lblSQLMakeDatabase_Verbiage.Text = "The common database has been created and initialized successfully!"
        lblSQLMakeDatabase_ClickNext.Visible = True
        btnNext.Text = "Finish"
      ' For SQL an older database is kept as it is, and no delete choice is offered as on the JET
      ' page.
      Case Database.cDbCommon.CommonDataReturnCode.YourVerIsOld
        lblSQLMakeDatabase_Verbiage.Text = "An existing common database for RenbeTix Payroll 2006 was found " _
            & "and will be used."
        lblSQLMakeDatabase_ClickNext.Visible = False
        btnNext.Text = "Finish"
      Case Database.cDbCommon.CommonDataReturnCode.InvalidSQLServer
        ls_Msg = "Either the SQL Server you specified does not exist, or access to it has been denied.  " _
            & "Check with your system administrator to make sure that this SQL Server is available."
        lblSQLMakeDatabase_Verbiage.Text = ls_Msg
        btnNext.Enabled = False
      Case Database.cDbCommon.CommonDataReturnCode.InvalidSQLUserName
        ' The message quotes the persisted user name, which is empty when Windows authentication
        ' was chosen.
        ls_Msg = "The login failed for " & go_Program.Persisted.SQLUserName & ".  Check with your system " _
            & "administrator to make sure that the user name and password are correct. "
        lblSQLMakeDatabase_Verbiage.Text = ls_Msg
        btnNext.Enabled = False
      Case Else
        ls_Msg = "Unable to initialize the database"
        lblSQLMakeDatabase_Verbiage.Text = ls_Msg
        btnNext.Enabled = False
    End Select
  End Sub

  ''' <summary>
  ''' Only hides the panel, so that Show_SQLPassword can take its place when the user presses
  ''' Previous.
  ''' </summary>
  Private Sub Save_SQLMakeDatabase()
    ' Nothing needs to be saved.  It's just that once we go into this screen it must be processed.
    pnlSQLMakeDatabase.Visible = False
  End Sub

  ''' <summary>
  ''' Handles WayPoint from mo_DBCommon only, so this bar moves only during CreateJET on the JET
  ''' page.
  ''' </summary>
  Private Sub SysProgressMeter(ByVal ai_Data As Integer) Handles mo_DBCommon.WayPoint
    prgJETMakeDatabase.Value = ai_Data
  End Sub
End Class
