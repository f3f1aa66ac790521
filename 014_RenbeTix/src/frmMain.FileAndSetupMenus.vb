Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports RenbeTix.Support
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------
    '	frmMain
    '
    '	Main Form
    '
    ' *	@since Version 3.3.006, May 1, 1999
    '---------------------------------------------------------------------------
    '	Revisions:
    '
    '	mm/dd/yyyy	description (tag)
    '	10/01/2003	(EJ20031001) Create file menu items
    '	12/09/2003	Added Frequently Asked Questions to Help Menu
    '	01/05/2004	(ej20040105) Add Leaves to Company Setup
    '	03/05/2004	(ej20040305) Directly on main menu.  More Payroll as
    '					leave is disconnected from payroll.
    '	04/15/2005	(ej20050415) Add new import/export for legacy data.
    '	07/19/2006	(msg20060719) MessageBox converted to new format
    '	01/09/2007	GUI210078G (g20070109) Graphical User Interface Changes
    '	09/25/2007	HIP20070002 (h20070922) Update Label Function
    '---------------------------------------------------------------------------

#Region " Events "

    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Terminate has to come first because End stops the process at once; nothing after End
        ' runs.
        clsCMain.Terminate()
        End
    End Sub

    ''' <summary>
    ''' Shows up to four recent companies from go_User.LastFour0 to LastFour3. A slot is shown only
    ''' when its id is nonzero and clsCo.GetName returns a name. The separator shows when at least
    ''' one slot does. Each id is stored in its mi_IdLastFour field even when its slot is hidden.
    ''' </summary>
    Public Sub SetLastFour()
        '=================================================================
        ' SetLastFour builds the last few menu items.

        Dim li_Counter As Integer = 0
        Dim ls_Name As String = ""

        ' Hidden first; each slot that is shown turns it back on.
        mnuLastFourSep.Visible = False

        mi_IdLastFour0 = go_User.LastFour0
        ls_Name = clsCo.GetName(go_User.LastFour0, go_Program.Connection)
        If go_User.LastFour0 <> 0 And ls_Name <> "" Then
            mnuLastFourSep.Visible = True
            mnuLastFour0.Visible = True
            li_Counter += 1
            ' The numbers count only the shown items, so if slot 0 is hidden and slots 1 and 2 are
            ' shown, their texts are "&1 name" and "&2 name". The "&" makes the digit the menu
            ' access key.
            mnuLastFour0.Text = "&" + CStr(li_Counter) + " " + ls_Name
        Else
            mnuLastFour0.Visible = False
        End If

        mi_IdLastFour1 = go_User.LastFour1
        ls_Name = clsCo.GetName(go_User.LastFour1, go_Program.Connection)
        If go_User.LastFour1 <> 0 And ls_Name <> "" Then
            mnuLastFourSep.Visible = True
            mnuLastFour1.Visible = True
            li_Counter += 1
            mnuLastFour1.Text = "&" + CStr(li_Counter) + " " + ls_Name
        Else
            mnuLastFour1.Visible = False
        End If

        mi_IdLastFour2 = go_User.LastFour2
        ls_Name = clsCo.GetName(go_User.LastFour2, go_Program.Connection)
        If go_User.LastFour2 <> 0 And ls_Name <> "" Then
            mnuLastFourSep.Visible = True
            mnuLastFour2.Visible = True
            li_Counter += 1
            mnuLastFour2.Text = "&" + CStr(li_Counter) + " " + ls_Name
        Else
            fMain.mnuLastFour2.Visible = False
        End If

        mi_IdLastFour3 = go_User.LastFour3
        ls_Name = clsCo.GetName(go_User.LastFour3, go_Program.Connection)
        If go_User.LastFour3 <> 0 And ls_Name <> "" Then
            mnuLastFourSep.Visible = True
            fMain.mnuLastFour3.Visible = True
            li_Counter += 1
            fMain.mnuLastFour3.Text = "&" + CStr(li_Counter) + " " + ls_Name
        Else
            fMain.mnuLastFour3.Visible = False
        End If

    End Sub

    Sub ProgressStart(ByVal as_Text As String, ByVal ai_Maximum As Integer)
        '=================================================================
        '   ProgressStart

        '   Initializes and displays progress bar

        'L   Created
        '---------------------------------------------------------------------------

        lblProgress.Text = as_Text
        prg.Minimum = 0
        prg.Maximum = ai_Maximum
        ' prg.Value must stay between 0 and ai_Maximum. ProgressUpdate relies on the same range.
        prg.Value = 0

        lblProgress.Visible = True
        prg.Visible = True

        ' Refresh repaints at once, so the label and bar appear even while the long task keeps the
        ' UI thread busy.
        lblProgress.Refresh()
        prg.Refresh()

    End Sub

    ''' <summary>
    ''' An empty as_Text leaves the current label text in place.
    ''' </summary>
    Sub ProgressUpdate(ByVal ai_Value As Integer, Optional ByVal as_Text As String = "")
        '=================================================================
        '   ProgressUpdate

        '   Updates progress bar and optionally changes label text

        'L   Created
        '---------------------------------------------------------------------------

        If as_Text <> "" Then
            lblProgress.Text = as_Text
            lblProgress.Refresh()
        End If

        ' A value outside 0 to the ai_Maximum given to ProgressStart makes ProgressBar throw
        ' ArgumentOutOfRangeException.
        prg.Value = ai_Value

    End Sub

    Sub ProgressEnd()
        '=================================================================
        '   ProgressEnd

        '   Hides progress bar and label.

        'L   Created
        '---------------------------------------------------------------------------

        lblProgress.Visible = False
        ' Value is left as it is; the next ProgressStart resets it to 0.
        prg.Visible = False


    End Sub

    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        '=================================================================
        '   mnuFileNew_Click

        ' (EJ20031001) Create file menu items

        '  (g20070109) Graphical User Interface Changes
        '  (h20070922) Update Label Function
        '---------------------------------------------------------------------------

        ' Go to full mode.
        If go_Program.ProgramMode = cEnum.ProgramMode.Rc Then
            ' Creating a company from Rc mode first switches to Em mode.
            clsPMain.SwitchMode(cEnum.ProgramMode.Em, False)
        End If

        If clsCMain.ClearAllForms() Then
            ' The new-company form matches the saved provider: SQL gets frmCoNew_SQL and any other
            ' provider gets frmCoNew_JET.
            If go_Program.Persisted.Provider = cEnumB.Provider.SQL Then
                Dim f As New frmCoNew_SQL
                f.MdiParent = fMain
                f.Show()
            Else
                Dim f As New frmCoNew_JET
                f.MdiParent = fMain
                f.Show()
            End If
        End If

    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        '=================================================================
        '   mnuFileOpen_Click

        '   Open an existing company

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        Dim ls_Msg As String
        Dim ls_Name As String
        Dim ls_Lock As String
        Dim lb_UseGroups As Boolean = False

        ' Create a file dialog.
        Dim l_Dialog As New OpenFileDialog()

        '  Show form to open database.
        Dim lfrm_Open As New frmCoOpen_SQL

        ' Stops before any dialog appears if an open form refuses to clear.
        If Not clsCMain.ClearAllForms() Then Return

        If go_Program.Persisted.Provider = cEnumB.Provider.SQL Then

            ' Only an OK answer from the dialog goes on to open a company.
            If lfrm_Open.ShowDialog() = DialogResult.OK Then
                ' An empty name means the database was not found or holds no company data. In that
                ' case the company is neither added to the list nor opened.
                ls_Name = clsCo.GetName(lfrm_Open.DataBaseName)
                If ls_Name = "" Then
                    ls_Msg = "Either the specified database, " + lfrm_Open.DataBaseName + ", could not be found or it contained no valid company data."
                    MessageBox.Show(ls_Msg, "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    ' Add the company to the list of available companies.
                    clsCo.AddToCmn(ls_Name, lfrm_Open.DataBaseName, 0, go_Program.Connection)

                    ' Open the company.
                    If clsCMain.OpenCompany(cEnumB.OpenCoCaller.FileOpen, 0, lfrm_Open.DataBaseName) = cEnumB.OpenCoResults.Success Then
                        ' Display settings in Current Mode.
                        lb_UseGroups = CBool(go_Company.GetSetting("Em Groups", "Use Groups", "0"))
                        ' Copies each mode's "Use Groups" company setting into the program
                        ' connection. A missing setting reads as "0", which is False.
                        go_Company.SaveGroupsOption(go_Program.Connection, cEnum.ProgramMode.Em, lb_UseGroups)
                        lb_UseGroups = CBool(go_Company.GetSetting("Rc Groups", "Use Groups", "0"))
                        go_Company.SaveGroupsOption(go_Program.Connection, cEnum.ProgramMode.Rc, lb_UseGroups)

                        ' Init runs only when OpenCompany reports Success; otherwise the main form
                        ' is left as it was.
                        clsPMain.Init()
                    End If
                End If
            End If

        Else

            ' Specify the caption
            l_Dialog.Title = "Open Company"

            ' Specify the initial Directory.
            l_Dialog.InitialDirectory = go_Program.Persisted.JETCommonFolder

            ' Specify file filters.
            l_Dialog.Filter = "RenbeTix Payroll 2006 Files (*.D06)|*.D06|All Files (*.*)|*.*"
            l_Dialog.FilterIndex = 0

            ' Set the default extension.
            l_Dialog.DefaultExt = "D06"

            ' Display the dialog box.
            l_Dialog.ShowDialog()

            '  Make sure there is company data inside.
            ls_Name = clsCo.GetName(l_Dialog.FileName)
            ' An empty name means the chosen file holds no company data, and nothing further
            ' happens.
            If ls_Name <> "" Then
                ls_Lock = clsCo.GetGUID(l_Dialog.FileName, True)

                ' The file opens only when its lock reads "UNLOCKED" or equals the GUID stored in
                ' this copy's settings.
                If (ls_Lock <> "UNLOCKED") And (ls_Lock <> go_Program.GetSetting("Program", "GUID", "")) Then
                    ls_Msg = "The data you are trying to use is associated with another copy of " & go_Program.Name & " and cannot be opened in this copy."
                    MessageBox.Show(ls_Msg, "Unable to Access Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    ' Add the company to the list of available companies.
                    clsCo.AddToCmn(ls_Name, l_Dialog.FileName, 0, go_Program.Connection)

                    ' Open the company.
                    If clsCMain.OpenCompany(cEnumB.OpenCoCaller.FileOpen, 0, l_Dialog.FileName) = cEnumB.OpenCoResults.Success Then
                        ' Display settings in Current Mode.
                        lb_UseGroups = CBool(go_Company.GetSetting("Em Groups", "Use Groups", "0"))
                        go_Company.SaveGroupsOption(go_Program.Connection, cEnum.ProgramMode.Em, lb_UseGroups)
                        lb_UseGroups = CBool(go_Company.GetSetting("Rc Groups", "Use Groups", "0"))
                        go_Company.SaveGroupsOption(go_Program.Connection, cEnum.ProgramMode.Rc, lb_UseGroups)

                        clsPMain.Init()
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        '=================================================================
        '   mnuFileClose_Click

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return

        ' Close the company and initialize the main form.
        go_Company.Close(False)
        ' Init follows Close so the main form is rebuilt after the company is closed.
        clsPMain.Init()

    End Sub

    Private Sub mnuFileDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileDelete.Click
        '=================================================================
        '   mnuFileDelete_Click

        '   Delete company database.

        'LC  Added Sql code using "Drop Database", as long as location is local instance.
        'L   Created
        '---------------------------------------------------------------------------

        Dim ls_Msg As String
        Dim lcmd_SQLCommand As System.Data.OleDb.OleDbCommand
        Dim lcn_HostName As System.Data.OleDb.OleDbConnection = Nothing
        Dim ls_ConnectionString As String

        ' Warn user.
        ls_Msg = "This will remove " + go_Company.Name + " from the system." & vbCrLf & vbCrLf
        ls_Msg += "Everything associated with this company will be deleted.  The company setup and all of the employees, along with all of the payroll and leave data will be erased.  THIS PROCESS IS NOT REVERSABLE!" & vbCrLf & vbCrLf
        ls_Msg += "Are you really sure that is what you want to do?"

        ' Nothing is touched unless the user answers Yes and every open form can be cleared. The
        ' default cursor is restored below on every path.
        If MessageBox.Show(ls_Msg, "Delete Company", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            If clsCMain.ClearAllForms() Then
                Cursor.Current = Cursors.WaitCursor

                ' Remove item from comn database.
                ls_Msg = go_Company.Database
                ' The database name is saved in ls_Msg before Close. The company is closed before
                ' its file is deleted or its database is dropped.
                go_Company.Close(False)
                ' The extra parentheses pass a copy of ls_Msg, so it still holds the database name
                ' for the file delete or database drop below, whatever RemoveFromCmn does with its
                ' argument.
                clsCo.RemoveFromCmn((ls_Msg), go_Program.Connection)

                ' Delete the file, or drop the database for SQL Server.
                If go_Program.Persisted.Provider = cEnumB.Provider.JET Then
                    ' If a JET database, try to delete the file.
                    Try
                        File.Delete(ls_Msg)
                    Catch ex As Exception
                        MessageBox.Show("The company has been removed from the list of available companies but its data file could not be deleted: " + ls_Msg, "Delete Company", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                ElseIf go_Program.Persisted.Provider = cEnumB.Provider.SQL Then
                    ' If a SQL Server database, try to drop.
                    Try
                        ' SQLPasswordOption True uses Windows integrated security. False logs on
                        ' with the saved SQL Server user name and password.
                        If go_Program.Persisted.SQLPasswordOption Then
                            ls_ConnectionString = "Provider=SQLOLEDB.1;Persist Security Info=False;Integrated Security=SSPI;" & _
                                                  "Data Source=" & go_Program.Persisted.SQLServer

                        Else
                            ls_ConnectionString = "Provider=SQLOLEDB.1;Persist Security Info=False;" & _
                              "User ID=""" & Replace(go_Program.Persisted.SQLUserName, """", """""") & """;" & _
                              "Password=""" & Replace(go_Program.Persisted.SQLPassword, """", """""") & """;" & _
                              "Data Source=" & go_Program.Persisted.SQLServer
                        End If

                        ' Connects to the server without naming the company database, because SQL
                        ' Server will not drop a database that the current connection is using.
                        lcn_HostName = New System.Data.OleDb.OleDbConnection(ls_ConnectionString)
                        lcn_HostName.Open()
                        ' Brackets quote the name, and each "]" inside it is doubled, so a
                        ' database named Co]1 becomes DROP DATABASE [Co]]1]. ls_ConnectionString
                        ' is reused here to hold the command text.
                        ls_ConnectionString = "DROP DATABASE [" & Replace(ls_Msg, "]", "]]") & "]"
                        lcmd_SQLCommand = New System.Data.OleDb.OleDbCommand(ls_ConnectionString, lcn_HostName)

                        lcmd_SQLCommand.ExecuteNonQuery()
                        lcn_HostName.Close()

                    Catch SQLex As OleDbException
                        ' On the right side ls_Msg still holds the database name, so the message
                        ' ends with the name to be removed. By now the company is already off the
                        ' list, even though the database remains.
                        ls_Msg = "The company has been removed from the list of available companies " +
                            "but the database could not be deleted from SQL Server.  You should have your SQL Server administrator remove this database: " + ls_Msg
                        MessageBox.Show(ls_Msg, "Delete Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Finally
                        If lcn_HostName IsNot Nothing Then lcn_HostName.Dispose()
                    End Try
                End If

                ' Clear the last four company array1
                mi_IdLastFour0 = 0
                ' SetLastFour hides any slot whose id is 0, so clearing both the field and
                ' go_User.LastFour0 keeps slot 0 hidden from now on. Only slot 0 is reset; the
                ' other slots keep their ids.
                go_User.LastFour0 = 0
                clsPMain.Init()
            End If
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuImPayroll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImPayroll.Click
        '=================================================================
        '   mnuImPayroll_Click

        '   Show form to handle the importing of data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmIm_Payroll.DefInstance.Show()

    End Sub

    Private Sub mnuImTimesheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImTimesheet.Click
        '=================================================================
        '   mnuImTimesheet_Click

        '   Show form to handle the importing of data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmIm_Timesheet.DefInstance.Show()

    End Sub

    Private Sub mnuImForm1099_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImForm1099.Click
        '=================================================================
        '   mnuImForm1099_Click

        '   Show form to handle the importing of data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------
        If Not clsCMain.ClearAllForms() Then Return
        frmIm_Form1099.DefInstance.Show()

    End Sub

    ''' <summary>
    ''' The employee and recipient import items both open the same form.
    ''' </summary>
    Private Sub mnuImEmployees_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImRecipients.Click, mnuImEmployees.Click
        '=================================================================
        ' mnuImEmployees_Click

        ' Show form to handle the importing of data.

        ' dj20120706 HIP120706V Import Data View Issue
        '---------------------------------------------------------------------------
        If Not clsCMain.ClearAllForms() Then Return
        frmIm_Employees.DefInstance.Show()
    End Sub

    Private Sub mnuImPyStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImPyStandard.Click
        '=================================================================
        '   mnuImPyStandard_Click

        '   Show form to handle the importing of standard payroll data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        ' The importer is built with the PayrollStandard identifier and handed to the form. The
        ' advanced item below differs only in its identifier.
        Dim lm_Im As New clsIm(cEnumB.ImIdentifier.PayrollStandard)
        Dim lfrm_Im As New frmIm_Legacy_Payroll(lm_Im)

        lfrm_Im.MdiParent = fMain
        lfrm_Im.Show()

    End Sub

    Private Sub mnuImPyAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImPyAdvanced.Click
        '=================================================================
        '   mnuImPyAdvanced_Click

        '   Show form to handle the importing of advanced payroll data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lm_Im As New clsIm(cEnumB.ImIdentifier.PayrollAdvanced)
        Dim lfrm_Im As New frmIm_Legacy_Payroll(lm_Im)

        lfrm_Im.MdiParent = fMain
        lfrm_Im.Show()

    End Sub


    Private Sub mnuImLegacyEmComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImLegacyEmComplete.Click
        '=================================================================
        '   mnuImLegacyEmComplete_Click

        '   Show form to handle the importing of legacy module data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        ' Not given an MDI parent, so this opens as a separate top-level window, unlike the
        ' payroll imports above. The matching export item passes the same number to
        ' frmEx_LegacyEmData.
        Dim lfrm_Im As New frmIm_Legacy_EmData(102)

        lfrm_Im.Show()

    End Sub

    Private Sub mnuImLegacyEmLimited_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImLegacyEmLimited.Click
        '=================================================================
        '   mnuImLegacyEmLimited_Click

        '   Show form to handle the importing of legacy module data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_Im As New frmIm_Legacy_EmData(104)

        lfrm_Im.Show()

    End Sub

    Private Sub mnuImLegacyRcLimited_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImLegacyRcLimited.Click
        '=================================================================
        '   mnuImLegacyRcLimited_Click

        '   Show form to handle the importing of legacy module data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_Im As New frmIm_Legacy_EmData(105)

        lfrm_Im.Show()


    End Sub

    Private Sub mnuImLegacyRcComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImLegacyRcComplete.Click
        '=================================================================
        '   mnuImLegacyRcComplete_Click

        '   Show form to handle the importing of legacy module data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_Im As New frmIm_Legacy_EmData(103)

        lfrm_Im.Show()

    End Sub

    ''' <summary>
    ''' The employee and recipient export items both open the same form.
    ''' </summary>
    Private Sub mnuExportEmployees_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExEmployees.Click, mnuExRecipients.Click
        '=================================================================
        ' mnuExportEmployees_Click

        ' Show form to handle the exporting of data.
        If Not clsCMain.ClearAllForms() Then Return
        frmEx_Employees.DefInstance.Show()
    End Sub

    Private Sub mnuExLegacyEmComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExLegacyEmComplete.Click

        '=================================================================
        '   mnuExLegacyEmComplete_Click

        '   Show form to handle the exporting of legacy module data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_Ex As New frmEx_LegacyEmData(102)

        lfrm_Ex.Show()
    End Sub

    Private Sub mnuExLegacyEmLimited_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExLegacyEmLimited.Click
        '=================================================================
        '   mnuExLegacyEmLimited_Click

        '   Show form to handle the exporting of legacy module data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_Ex As New frmEx_LegacyEmData(104)

        lfrm_Ex.Show()

    End Sub

    Private Sub mnuExLegacyRcLimited_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExLegacyRcLimited.Click
        '=================================================================
        '   mnuExLegacyRcLimited_Click

        '   Show form to handle the exporting of legacy module data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_Ex As New frmEx_LegacyEmData(105)

        lfrm_Ex.Show()

    End Sub

    Private Sub mnuExLegacyRcComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExLegacyRcComplete.Click
        '=================================================================
        '   mnuExLegacyRcComplete_Click

        '   Show form to handle the exporting of legacy module data.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_Ex As New frmEx_LegacyEmData(103)

        lfrm_Ex.Show()

    End Sub

    Private Sub mnuUserSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUserSettings.Click
        '=================================================================
        '   mnuUserSettings_Click

        '   Show form to handle the user settings.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '    (g20070109) Graphical User Interface Changes
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmUserSettings.DefInstance.Show()

    End Sub
    Private Sub mnuPasswordOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPasswordOption.Click
        '=================================================================
        '   mnuPasswordOption_Click

        '   Show form to handle the password options.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_Pr As New frmMainPasswordOption

        ' Shown modally, so this handler waits until the form closes.
        lfrm_Pr.ShowDialog()
    End Sub

    Private Sub mnuDatabaseOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabaseOption.Click
        '=================================================================
        '   mnuDatabaseOption_Click

        '   Show form to handle the database options.

        'L   Created
        '    (g20070109) Graphical User Interface Changes
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return

        frmMainDatabaseOption.DefInstance.Show()

    End Sub

    Private Sub mnuEmailSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmailSetup.Click
        '=================================================================
        '   mnuEmailSetup_Click

        '   Show form to handle the email setup options.

        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return

        Dim lfrm_Setup As New frmMainEmailSetup

        lfrm_Setup.ShowDialog()

    End Sub

    Private Sub mnuPrinterOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrinterOptions.Click


        If Not clsCMain.ClearAllForms() Then Return
        frmMainPrinterOption.DefInstance.Show()

    End Sub


    Private Sub mnuLastFour0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLastFour0.Click
        '=================================================================
        '   mnuLastFour0_Click

        ' (EJ20031001) Create file menu items

        '---------------------------------------------------------------------------

        Dim liResults As Integer

        ' Clear all the forms in use.
        If Not clsCMain.ClearAllForms() Then Return

        ' Opens the id saved by the last SetLastFour call, not the current go_User value.
        ' SetLastFour has to run again after go_User's list changes, or the menu text and the id
        ' can drift apart. The other three slots work the same way.
        liResults = clsCMain.OpenCompany(cEnumB.OpenCoCaller.LastFour, mi_IdLastFour0, "")
        If liResults = cEnumB.OpenCoResults.Success Then
            clsPMain.Init()

        End If

    End Sub

    Private Sub mnuLastFour1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLastFour1.Click
        '=================================================================
        '   mnuLastFour1_Click

        ' (EJ20031001) Create file menu items

        '---------------------------------------------------------------------------

        Dim liResults As Integer

        ' Clear all the forms in use.
        If Not clsCMain.ClearAllForms() Then Return

        liResults = clsCMain.OpenCompany(cEnumB.OpenCoCaller.LastFour, mi_IdLastFour1, "")
        If liResults = cEnumB.OpenCoResults.Success Then
            clsPMain.Init()

        End If

    End Sub

    Private Sub mnuLastFour2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLastFour2.Click
        '=================================================================
        '   mnuLastFour2_Click

        ' (EJ20031001) Create file menu items

        '---------------------------------------------------------------------------

        Dim liResults As Integer

        ' Clear all the forms in use.
        If Not clsCMain.ClearAllForms() Then Return

        liResults = clsCMain.OpenCompany(cEnumB.OpenCoCaller.LastFour, mi_IdLastFour2, "")
        If liResults = cEnumB.OpenCoResults.Success Then
            clsPMain.Init()

        End If

    End Sub

    Private Sub mnuLastFour3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLastFour3.Click
        '=================================================================
        '   mnuLastFour3_Click

        ' (EJ20031001) Create file menu items

        '---------------------------------------------------------------------------

        Dim liResults As Integer

        ' Clear all the forms in use.
        If Not clsCMain.ClearAllForms() Then Return

        liResults = clsCMain.OpenCompany(cEnumB.OpenCoCaller.LastFour, mi_IdLastFour3, "")
        If liResults = cEnumB.OpenCoResults.Success Then
            clsPMain.Init()

        End If

    End Sub


    ''' <summary>
    ''' Asks every open form to clear, logs off, closes the company, then tries to reopen the
    ''' company in go_User.LastFour0. The OpenCompany result is ignored, and Init runs either way.
    ''' </summary>
    Private Sub mnuExitLogOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExitLogOff.Click
        '=================================================================
        '   mnuExitLogOff_Click

        ' (EJ20031001) Create file menu items

        '---------------------------------------------------------------------------

        ' Clear all the forms in use.
        If Not clsCMain.ClearAllForms() Then Return

        ' Save the user name for log on.
        clsCMain.LogOff()

        ' Close the existing company.
        go_Company.Close(False)

        ' Try to auto open the last company.
        clsCMain.OpenCompany(cEnumB.OpenCoCaller.LogOnOff, go_User.LastFour0, "")

        ' Initialize main form
        clsPMain.Init()

    End Sub

    ''' <summary>
    ''' Exits without calling ClearAllForms. Terminate runs before End stops the process.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        '=================================================================
        '   mnuExit_Click

        ' (EJ20031001) Create file menu items

        '---------------------------------------------------------------------------

        clsCMain.Terminate()
        End

    End Sub
    Private Sub mnuSetupCoSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupCoSetup.Click
        '=================================================================
        '   mnuSetupCoSetup_Click

        '   Open main company setup form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmCoMod.DefInstance.Show()

    End Sub

    Private Sub mnuSetupCompanyIncomeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupInc.Click
        '=================================================================
        ' mnuSetupCompanyIncomeList_Click

        ' Open company income list form

        ' dj20110526
        '---------------------------------------------------------------------------
        ' Clear any forms opened

        If Not clsCMain.ClearAllForms() Then Return

        ' Bring Income Type lists form into view

        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.CoInc).Show()

    End Sub

    Private Sub mnuSetupCompanyLeave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupLv.Click
        '=================================================================
        ' mnuSetupCompanyLeave_Click

        ' Open company leave list form

        ' dj20110531
        '---------------------------------------------------------------------------
        ' Clear any forms opened

        If Not clsCMain.ClearAllForms() Then Return

        ' Bring Leave lists form into view

        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.CoLv).Show()

    End Sub

    Private Sub mnuSetupCompanyTaxList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupTax.Click
        '=================================================================
        ' mnuSetupCompanyTaxList_Click

        ' Open company tax list form

        ' dj20110613
        '---------------------------------------------------------------------------
        ' Clear any forms opened

        If Not clsCMain.ClearAllForms() Then Return

        ' Bring Tax lists form into view

        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.CoTax).Show()

    End Sub

    Private Sub mnuSetupCompanyDeductionList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupDed.Click
        '=================================================================
        ' mnuSetupCompanyDeductionList_Click

        ' Open company deduction list form

        ' dj20110616
        '---------------------------------------------------------------------------
        ' Clear any forms opened

        If Not clsCMain.ClearAllForms() Then Return

        ' Bring Deduction lists form into view

        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.CoDed).Show()

    End Sub




    Private Sub mnuSetup1099MISCCmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup1099MISCCmp.Click
        '=================================================================
        '   mnuSetup1099MISCCmp_Click

        '   Open company 1099-MISC list form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.Co1099MISC).Show()

    End Sub

    Private Sub mnuSetup1099DIVCmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup1099DIVCmp.Click
        '=================================================================
        '   mnuSetup1099DIVCmp_Click

        '   Open company 1099-DIV list form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.Co1099DIV).Show()

    End Sub


    Private Sub mnuSetup1099INTCmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup1099INTCmp.Click
        '=================================================================
        '   mnuSetup1099INTCmp_Click

        '   Open company 1099-INT list form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.Co1099INT).Show()

    End Sub

    Private Sub mnuSetup1099RCmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup1099RCmp.Click
        '=================================================================
        '   mnuSetup1099RCmp_Click

        '   Open company 1099-R list form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.Co1099R).Show()

    End Sub

    Private Sub mnuSetup1099Tax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup1099Tax.Click
        '=================================================================
        '   mnuSetup1099Tax_Click

        '   Open company 1099 tax list form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        ' The 1099 tax list uses CoRp and the 1099 deduction list uses CoReportRDed, not CoTax and
        ' CoDed.
        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.CoRp).Show()

    End Sub

    Private Sub mnuSetup1099Ded_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup1099Ded.Click
        '=================================================================
        '   mnuSetup1099Ded_Click

        '   Open company 1099 deduction list form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.CoReportRDed).Show()

    End Sub

    Private Sub mnuSetupCoDpoList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupCoDpoList.Click
        '=================================================================
        '   mnuSetupCoDpoList_Click

        '   Open company deduction pay-out selection form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_CoDpo As New frmCoDpoSel(cEnum.TaxDed.Deduction)

        lfrm_CoDpo.ShowDialog()

    End Sub

    Private Sub mnuSetupCkAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupCkAct.Click
        '=================================================================
        '   mnuSetupCkAct_Click

        '   Open company check account list form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmCoFacSel.DefInstance(cEnumB.PayrollFactor.CoCkAct).Show()

    End Sub

    Private Sub mnuSetupEmSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupEmSettings.Click
        '=================================================================
        '   mnuSetupEmSettings_Click

        '   Open employee settings form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmEmSettings.DefInstance.Show()

    End Sub

    Private Sub mnuSetupEmGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupEmGroups.Click
        '=================================================================
        '   mnuSetupEmGroups_Click

        '   Open employee groups form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmEmGroups.DefInstance.Show()

    End Sub

    Private Sub mnuSetupEmCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupEmCustom.Click
        '=================================================================
        '   mnuSetupEmCustom_Click

        '   Open employee customized options form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        ' Employee and recipient customized options share frmEmCustom, told apart by EmRc.EM or
        ' EmRc.RC.
        frmEmCustom.DefInstance(cEnumB.EmRc.EM).Show()

    End Sub

    Private Sub mnuSetupRcSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupRcSettings.Click
        '=================================================================
        '   mnuSetupRcSettings_Click

        '   Open recipient settings form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmRcSettings.DefInstance.Show()

    End Sub

    Private Sub mnuSetupReGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupRcGroups.Click
        '=================================================================
        '   mnuSetupReGroups_Click

        '   Open recipient groups form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmRcGroups.DefInstance.Show()

    End Sub

    Private Sub mnuSetupRcCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupRcCustom.Click
        '=================================================================
        '   mnuSetupRcCustom_Click

        '   Open recipient customized options form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmEmCustom.DefInstance(cEnumB.EmRc.RC).Show()

    End Sub

    Private Sub mnuPasswordSystem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPasswordSystem.Click
        '=================================================================
        '   mnuPasswordSystem_Click

        '   Change system password.

        'L   Created
        '---------------------------------------------------------------------------

        Dim ls_Lock As String = Trim(go_Program.GetSetting("Program", "Control", ""))

        ' Because of the Trim, a blank or whitespace-only "Program"/"Control" setting counts as no
        ' password, so frmMainPasswordNew opens; anything else opens frmMainPasswordChange. Unlike
        ' most menu items, this one does not call ClearAllForms.
        If ls_Lock.Length = 0 Then
            Dim lfrm_Pr As New frmMainPasswordNew(cEnumB.PasswordType.System)
            lfrm_Pr.ShowDialog()
        Else
            Dim lfrm_Pr As New frmMainPasswordChange(cEnumB.PasswordType.System)
            lfrm_Pr.ShowDialog()
        End If


    End Sub

    Private Sub mnuPasswordCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPasswordCompany.Click
        '=================================================================
        '   mnuPasswordCompany_Click

        '   Change company password.

        '   Revisions:
        '       08/26/2011 Correct proper PasswordType.
        'L   Created
        '---------------------------------------------------------------------------

        Dim ls_Lock As String = Trim(go_Company.GetSetting("Program", "Control", ""))

        ' Same rule as the system password, but the setting is read from the company settings
        ' instead of the program settings.
        If ls_Lock.Length = 0 Then
            Dim lfrm_Pr As New frmMainPasswordNew(cEnumB.PasswordType.Company)
            lfrm_Pr.ShowDialog()
        Else
            Dim lfrm_Pr As New frmMainPasswordChange(cEnumB.PasswordType.Company)
            lfrm_Pr.ShowDialog()
        End If


    End Sub

    Private Sub mnuSetupUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupUsers.Click
        '=================================================================
        ' mnuSetupUsers_Click
        '
        ' Open user selection list
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        frmUserSel.DefInstance.Show()
    End Sub


    Private Sub mnuSetupActivationCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupActivationCode.Click
        Try

            Dim lp_StartUp As New System.Diagnostics.Process()

            lp_StartUp.StartInfo.FileName = "N06S.exe"

            lp_StartUp.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' Once the external program starts, this process ends at once through End, without
            ' calling clsCMain.Terminate.
            lp_StartUp.Start()

            End

        Catch ex As Exception
            ' Any exception from Start lands here, and the program keeps running.
            MessageBox.Show("The Startup Program is Missing!", "Critical Component Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return

        End Try
    End Sub
    Private Sub mnuSetupCheckEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupCheckEditor.Click
        '=================================================================
        '   mnuSetupCheckEditor_Click

        '   Open check design editor.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '   (hip20070912) Advanced Option Changes
        '   (hip20071017) Rename check formats.
        '   dj20081103 HIP071024V1 Add scrolling and zooming capabilities
        '   kjb20083024 HIP080228B Remove instances of Backcolor in Check Editor design.
        '   kjb20083029D HIP080228B Remove remnants of backcolor.
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim l_CkEdit As New RenbeTix.Check.cCkEdit(gu_Core, go_Program)

        l_CkEdit.ShowSelection()

    End Sub
    Private Sub mnuSetupDDOrg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupDDOrg.Click
        '=================================================================
        '   mnuSetupDDOrg_Click

        '   Open direct deposit organization selection form.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '   (EJ20031001) Create file menu items
        '   (hip20090127) Change Employer to Submitter/Organization/Issuer
        '   kjb20090806 HIP080805D Clean-up labels for Submitter/Organization/Issuer
        '---------------------------------------------------------------------------

        Dim lfrm_DDOrgSel As frmDDOrgSel

        ' The indented lines below are not inside an If; they run whenever ClearAllForms returns
        ' True.
        If Not clsCMain.ClearAllForms() Then Return
            '(hip20090130) Change Employer to Submitter/Organization/Issuer
            lfrm_DDOrgSel = New frmDDOrgSel
            lfrm_DDOrgSel.ShowDialog()

    End Sub
    Private Sub mnuSetupMMSubmitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupMMSubmitter.Click
        '=================================================================
        '   mnuSetupMMSubmitter_Click

        '   Show form to setup the reporter for MM.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '   IBF000461 (g20070410) MagTape changes
        '
        '   Revisions:
        '
        '       HIP070125B (g20070510) Payroll form printer selection
        '
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Cursor.Current = Cursors.WaitCursor
        ' Em mode gets the submitter form; any other mode gets the 1099 transmitter form.
        If go_Program.ProgramMode = cEnum.ProgramMode.Em Then
            Dim lfrm_Submitter As frmMMSubmitter = New frmMMSubmitter()
            lfrm_Submitter.ShowDialog()
        Else
            Dim lfrm_Transmitter As frmMM1099Transmitter = New frmMM1099Transmitter()
            lfrm_Transmitter.ShowDialog()
        End If

    End Sub

    Private Sub mnuSetup3rdParty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup3rdParty.Click
        '=================================================================
        '   mnuSetup3rdParty_Click

        '   Show form to handle the setup of the third party designee private
        '   information.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '   (hip20070912) Advanced Option Changes
        '	(hip20090120) Rename 3rd Party Designee to Paid Preparer
        '
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return

        Dim lfrm_3rdPartySetup As New frmMain3rdPartyDesignee()

        lfrm_3rdPartySetup.ShowDialog()

    End Sub
    Private Sub mnuSetupTaxFormPreparer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupTaxFormPreparer.Click
        '=================================================================
        '   mnuSetupTaxFormPreparer_Click

        '   Show form to handle the setup of the Tax form preparer private
        '   information.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '   	(hip20090120) Create Paid Preparer
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return

        Dim lfrm_PaidPreparerSetup As New frmMainPaidPreparer()

        lfrm_PaidPreparerSetup.ShowDialog()

    End Sub
    Private Sub mnuActDataTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActDataTime.Click
        '=================================================================
        '   mnuActDataTime_Click

        '   Show form to handle the data and time.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '   (g20070109) Graphical User Interface Changes
        '
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_TmSel As New frmTmSel
        lfrm_TmSel.MdiParent = fMain
        lfrm_TmSel.Show()

    End Sub

    ''' <summary>
    ''' Runs for the menu item and for a double-click on lblMode. Any mode other than Em switches to
    ''' Em, so the two modes alternate. Unlike other menu items, no ClearAllForms call comes first.
    ''' </summary>
    Private Sub mnuMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMode.Click, lblMode.DoubleClick
        '=================================================================
        '   mnuMode

        ' Alternate between full and recipient mode.

        ' Revisions:
        '   (g20070110) Add direct menu item to switch modes.
        '---------------------------------------------------------------------------
        ' Alternate between full and recipient mode.

        If go_Program.ProgramMode = cEnum.ProgramMode.Em Then
            clsPMain.SwitchMode(cEnum.ProgramMode.Rc, True)
        Else
            clsPMain.SwitchMode(cEnum.ProgramMode.Em, True)
        End If
    End Sub


    Private Sub mnuActLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActLabels.Click
        '=================================================================
        '   mnuActLabels_Click

        '   Show form to handle the setting up of labels.

        'LC  Exit function if form could not be cleared.
        'L   Created
        '   (g20070109) Graphical User Interface Changes
        '   dj20080716 HIP20090216B Change Digital Trends to Solutions
        '
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        ' Uses the employee label identifier, the same one mnuLabelsEm_Click uses.
        Dim lfrm_SpLabels As New frmSpLabels(cEnumR.RpIdentifier.RpEm_LabelS)


        lfrm_SpLabels.Show()


    End Sub

    ''' <summary>
    ''' No Handles clause, so this runs only where it is attached with AddHandler or called
    ''' directly. The Em and Rc label handlers below are the same.
    ''' </summary>
    Public Sub mnuLabelsCo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '=================================================================
        '   mnuLabelsCo_Click


        '	Revisions:
        '
        '		HIP20070921 (g20070912) Centralize Label Functions
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_SpLabels As New frmSpLabels(cEnumR.RpIdentifier.RpCo_LabelS)

        lfrm_SpLabels.Show()


    End Sub

    Public Sub mnuLabelsEm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '=================================================================
        '   mnuLabelsEm_Click

        '
        '	Revisions:
        '
        '		HIP20070921 (g20070912) Centralize Label Functions
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_SpLabels As New frmSpLabels(cEnumR.RpIdentifier.RpEm_LabelS)

        lfrm_SpLabels.Show()


    End Sub

    Public Sub mnuLabelsRc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '=================================================================
        '   mnuLabelsRc_Click


        '	Revisions:
        '
        '		HIP20070921 (g20070912) Centralize Label Functions
        '---------------------------------------------------------------------------

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_SpLabels As New frmSpLabels(cEnumR.RpIdentifier.RpRc_LabelS)

        lfrm_SpLabels.Show()

    End Sub

    Private Sub mnuActWorksheets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActWorksheets.Click
        '=================================================================
        '   mnuActWorksheets_Click

        '   Show the employee worksheet selection form.

        If Not clsCMain.ClearAllForms() Then Return
        Dim lfrm_Worksheets As New frmEmWorksheetSel

        lfrm_Worksheets.Show()

    End Sub

#End Region

End Class
