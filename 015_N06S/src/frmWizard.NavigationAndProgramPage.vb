' Runs a multi-page conversion wizard on a single form. Each page is a panel, and the string field
' ms_CurrentPage holds the name of the page now on screen. btnNext_Click and btnPrevious_Click
' branch on that name: they call the matching Save_ routine to read and hide the current panel,
' then a Show_ routine that places the next panel, sets ms_CurrentPage, the Previous button and
' the help topic, as Show_Welcome and Show_Program do. Choices build up in the shared mo_Converter
' object and in flags such as mb_DoMdYrConversion, and later routing reads them back, so a page's
' Save_ must run before any branch that depends on it. The Program page detects earlier installs
' through the registry, preselects a data source and keeps the side picture in step with the
' selected option, while the hidden labels lblCoList_Return and lblCoConvert_Return record which
' page led into the company pages.
Option Strict Off
Option Explicit On

Imports N06_Ab
Imports N06_Ck
Imports N06_Cm
Imports N06_Db
Imports N06_Sp
Imports N06_Co
Imports NSupport

Partial Public Class frmWizard
	Inherits System.Windows.Forms.Form
    '
    '=======================================================================================
	Private Sub frmWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        'Create an instance of the Converter object
        '=======================================================================================
        mo_Converter = New clsConverter
        ' OLD_Year is the year before the hard-coded new year, kept as text: CInt("2006") - 1
        ' gives 2005, stored as "2005". OLD_Year2 takes the two characters from index 2, giving
        ' "05", which later names the registry section and the .SYS file checked on the
        ' OldCommonFolder page.
        mo_Converter.OLD_Year = CStr(CInt("2006") - 1)
        mo_Converter.OLD_Year2 = mo_Converter.OLD_Year.Substring(2, 2)

        'We're going to use these as templates, so place them over the start picture
        '=======================================================================================
        picSolvino.Location = picStart.Location
        ' With location and size copied from picStart, each template picture covers picStart
        ' exactly, so Set_Program and Show_Welcome can swap images only by toggling Visible, with
        ' no layout work.
        picSolvino.Size = picStart.Size

        picNemesis.Location = picStart.Location
        picNemesis.Size = picStart.Size

        picMdyrSolvino.Location = picStart.Location
        picMdyrSolvino.Size = picStart.Size

        ' Starts false so that Next from the Program page takes the normal route until Set_Program
        ' sees the mid-year option checked.
        mb_DoMdYrConversion = False
        '
        'Set up for the wizard
        '=======================================================================================
        ' Every page takes the place and size the designer gives the company list page.
        mo_location = pnlCoList.Location
        ' Both values must be captured before Show_Welcome runs, because it reads them at once to
        ' place pnlWelcome, and Show_Program reuses them for its own panel.
        mo_Size = pnlCoList.Size
        ' Show_Welcome sets ms_CurrentPage to "Welcome", which the first Next click needs in order
        ' to match a Case.
        Show_Welcome()
    End Sub
    '
    Private Sub frmWizard_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Finished with this form, pop it off the stack
        '=======================================================================================
        N06S.modMain.go_FormStack.Pop()
    End Sub
    '
    '=======================================================================================
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' Closing raises the Closed event, so cancelling also pops go_FormStack, exactly as
        ' finishing from the Done page does.
        Me.Close()
	End Sub
    '
    '=======================================================================================
	Private Sub btnNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNext.Click
        Dim ls_Folder As String
        Dim lo_File As System.IO.FileInfo
        Dim lo_Ex As Exception
        Dim ls_Temp As String
        Dim lo_RD As RenbeTix.Database.cDbCommon.CommonDataReturnCode
        Dim laMessage(4) As String
        Dim lo_DB As RenbeTix.Support.cEnumB.DataSource
        '
        '=======================================================================================
        Select Case ms_CurrentPage
            ' Each Case matches a page name set by a Show_ routine; a name with no Case makes the
            ' click do nothing.
            Case "Welcome"
                Save_Welcome()
                Show_Program()
                '
            Case "Program"
                Save_Program()
                ' Set_Program refreshes mb_DoMdYrConversion each time a program option changes, so
                ' this test follows the current choice. The mid-year route hands navigation to
                ' ByPassPages_MdYrConversion_Next instead of the CoNotes page.
                If Not mb_DoMdYrConversion Then
                    Show_CoNotes()
                Else
                    Call ByPassPages_MdYrConversion_Next()
                End If
                '
            Case "CoNotes"
                Save_CoNotes()
                Show_EmNotes()
                '
            Case "EmNotes"
                Save_EmNotes()
                Show_Inactive()
                '
            Case "Inactive"
                Save_Inactive()
                Show_Archive()
                '
            Case "Archive"
                Save_Archive()
                '
                lo_DB = mo_Converter.DataSource
                ' Only SrcNemesis is asked for an old common database; SrcSolvino and any other
                ' value are asked for a folder instead.
                Select Case lo_DB
                    Case RenbeTix.Support.cEnumB.DataSource.SrcNemesis
                        Show_OldCommonDatabase()
                    Case Else
                        Show_OldCommonFolder()
                End Select
                '
            Case "OldCommonFolder"
                ls_Folder = Me.txtOldCommonFolder.Text.Trim
                ' Two checks run in turn: the folder must exist, then it must hold the year's
                ' system file. With a folder of D:\Pay and an OLD_Year2 of "05", the file looked
                ' for is D:\Pay\S05.SYS. Either failure shows a message and leaves the wizard on
                ' this page.
                If System.IO.Directory.Exists(ls_Folder) Then
                    'Make sure that the right data is in the folder
                    If System.IO.File.Exists(String.Concat(ls_Folder, "\S", mo_Converter.OLD_Year2, ".SYS")) Then
                        'Folder exists, go to the next form
                        Save_OldCommonFolder()
                        ' With SQL available the user picks a provider next; without it the
                        ' Provider page is skipped and the JET folder page follows directly.
                        If go_Program.SQLIsAvailable Then
                            Show_Provider()
                        Else
                            Show_JETCommonFolder()
                        End If
                    Else
                        ' The text is built from a sentence and two line breaks, so a blank line
                        ' separates it from the instruction. ls_Folder is reused to hold the
                        ' message because the path is no longer needed.
                        laMessage(0) = "The common data for " & mo_Converter.OLD_Year & " could not be found in the specified folder."
                        laMessage(1) = vbCrLf
                        laMessage(2) = vbCrLf
                        ls_Folder = String.Concat(laMessage(0), laMessage(1), laMessage(2))
                        ls_Folder = String.Concat(ls_Folder, "This data must be located before proceeding!")
                        MessageBox.Show(ls_Folder, "Folder for Common Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    ls_Folder = "The specified folder could not be found." & vbCrLf
                    ls_Folder = String.Concat(ls_Folder, vbCrLf)
                    ls_Folder = String.Concat(ls_Folder, "The correct folder must be located before proceeding!")
                    MessageBox.Show(ls_Folder, "Folder for Common Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                '
            Case "OldCommonDatabase"
                '
                '
                If Me.rdoOldCommonDatabase_JET.Checked Then
                    ' For a JET source only the file's existence is checked before moving on.
                    ls_Folder = Me.txtOldCommonDatabase_JETFile.Text.Trim
                    If System.IO.File.Exists(ls_Folder) Then
                        'File exists, go to the next form
                        Save_OldCommonDatabase()
                        Show_JETCommonFolder()
                    Else
                        laMessage(0) = "The common database for " & mo_Converter.OLD_Year & " could not be found."
                        laMessage(1) = vbCrLf
                        laMessage(2) = vbCrLf
                        ls_Folder = String.Concat(laMessage(0), laMessage(1), laMessage(2))
                        ls_Folder = String.Concat(ls_Folder, "This data must be located before proceeding!")
                        MessageBox.Show(ls_Folder, "Common Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    ' The SQL Server choice is not checked here: Save_OldCommonDatabase records it
                    ' and the SQL copy page follows.
                    ls_Folder = Me.txtOldCommonDatabase_SQLServer.Text.Trim
                    Save_OldCommonDatabase()
                    Show_SQLCopyDatabase()
                End If
                '
            Case "Provider"
                Save_Provider()
                ' NEW_Provider was just set by Save_Provider, so the branch follows this page's
                ' own choice.
                Select Case mo_Converter.NEW_Provider
                    Case RenbeTix.Support.cEnumB.Provider.JETProvider
                        Show_JETCommonFolder()
                    Case RenbeTix.Support.cEnumB.Provider.SQLProvider
                        Show_SQLServer()
                End Select
                '
            Case "JETCommonFolder"
                ls_Folder = Me.txtJETCommonFolder.Text.Trim
                ' A blank path is refused before CheckDir is called.
                If ls_Folder = "" Then
                    ls_Folder = "The folder for common data cannot be blank!"
                    MessageBox.Show(ls_Folder, "No Folder for Common Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    ' When CheckDir returns false, this code shows no message and the wizard stays
                    ' on this page. SrcSolvino data goes to the make-database page and any other
                    ' source goes to the copy page, a split that Previous from CoList mirrors.
                    If RenbeTix.Support.cGenB.CheckDir(ls_Folder) Then
                        Save_JETCommonFolder()
                        If mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.SrcSolvino Then
                            Show_JETMakeDatabase()
                        Else
                            Show_JETCopyDatabase()
                        End If
                    End If
                End If
                '
            Case "JETMakeDatabase"
                ' Delete mode removes N06.cmn from the chosen folder, then shows this same page
                ' again with only the use-existing choice left, so the next Next click takes the
                ' Else branch and moves on. FileInfo.Delete does nothing when the file is missing,
                ' so only errors raised while deleting reach the Catch.
                If Me.rdoJETMakeDatabase_Delete.Checked Then
                    Try
                        '
                        'delete and then process the file
                        ls_Temp = String.Concat(mo_Converter.NEW_JETCommonFolder, "\", "N06", ".cmn")
                        lo_File = New System.IO.FileInfo(ls_Temp)
                        lo_File.Delete()
                    Catch lo_Ex
                        MessageBox.Show("Unable to delete existing common database", "Cannot Delete Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Finally
                        'clean up form and show converter form
                        Me.rdoJETMakeDatabase_UseExisting.Visible = False
                        Me.rdoJETMakeDatabase_Delete.Visible = False
                        ' Finally runs whether or not the delete worked; checking UseExisting
                        ' makes the Else branch the only way forward from this page.
                        Me.rdoJETMakeDatabase_UseExisting.Checked = True
                        Call Show_JETMakeDatabase()
                    End Try
                Else
                    ' Order matters here. Saving the page fills mo_Converter, its folder and
                    ' provider are copied into go_Program.Persisted and saved, SetCmnConnection
                    ' then sets the connection, and only after that is cUser built on
                    ' go_Program.Connection. lblCoList_Return records this page so Previous from
                    ' CoList can come back to it.
                    Call Save_JETMakeDatabase()
                    go_Program.Persisted.JETCommonFolder = mo_Converter.NEW_JETCommonFolder
                    go_Program.Persisted.Provider = mo_Converter.NEW_Provider
                    go_Program.Persisted.ProviderSelected = True
                    go_Program.SavePersistedData()
                    go_Program.SetCmnConnection()
                    go_User = New RenbeTix.Common.cUser(1, go_Program.Connection)
                    Me.lblCoList_Return.Text = "JETMakeDatabase"
                    Show_CoList()
                End If
                '
            Case "JETCopyDatabase"
                ' Same delete-then-redisplay sequence as JETMakeDatabase, on the same N06.cmn
                ' path; only the page shown again differs.
                If Me.rdoJETCopyDatabase_Delete.Checked Then
                    Try
                        '
                        'delete and then process the file
                        ls_Temp = String.Concat(mo_Converter.NEW_JETCommonFolder, "\", "N06", ".cmn")
                        lo_File = New System.IO.FileInfo(ls_Temp)
                        lo_File.Delete()
                    Catch lo_Ex
                        MessageBox.Show("Unable to delete existing common database", "Cannot Delete Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Finally
                        'clean up form and show converter form
                        Me.rdoJETCopyDatabase_UseExisting.Visible = False
                        Me.rdoJETCopyDatabase_Delete.Visible = False
                        Me.rdoJETCopyDatabase_UseExisting.Checked = True
                        Call Show_JETCopyDatabase()
                    End Try
                Else
                    ' Persists the same folder and provider as the make-database branch. The
                    ' "JETCopyDatabase" label value is what Previous from CoList looks for on the
                    ' SrcNemesis path.
                    Call Save_JETCopyDatabase()
                    go_Program.Persisted.JETCommonFolder = mo_Converter.NEW_JETCommonFolder
                    go_Program.Persisted.Provider = mo_Converter.NEW_Provider
                    go_Program.Persisted.ProviderSelected = True
                    go_Program.SavePersistedData()
                    go_Program.SetCmnConnection()
                    go_User = New RenbeTix.Common.cUser(1, go_Program.Connection)
                    Me.lblCoList_Return.Text = "JETCopyDatabase"
                    Show_CoList()
                End If
                '
            Case "SQLServer"
                ' SQL setup runs over three pages in fixed order: server, password, then
                ' make-database. Previous walks them back in reverse.
                Save_SQLServer()
                Show_SQLPassword()
                '
            Case "SQLPassword"
                Save_SQLPassword()
                Show_SQLMakeDatabase()
                '
            Case "SQLMakeDatabase"
                ' Unlike the JET and copy branches, this case writes nothing to
                ' go_Program.Persisted before calling SetCmnConnection.
                Save_SQLMakeDatabase()
                go_Program.SetCmnConnection()
                go_User = New RenbeTix.Common.cUser(1, go_Program.Connection)
                Me.lblCoList_Return.Text = "SQLMakeDatabase"
                Show_CoList()
                '
            Case "SQLCopyDatabase"
                ' Deletion goes through clsConNemesis_Support.SQLDB_Delete with the name "N06" and
                ' the SQL settings gathered so far. TaskComplete shows no message; any other
                ' return code or exception shows the same message. In every case Finally shows the
                ' page again with only the use-existing choice left.
                If Me.rdoSQLCopyDatabase_Delete.Checked Then
                    Try
                        'Delete common database
                        lo_RD = clsConNemesis_Support.SQLDB_Delete("N06", mo_Converter.NEW_SQLSetup)
                        Select Case lo_RD
                            Case RenbeTix.Database.cDbCommon.CommonDataReturnCode.TaskComplete
                            Case RenbeTix.Database.cDbCommon.CommonDataReturnCode.UserNotAuthorized
                                MessageBox.Show("Unable to delete existing common database", "Cannot Delete Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Case Else
                                MessageBox.Show("Unable to delete existing common database", "Cannot Delete Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End Select
                    Catch lo_Ex
                        MessageBox.Show("Unable to delete existing common database", "Cannot Delete Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Finally
                        'clean up form and show converter form
                        Me.rdoSQLCopyDatabase_UseExisting.Visible = False
                        Me.rdoSQLCopyDatabase_Delete.Visible = False
                        Me.rdoSQLCopyDatabase_UseExisting.Checked = True
                        Call Show_SQLCopyDatabase()
                    End Try
                Else
                    ' Server, password option, user name and password come from NEW_SQLSetup, and
                    ' the provider is fixed to SQLProvider rather than read from NEW_Provider,
                    ' because this route comes from OldCommonDatabase and does not pass through
                    ' the Provider page.
                    Call Save_SQLCopyDatabase()
                    go_Program.Persisted.SQLServer = mo_Converter.NEW_SQLSetup.ServerName
                    go_Program.Persisted.SQLPasswordOption = mo_Converter.NEW_SQLSetup.PasswordOption
                    go_Program.Persisted.SQLUserName = mo_Converter.NEW_SQLSetup.UserName
                    go_Program.Persisted.SQLPassword = mo_Converter.NEW_SQLSetup.Password
                    go_Program.Persisted.Provider = RenbeTix.Support.cEnumB.Provider.SQLProvider
                    go_Program.Persisted.ProviderSelected = True
                    go_Program.SavePersistedData()
                    go_Program.SetCmnConnection()
                    go_User = New RenbeTix.Common.cUser(1, go_Program.Connection)
                    Me.lblCoList_Return.Text = "SQLCopyDatabase"
                    Show_CoList()
                End If
                '
            Case "CoList"
                Save_CoList()

                ' NEW_Provider picks the JET or SQL per-company setup page.
                Select Case mo_Converter.NEW_Provider
                    Case RenbeTix.Support.cEnumB.Provider.JETProvider
                        Show_JETCoSetup()
                    Case RenbeTix.Support.cEnumB.Provider.SQLProvider
                        Show_SQLCoSetup()
                End Select
                '
            Case "JETCoSetup"
                Save_JETCoSetup()
                ' Recording the setup page lets CoConvert return to the same kind of setup page,
                ' both for the next company and for Previous.
                Me.lblCoConvert_Return.Text = "JETCoSetup"
                Show_CoConvert()
                '
            Case "SQLCoSetup"
                Save_SQLCoSetup()
                Me.lblCoConvert_Return.Text = "SQLCoSetup"
                Show_CoConvert()
                '
            Case "CoConvert"
                Save_CoConvert()

                ' The loop over companies runs between CoConvert and a setup page. While
                ' IndexCurrentCompany, as left after Save_CoConvert, is below CoAL.Count, the
                ' setup page comes back. For example, with three companies and an index of 1 the
                ' setup page shows again; once the index reaches 3 the Done page follows.
                If mo_Converter.IndexCurrentCompany < mo_Converter.CoAL.Count Then
                    'There are more companys to convert, figure out which CO_SETUP form to return to
                    ls_Temp = Me.lblCoConvert_Return.Text
                    Select Case ls_Temp
                        Case "JETCoSetup"
                            Show_JETCoSetup()
                        Case "SQLCoSetup"
                            Show_SQLCoSetup()
                    End Select
                Else
                    'Done converting companies
                    Show_Done()
                End If
                '
            Case "Done"
                ' Done is the only page whose Next ends the wizard; closing pops go_FormStack
                ' through the Closed handler.
                Save_Done()
                Me.Close()
                '
        End Select
	End Sub
    '
    '=======================================================================================
	Private Sub btnPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrevious.Click
        Dim ls_Temp As String
        Dim ls_Last As String
        '
        '=======================================================================================
		Me.btnNext.Enabled = True
        '
        '=======================================================================================
        Select Case ms_CurrentPage
            ' Each backward step saves the current page before showing the earlier one, so values
            ' entered on a page survive a round trip. Welcome has no Case because Show_Welcome
            ' disables Previous, and btnNext is re-enabled above whatever the page.
            Case "Program"
                Save_Program()
                Show_Welcome()
                '
            Case "CoNotes"
                Save_CoNotes()
                Show_Program()
                '
            Case "EmNotes"
                Save_EmNotes()
                Show_CoNotes()
                '
            Case "Inactive"
                Save_Inactive()
                Show_EmNotes()
                '
            Case "Archive"
                Save_Archive()
                Show_Inactive()
                '
            Case "OldCommonFolder"
                Save_OldCommonFolder()
                ' When the mid-year flag is set, going back is handed to
                ' ByPassPages_MdYrConversion_Previous, matching the forward hand-off from the
                ' Program page.
                If Not mb_DoMdYrConversion Then
                    Show_Archive()
                Else
                    Call ByPassPages_MdYrConversion_Previous()
                End If
                '
            Case "OldCommonDatabase"
                Save_OldCommonDatabase()
                Show_Archive()
                '
            Case "Provider"
                Save_Provider()
                ' In the forward routing above, Provider is reached only from OldCommonFolder, so
                ' Previous returns there.
                Show_OldCommonFolder()
                '
            Case "JETCommonFolder"
                Save_JETCommonFolder()
                ' Mirrors the three forward routes into this page: from OldCommonDatabase for
                ' SrcNemesis, from Provider when SQL is available, and otherwise straight from
                ' OldCommonFolder.
                If mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.SrcNemesis Then
                    Show_OldCommonDatabase()
                ElseIf go_Program.SQLIsAvailable Then
                    Show_Provider()
                Else
                    Show_OldCommonFolder()
                End If
                '
            Case "JETMakeDatabase"
                Save_JETMakeDatabase()
                Show_JETCommonFolder()
                '
            Case "JETCopyDatabase"
                Save_JETCopyDatabase()
                Show_JETCommonFolder()
                '
            Case "SQLServer"
                Save_SQLServer()
                Show_Provider()
                '
            Case "SQLPassword"
                Save_SQLPassword()
                Show_SQLServer()
                '
            Case "SQLMakeDatabase"
                Save_SQLMakeDatabase()
                Show_SQLPassword()
                '
            Case "SQLCopyDatabase"
                Save_SQLCopyDatabase()
                ' The SQL copy page was entered from OldCommonDatabase with the SQL Server option,
                ' so Previous goes back there.
                Show_OldCommonDatabase()
                '
            Case "CoList"
                Save_CoList()
                ' The page before CoList is read from lblCoList_Return, which the Next branch that
                ' opened the list set. SrcNemesis arrives from a copy page and any other source
                ' from a make page. The "SQLCopyDatabase" value leads back to OldCommonDatabase
                ' rather than to the copy page itself.
                If mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.SrcNemesis Then
                    'Determine where to go back to from the company list
                    ls_Last = Me.lblCoList_Return.Text
                    Select Case ls_Last
                        Case "JETCopyDatabase"
                            Show_JETCopyDatabase()
                        Case "SQLCopyDatabase"
                            Show_OldCommonDatabase()
                    End Select
                Else
                    'Determine where to go back to from the company list
                    ls_Last = Me.lblCoList_Return.Text
                    Select Case ls_Last
                        Case "JETMakeDatabase"
                            Show_JETMakeDatabase()
                        Case "SQLMakeDatabase"
                            Show_SQLMakeDatabase()
                    End Select
                End If
                '
            Case "JETCoSetup"
                Save_JETCoSetup()
                Show_CoList()
                '
            Case "SQLCoSetup"
                Save_SQLCoSetup()
                Show_CoList()
                '
            Case "CoConvert"
                Save_CoConvert()
                ' Besides the two setup pages that Next writes, the value "CoList" is also
                ' accepted and leads back to the company list.
                ls_Temp = Me.lblCoConvert_Return.Text
                Select Case ls_Temp
                    Case "JETCoSetup"
                        Show_JETCoSetup()
                    Case "SQLCoSetup"
                        Show_SQLCoSetup()
                    Case "CoList"
                        Show_CoList()
                End Select
                    '
            Case "Done"
                Save_Done()
                ' From Done, Previous goes to the company list rather than to the last CoConvert
                ' page.
                Show_CoList()
        End Select
    End Sub
    '
    '=======================================================================================
    ' Screen Reset Code
    '=======================================================================================
    '
    '=======================================================================================
    Private Sub Show_Welcome()
        Dim ls_Message As String
        Dim laMessage(5) As String
		'
		'=======================================================================================
        If Not mb_ShowMdYrInfo Then
            '
            '=======================================================================================
            ls_Message = "This wizard will take you through the steps required to transfer data from RenbeTix Payroll " & mo_Converter.OLD_Year & " "
            ' The standard text names OLD_Year for both older programs, so with OLD_Year "2005"
            ' both program names in the message end in 2005.
            ls_Message = ls_Message & "or RenbeTix Payroll Plus " & mo_Converter.OLD_Year & " "
            ls_Message = ls_Message & "for use with RenbeTix Payroll Plus 2006."
            ls_Message = ls_Message & vbCrLf
            ls_Message = ls_Message & vbCrLf
            '
            laMessage(0) = ls_Message
            ' laMessage is a join buffer: slots 0 to 5 are filled and joined in one Concat, and
            ' the text then grows with plain &.
            laMessage(1) = "This process WILL NOT effect the "
            laMessage(2) = mo_Converter.OLD_Year
            laMessage(3) = " Data!  A copy of each company's data is created and then converted for use in "
            laMessage(4) = "2006"
            laMessage(5) = ".  "
            ls_Message = String.Concat(laMessage(0), laMessage(1), laMessage(2), laMessage(3), laMessage(4), laMessage(5))
            ls_Message = ls_Message & "The original data is unchanged.  You will still be able to use RenbeTix Payroll " & mo_Converter.OLD_Year & " after this process is completed."
            ls_Message = ls_Message & vbCrLf
            ls_Message = ls_Message & vbCrLf
            ls_Message = ls_Message & "Click the Next button to get started..."
            '
        Else
            '
            '=======================================================================================
            ls_Message = "This wizard will take you through the steps required to transfer data from RenbeTix Payroll " & mo_Converter.OLD_Year & ", "
            ' The mid-year variant lists three possible sources, including the new-year program,
            ' because the mid-year option converts from that program.
            laMessage(0) = ls_Message
            laMessage(1) = "RenbeTix Payroll Plus "
            laMessage(2) = mo_Converter.OLD_Year
            laMessage(3) = ", or RenbeTix Payroll "
            laMessage(4) = "2006"
            laMessage(5) = " "
            ls_Message = String.Concat(laMessage(0), laMessage(1), laMessage(2), laMessage(3), laMessage(4), laMessage(5))
            ls_Message = ls_Message & "for use with RenbeTix Payroll Plus 2006."
            ls_Message = ls_Message & vbCrLf
            ls_Message = ls_Message & vbCrLf
            '
            laMessage(0) = ls_Message
            ' laMessage is reused here; slot 5 still holds the " " from the first join but is left
            ' out of this four-piece Concat.
            laMessage(1) = "This process WILL NOT effect the RenbeTix Payroll "
            laMessage(2) = mo_Converter.OLD_Year
            laMessage(3) = " or RenbeTix Payroll "
            laMessage(4) = "2006"
            ls_Message = String.Concat(laMessage(0), laMessage(1), laMessage(2), laMessage(3), laMessage(4))
            ls_Message = ls_Message & " Data!  A copy of each company's data is created and then converted for use in RenbeTix Payroll Plus 2006.  "
            ls_Message = ls_Message & "The original data is unchanged.  You will still be able to access the previous RenbeTix Payroll program after this process is completed."
            ls_Message = ls_Message & vbCrLf
            ls_Message = ls_Message & vbCrLf
            ls_Message = ls_Message & "Click the Next button to get started..."
            '
        End If

		' The panel takes the shared mo_Size and mo_location captured in frmWizard_Load.
		Me.lblWelcome_Verbiage.Text = ls_Message
		Me.pnlWelcome.Size = mo_Size
		Me.pnlWelcome.Location = mo_location
		Me.pnlWelcome.Visible = True
        '
        '=======================================================================================
		ms_CurrentPage = "Welcome"
        '
        '=======================================================================================
		Me.picSolvino.Visible = False
        ' All option pictures are hidden and picStart is shown, so coming back here from Program
        ' clears whatever Set_Program displayed.
        Me.picNemesis.Visible = False
        Me.picMdyrSolvino.Visible = False
        Me.picStart.Visible = True
        ' Welcome is the first page, so Previous is disabled and btnPrevious_Click has no Welcome
        ' case.
        Me.btnPrevious.Enabled = False
        '
		ms_HelpTopic = "SysTransferringData"
    End Sub
    '
    '=======================================================================================
	Private Sub Save_Welcome()
        ' Welcome has no inputs, so saving only hides its panel before the next Show_ routine
        ' displays another.
        Me.pnlWelcome.Visible = False
    End Sub
    '
    '=======================================================================================
	Private Sub Show_Program()
        Dim lo_Reg As Microsoft.Win32.RegistryKey
        Dim ls_Key As String
        Dim ls_Message As String
        '
		'=======================================================================================
        If Not mb_ShowMdYrInfo Then
            ' go_Program.LastYear supplies the year in the title and text, while the detection
            ' below uses mo_Converter.OLD_Year and OLD_Year2.
            Me.lblProgram_Title.Text = " Program Used in " & go_Program.LastYear
            ls_Message = "The data transfer procedure depends on which RenbeTix Payroll program you used in " & go_Program.LastYear & "."
        Else
            Me.lblProgram_Title.Text = " Previous Program Used"
            ls_Message = "The data transfer procedure depends on which RenbeTix Payroll program you used in " & go_Program.LastYear & " or "
            ls_Message = ls_Message _
            & "whether mid-year payroll data will be transfered from RenbeTix Payroll " & "2006" & " "
        End If
        Me.lblProgram_Verbiage.Text = ls_Message
        '
        '=======================================================================================
        ' RenbeTix Payroll
        '=======================================================================================
        ls_Message = CStr(GetSetting("Payroll", "WinPay" & mo_Converter.OLD_Year2, "Common Data", ""))
        ' GetSetting returns its default "" when the section has no Common Data value, so any
        ' non-empty result counts as detected. With OLD_Year2 "05" the section read is WinPay05.
        If ls_Message <> "" Then
            Me.lblProgram_SolvinoDetected.ForeColor = System.Drawing.Color.Blue
            Me.lblProgram_SolvinoDetected.Text = "(Data for this program has been detected)"
            ' Detection fills DataSource only while it is NoSource, so a choice saved earlier by
            ' Save_Program is never replaced. When several installs are found, the first check
            ' wins: the WinPay section, then the LocalMachine key, then the mid-year section.
            If mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.NoSource Then
                mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.SrcSolvino
            End If
        Else
            Me.lblProgram_SolvinoDetected.ForeColor = System.Drawing.Color.Black
            Me.lblProgram_SolvinoDetected.Text = "(Data for this program has NOT been detected)"
        End If
        '
        '=======================================================================================
        ' RenbeTix Payroll Plus
        '=======================================================================================
        ls_Key = "SOFTWARE\\RenbeTix\\" & mo_Converter.OLD_Year & "\\"
        ' The LocalMachine subkey, named from OLD_Year, is opened read-only only to test that it
        ' exists, and is closed at once without reading any values.
        lo_Reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ls_Key, False)
        If (Not lo_Reg Is Nothing) Then
            lo_Reg.Close()
            Me.lblProgram_NemesisDetected.ForeColor = System.Drawing.Color.Blue
            Me.lblProgram_NemesisDetected.Text = "(Data for this program has been detected)"
            If mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.NoSource Then
                mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.SrcNemesis
            End If
        Else
            Me.lblProgram_NemesisDetected.ForeColor = System.Drawing.Color.Black
            Me.lblProgram_NemesisDetected.Text = "(Data for this program has NOT been detected)"
        End If

        '=======================================================================================
        ' Mid-year Program
        '=======================================================================================
        If mb_ShowMdYrInfo Then
            ' The mid-year option and its detection label appear only when mb_ShowMdYrInfo is set;
            ' otherwise both are hidden and the mid-year section is never read.
            Me.rdoProgram_MdYrSolvino.Visible = True
            Me.lblProgram_MdYrSolvinoDetected.Visible = True

            ' The mid-year install is looked up under the new year's section. For example,
            ' "2006".Substring(2, 2) gives "06", so the section is "WinPay06". It also maps to
            ' SrcSolvino.
            ls_Message = CStr(GetSetting("Payroll", "WinPay" & "2006".Substring(2, 2), "Common Data", ""))
            If ls_Message <> "" Then
                Me.lblProgram_MdYrSolvinoDetected.ForeColor = System.Drawing.Color.Blue
                Me.lblProgram_MdYrSolvinoDetected.Text = "(Data for this program has been detected)"
                If mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.NoSource Then
                    mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.SrcSolvino
                End If
            Else
                Me.lblProgram_MdYrSolvinoDetected.ForeColor = System.Drawing.Color.Black
                Me.lblProgram_MdYrSolvinoDetected.Text = "(Data for this program has NOT been detected)"
            End If
        Else
            Me.rdoProgram_MdYrSolvino.Visible = False
            Me.lblProgram_MdYrSolvinoDetected.Visible = False
        End If
        '
        Select Case mo_Converter.DataSource
            ' SrcSolvino covers both the older program and the mid-year install, so the mid-year
            ' flag decides which radio button is restored.
            Case RenbeTix.Support.cEnumB.DataSource.SrcSolvino
                If Not mb_DoMdYrConversion Then
                    Me.rdoProgram_Solvino.Checked = True
                Else
                    Me.rdoProgram_MdYrSolvino.Checked = True
                End If
            Case RenbeTix.Support.cEnumB.DataSource.SrcNemesis
                Me.rdoProgram_Nemesis.Checked = True
            ' NoSource, meaning nothing was detected and nothing was chosen, falls back to the
            ' rdoProgram_Solvino option.
            Case Else
                Me.rdoProgram_Solvino.Checked = True
        End Select
        ' Called directly because setting Checked to a value it already has raises no
        ' CheckedChanged event, and the picture and mb_DoMdYrConversion must still match the
        ' restored option.
        Call Set_Program()
        '
        '=======================================================================================
        Me.rdoProgram_Solvino.Text = "RenbeTix Payroll " & go_Program.LastYear & "."
        Me.rdoProgram_Nemesis.Text = "RenbeTix Payroll Plus " & go_Program.LastYear & "."
        '
        '=======================================================================================
        Me.pnlProgram.Size = mo_Size
        Me.pnlProgram.Location = mo_location
        Me.pnlProgram.Visible = True
        '
        '=======================================================================================
        ms_CurrentPage = "Program"
        '
        '=======================================================================================
        Me.btnPrevious.Enabled = True
        '
        ms_HelpTopic = "SysTransferringData"
        '
        If mb_ShowMdYrInfo Then
            ' The mid-year caption is filled only while that option is visible.
            Me.rdoProgram_MdYrSolvino.Text = "RenbeTix Payroll " & "2006" & "."
        End If
    End Sub
    '
    '=======================================================================================
	Private Sub Save_Program()
        ' A mid-year choice is stored as SrcSolvino too. Only mb_DoMdYrConversion, set in
        ' Set_Program, tells the two apart, and the Next and Previous routing depends on it.
        If Me.rdoProgram_Solvino.Checked OrElse Me.rdoProgram_MdYrSolvino.Checked Then
			mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.SrcSolvino
		End If
		' When none of the three options is checked, neither test matches and DataSource keeps its
		' earlier value.
		If Me.rdoProgram_Nemesis.Checked Then
			mo_Converter.DataSource = RenbeTix.Support.cEnumB.DataSource.SrcNemesis
		End If
        Me.pnlProgram.Visible = False
    End Sub
    '
    '=======================================================================================
	Private Sub rdoProgram_Solvino_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rdoProgram_Solvino.CheckedChanged
        ' CheckedChanged fires both when this option becomes checked and when it becomes
        ' unchecked, so Set_Program runs on both sides of a switch.
        Call Set_Program()
    End Sub
    '
    '=======================================================================================
	Private Sub rdoProgram_MdYrSolvino_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles rdoProgram_MdYrSolvino.CheckedChanged
		' Set_Program reads every option itself, so it does not matter which button's event called
		' it.
		Call Set_Program()
	End Sub
    '
    '=======================================================================================
	Private Sub Set_Program()
        ' Once any program option is shown, the neutral start picture is hidden; in this code only
        ' Show_Welcome shows it again.
        Me.picStart.Visible = False
        If Me.rdoProgram_Solvino.Checked Then
            Me.picSolvino.Visible = True
            Me.picNemesis.Visible = False
            Me.picMdyrSolvino.Visible = False
        ElseIf Me.rdoProgram_MdYrSolvino.Checked Then
            Me.picSolvino.Visible = False
            Me.picNemesis.Visible = False
            Me.picMdyrSolvino.Visible = True
        Else
            ' The Else branch covers rdoProgram_Nemesis and also the case where nothing is
            ' checked.
            Me.picSolvino.Visible = False
            Me.picNemesis.Visible = True
            Me.picMdyrSolvino.Visible = False
        End If

        ' The flag is recomputed from the options on every call rather than set once, so a later
        ' switch away from the mid-year option clears it again.
        If Me.rdoProgram_MdYrSolvino.Checked Then
            mb_DoMdYrConversion = True
        Else
            mb_DoMdYrConversion = False
        End If
    End Sub
    '
    '
End Class
