' Starts the program and keeps the main window in step with the Payroll and Form 1099 modes. Main
' runs once: it stops if another copy is running, hands over to N06S.exe when setup is incomplete,
' and loops until the common database connects. It then applies the configured access level and
' opens a company from the command line or from the user's default, then calls Init before
' entering the message loop. Init and SwitchMode share the globals go_Program, go_Company and
' fMain: Init reflects whether a company is open and restores its saved mode, while SwitchMode
' shows the matching menus and toolbar. StackMenuBuilder fills both report stack menus with
' StackMenuItem entries that run their stack when clicked.
Imports RenbeTix.Common

Partial Public Class clsPMain
    Public Shared IdSelected As Integer

    <STAThread()> _
    Public Shared Sub Main()
        Dim lo_Prev As New Process
        Dim ls_Command As String
        Dim ls_CompanyName As String
        Dim ls_Message As String
        Dim lo_Splash As About.frmSplash
        Dim le_CoMode As String
        Dim lf_Password As frmMainPassword
        Dim lf_NewPassword As frmMainPasswordNew
        Dim lf_Logon As frmUserLogon
        Dim ldt_TodaysDate As Date
        Dim ldt_ExpirationDate As Date
        Dim lf_RenewalMessage As frmMainRenewal
        Dim ls_User As String

        ' ************************************************************************************************
        ' Enable XP style icons and buttons
        Application.EnableVisualStyles()
        Application.DoEvents()

        ' Changing the current directory to support drag and drop from windows explorer
        ' Ensures that the current directory is the one that the application is in.
        Dim currentDirectory As String = Application.ExecutablePath
        ' The executable path is reduced to its folder and made the working directory, so relative
        ' paths used later resolve against the program's own folder rather than wherever it was
        ' launched from.
        currentDirectory = System.IO.Path.GetDirectoryName(currentDirectory)
        System.IO.Directory.SetCurrentDirectory(currentDirectory)

        ' **************************************************************************************************
        ' Limit to one instance per company
        For Each lo_Prev In _
         Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
            ' The process list includes this process too, so only a different process with the
            ' same process name counts; that copy is brought to the front and this one exits at
            ' once.
            If lo_Prev.Id <> Process.GetCurrentProcess.Id Then
                AppActivate(lo_Prev.Id)
                End
            End If
        Next

        ' *****************************************************************************************************
        ' Do not show the splash screen if the /NOSPLASH command switch is passed
        ls_Command = Command()

        ' Command() holds only the arguments, and IndexOf is case-sensitive, so "/nosplash" in
        ' lower case still shows the splash.
        If ls_Command.IndexOf("/NOSPLASH") = -1 Then
            lo_Splash = New About.frmSplash()
            lo_Splash.Show()
            lo_Splash.Refresh()
        End If

        ' *****************************************************************************************************
        ' Set-up and load objects
        ' The globals live in N06S.exe: the first touch loads it, so they are set once setup is known complete.
        Dim lo_Program As New RenbeTix.Common.cProgram
        ' Persisted data must be loaded before SetupComplete and the opening window state below
        ' are read.
        lo_Program.GetPersistedData()

        ' *****************************************************************************************************
        ' First time run of a new edition type: Start the Setup Program
        If Not lo_Program.SetupComplete Then
            ' When setup is incomplete the program always ends here: after N06S.exe starts, or via
            ' the Finally after the error message if starting it throws.
            Try
                lo_Prev.StartInfo.FileName = "N06S.exe"
                lo_Prev.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                lo_Prev.Start()
                End
            Catch eIO As Exception
                MessageBox.Show( _
                    "The Startup Program is Missing!", _
                    "Critical Component Not Found", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            Finally
                End
            End Try
        End If
        ' The global is assigned only after the setup check, and everything below, including fMain
        ' and the mode switch, reads go_Program rather than the local.
        go_Program = lo_Program

        ' *****************************************************************************************************
        ' Persisted settings to constructor
        fMain.Location = go_Program.Persisted.OpeningState.Location
        fMain.Size = go_Program.Persisted.OpeningState.Size
        fMain.WindowState = go_Program.Persisted.OpeningState.WindowState
        fMain.Text = go_Program.Name
        ' At this point no company is open; SwitchMode is called with its default of clearing
        ' forms, and Init later reapplies the company's saved mode without clearing.
        clsPMain.SwitchMode(Support.cEnum.ProgramMode.Payroll)
        fMain.Show()

        ' *****************************************************************************************************
        ' System database will be created or opened before anything proceeds
        Do
            If Not go_Program.Persisted.ProviderSelected AndAlso _
                Not clsPMain.TryStartWizard() Then

                ' User cancelled Start Wizard and has not yet selected a system provider
                End
            End If

            ' A successful connection is the only normal way out of the loop; every other path
            ' either retries or ends the program.
            If go_Program.SetCmnConnection() Then Exit Do

            ls_Message = _
                "The common database could not be found or could not be opened.  " & _
                "Would you like to try to create a new one?"

            ' The default button is No, so pressing Enter ends the program rather than retrying.
            If MessageBox.Show( _
                ls_Message, _
                "No common database", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button2) = _
                DialogResult.Yes Then
                ' Clearing ProviderSelected makes the next pass of the loop run the start wizard
                ' again, so the user can pick or create a different database.
                go_Program.Persisted.ProviderSelected = False
            Else
                End
            End If
        Loop

        ' ******************************************************************************************************
        ' Check authoritization level
        Select Case CType(go_Program.GetSetting("Program", "Authorization", "1"), Support.cEnum.AccessControl)
            ' The authorization setting defaults to "1" when absent. A value matching none of the
            ' three cases runs no branch and leaves go_User as it was.
            Case Support.cEnum.AccessControl.Level1
                ' Levels 1 and 2 both load user 1; level 2 may additionally demand the system
                ' password.
                go_User = New RenbeTix.Common.cUser(1, go_Program.Connection)
            Case Support.cEnum.AccessControl.Level2
                go_User = New RenbeTix.Common.cUser(1, go_Program.Connection)
                ' The password prompt runs only when the /PASSWORD switch is absent and the System
                ' Password setting converts to True.
                If ls_Command.IndexOf("/PASSWORD") = -1 AndAlso CBool(go_Program.GetSetting("Program", "System Password", "False")) Then
                    ls_User = Trim(go_Program.GetSetting("Program", "Control", ""))

                    ' Length is converted to Boolean, so any non-empty trimmed Control value
                    ' triggers the prompt and an empty one skips it.
                    If ls_User.Length Then

                        lf_Password = New frmMainPassword(Support.cEnumB.PasswordType.AppAccess, ls_User, "")
                        lf_Password.ShowDialog()
                        ' Any result other than Yes, including closing the dialog, shuts down
                        ' through clsCMain.Terminate before ending.
                        If lf_Password.DialogResult <> DialogResult.Yes Then
                            clsCMain.Terminate()
                            End
                        End If
                    End If
                End If
            Case Support.cEnum.AccessControl.Level3
                ' Without /USER the logon form must succeed; with /USER the given user id is
                ' loaded directly and no password is asked.
                If ls_Command.IndexOf("/USER") = -1 Then
                    lf_Logon = New frmUserLogon
                    If Not lf_Logon.Display Then
                        clsCMain.Terminate()
                        End
                    ElseIf (go_User.Password = Support.cGenB.EncryptString("PASSWORD")) Or (go_User.Password = "") Then
                        lf_NewPassword = New frmMainPasswordNew(Support.cEnumB.PasswordType.Logon)
                        lf_NewPassword.ShowDialog()

                        If lf_NewPassword.DialogResult <> DialogResult.Yes Then
                            clsCMain.Terminate()
                            End
                        End If
                    End If

                Else
                    ' Adding 6 skips "/USER" and the following space. For example, "/USER 12 /OPEN
                    ' Acme" yields "12 /OPEN Acme", which the next line cuts at " /" to "12", and
                    ' CInt gives user 12.
                    le_CoMode = ls_Command.Substring(ls_Command.IndexOf("/USER") + 6)
                    If le_CoMode.IndexOf(" /") <> -1 Then le_CoMode = le_CoMode.Substring(0, le_CoMode.IndexOf(" /"))
                    go_User = New RenbeTix.Common.cUser(CInt(le_CoMode.Trim()), go_Program.Connection)
                End If
        End Select

        ' ******************************************************************************************************
        ' Filter displaying of the tip of the week
        If CBool(go_Program.GetSetting("Program", "Show Tip of Week", "True")) Then
            ' The setting defaults to "True", so the tip shows until the user declines it.
            ' ShowTipOfWeek stores "-1" or "0", which CBool reads as True and False.
            clsPMain.ShowTipOfWeek(True)
        End If

        ' ******************************************************************************************************
        ' Filter displaying of the renew message
        ldt_TodaysDate = Today
        ldt_ExpirationDate = New Date(CInt("2006"), 11, 10)
        ' The renewal dialog appears only after the fixed expiration date and only when the
        ' persisted SuppressRenewal flag is False.
        If ldt_TodaysDate > ldt_ExpirationDate Then
            If go_Program.Persisted.SuppressRenewal = False Then
                lf_RenewalMessage = New frmMainRenewal
                lf_RenewalMessage.ShowDialog()
            End If
        End If

        ' ******************************************************************************************************
        ' Open the last company used or Create new if no companies exist
        If ls_Command.IndexOf("/OPEN") <> -1 Then
            ' Same parsing as /USER: for "/OPEN ""Acme Co"" /NOSPLASH" the text after the switch
            ' is cut at " /" to "Acme Co" in quotes, and the quotes are then removed.
            ls_CompanyName = ls_Command.Substring(ls_Command.IndexOf("/OPEN") + 6)
            If ls_CompanyName.IndexOf(" /") <> -1 Then ls_CompanyName = ls_CompanyName.Substring(0, ls_CompanyName.IndexOf(" /"))
            ls_CompanyName = ls_CompanyName.Replace("""", "")
            clsCMain.OpenCompany(Support.cEnumB.OpenCoCaller.CommandLine, 0, ls_CompanyName)
        Else

            ' A nonzero LastFour0 is passed as the company to open from user settings; zero means
            ' the user has no preset company.
            If go_User.LastFour0 <> 0 Then
                ' The user has a preset default company (Don't create a new company automatically for user)
                clsCMain.OpenCompany(Support.cEnumB.OpenCoCaller.UserSettings, go_User.LastFour0, "")
            Else
                ' The user does not have a preset company -- default program settings
                If (go_Program.GetCompanyCount = 0) And (go_User.Setting_AddCompany) Then
                    ' There are no companies (offer to create an new company)
                    clsPMain.AddCompany()
                End If
            End If
        End If

        ' ******************************************************************************************************
        ' Initialize
        clsPMain.Init()

        ' ******************************************************************************************************
        ' Add public objects during initialization after object have been instantiated
        gu_Core.fPrimary = fMain
        ' These shared references are filled only after Init, so code reading gu_Core before this
        ' point would not see them.
        gu_Core.FormStack = go_FormStack
        gu_Core.User = go_User
        gu_Core.Pg = go_Program
        gu_Core.DC = DTCHAR
        ' Runs the message loop on the already shown main form and returns only when that form
        ' closes.
        Application.Run(fMain)
    End Sub

    ' ************************************************************************
    ' Adds a new company
    ' ************************************************************************
    Public Shared Sub AddCompany()
        ' Only the Sql provider gets the SQL form; any other provider value gets the Jet form.
        ' Either opens as a non-modal child of fMain.
        If go_Program.Persisted.Provider = Support.cEnumB.Provider.Sql Then
            Dim LF_SQL As New frmCoNew_SQL
            LF_SQL.MdiParent = fMain
            LF_SQL.Show()
        Else
            Dim LF_Jet As New frmCoNew_JET
            LF_Jet.MdiParent = fMain
            LF_Jet.Show()
        End If
    End Sub

    ' ************************************************************************************
    ' Brings the main window up to date with the open company (or none): caption, the mode
    ' the company was left in (saved by clsCMain on closing), recent companies and report stacks
    ' ************************************************************************************
    Public Shared Sub Init()
        ' The open state is read once and drives the caption, the mode restore and every Enabled
        ' flag below.
        Dim lb_Open As Boolean = go_Company.IsOpen

        If lb_Open Then
            fMain.Text = go_Program.Name & " - " & go_Company.Name
            ' The saved mode is stored as the enum's number in text form. When absent, the default
            ' is Payroll's number as text, so CInt and CType turn it back into Payroll. False
            ' keeps open forms instead of clearing them.
            clsPMain.SwitchMode(CType(CInt(go_Company.GetSetting("Program", "Mode", CStr(CInt(Support.cEnum.ProgramMode.Payroll)))), Support.cEnum.ProgramMode), False)
            ' The report stacks are read from the company connection, so they are rebuilt only
            ' when a company is open.
            clsPMain.StackMenuBuilder()
        Else
            fMain.Text = go_Program.Name
        End If
        ' SetLastFour runs whether or not a company is open.
        fMain.SetLastFour()

        ' Company menus and toolbars work only on an open company
        fMain.mnuFileClose.Enabled = lb_Open
        fMain.mnuFileDelete.Enabled = lb_Open
        fMain.mnuImport.Enabled = lb_Open
        fMain.mnuExport.Enabled = lb_Open
        fMain.mnuSetup.Enabled = lb_Open
        fMain.mnuActivities.Enabled = lb_Open
        fMain.mnuReports.Enabled = lb_Open
        fMain.mnuReports1099.Enabled = lb_Open
        ' These utility items are toggled as a group; their visibility is left to SwitchMode,
        ' while Init sets only their Enabled state.
        For Each lo_Item As MenuItem In New MenuItem() {fMain.mnuUtilBackup, fMain.mnuUtPyDeleteByDate, fMain.mnuUtPyDeleteByEmployee, _
                fMain.mnuUtPyChangePayDate, fMain.mnuUtPyRepairPots, fMain.mnuUtPaDeleteByDate, fMain.mnuUtPaDeleteByRecipient, _
                fMain.mnuUtPaChangePayDate, fMain.mnuUtReportLayout, fMain.mnuUtTmDeleteByDate, fMain.mnuUtTmDeleteByEmployee}
            lo_Item.Enabled = lb_Open
        Next
        fMain.pnlToolbarPayroll.Enabled = lb_Open
        fMain.pnlToolBar1099.Enabled = lb_Open
        ' The test menu is shown only when the program reports TechSupport, regardless of whether
        ' a company is open.
        fMain.mnuTest.Visible = go_Program.TechSupport
    End Sub

    ' ************************************************************************************
    ' Switches modes between Payroll and 1099
    ' ************************************************************************************
    Friend Shared Sub SwitchMode(ByVal ae_ProgramMode As Support.cEnum.ProgramMode, Optional ByVal ab_ClearForms As Boolean = True)

        ' ******************************************************************************************************
        ' Clear forms, if requested, before switching modes
        If ab_ClearForms Then clsCMain.ClearAllForms()

        ' The mode is stored before the UI changes. Any mode other than Payroll falls into the
        ' 1099 branch.
        go_Program.ProgramMode = ae_ProgramMode

        If go_Program.ProgramMode = Support.cEnum.ProgramMode.Payroll Then
            ' ******************************************************************************************************
            ' Primary form Objects
            fMain.pnlToolBar1099.Visible = False
            fMain.pnlToolbarPayroll.Visible = True
            fMain.mnuMode.Text = "Switch to Form 1099 Mode"
            fMain.lblMode.ForeColor = Color.Blue
            fMain.lblMode.Text = "Payroll Mode"
            ' ******************************************************************************************************
            ' Payroll export menu
            fMain.mnuExEmployees.Visible = True
            fMain.mnuExRecipients.Visible = False
            fMain.mnuExLegacyEmComplete.Visible = True
            fMain.mnuExLegacyEmLimited.Visible = True
            fMain.mnuExLegacyRcComplete.Visible = False
            fMain.mnuExLegacyRcLimited.Visible = False
            ' ******************************************************************************************************
            ' Payroll import menu
            fMain.mnuImLegacyEmComplete.Visible = True
            fMain.mnuImLegacyEmLimited.Visible = True
            fMain.mnuImLegacyRcComplete.Visible = False
            fMain.mnuImLegacyRcLimited.Visible = False
            fMain.mnuImPayroll.Visible = True
            ' Timesheet import, the time activity and the timesheet utilities show in Payroll mode
            ' only when the Buinessman feature is on; 1099 mode always hides them.
            fMain.mnuImTimesheet.Visible = go_Program.Feature(Support.cEnumB.ProgramFeature.Buinessman)
            fMain.mnuImEmployees.Visible = True
            fMain.mnuImPyAdvanced.Visible = True
            fMain.mnuImPyStandard.Visible = True
            fMain.mnuImForm1099.Visible = False
            fMain.mnuImRecipients.Visible = False
            ' ******************************************************************************************************
            ' Setup menu (Payroll)
            fMain.mnuSetupEm.Visible = True
            fMain.mnuSetupRc.Visible = False
            fMain.mnuSetupInc.Visible = True
            fMain.mnuSetupTax.Visible = True
            fMain.mnuSetupDed.Visible = True
            fMain.mnuSetupLv.Visible = True
            fMain.mnuSetup1099MISCCmp.Visible = False
            fMain.mnuSetup1099DIVCmp.Visible = False
            fMain.mnuSetup1099INTCmp.Visible = False
            fMain.mnuSetup1099RCmp.Visible = False
            fMain.mnuSetup1099Tax.Visible = False
            fMain.mnuSetup1099Ded.Visible = False
            ' ******************************************************************************************************
            ' Setup menu (Common)
            fMain.mnuSetupMMSubmitter.Text = "Magnetic Media Submitter..."
            ' ******************************************************************************************************
            ' Activities menu
            fMain.mnuActDataTime.Visible = go_Program.Feature(Support.cEnumB.ProgramFeature.Buinessman)
            fMain.mnuReports.Visible = True
            fMain.mnuReports1099.Visible = False
            ' ******************************************************************************************************
            ' Utilities menu (Payroll)
            fMain.mnuUtPyDeleteByDate.Visible = True
            fMain.mnuUtPaDeleteByDate.Visible = False
            fMain.mnuUtPyDeleteByEmployee.Visible = True
            fMain.mnuUtPaDeleteByRecipient.Visible = False
            fMain.mnuUtPyChangePayDate.Visible = True
            fMain.mnuUtPaChangePayDate.Visible = False
            fMain.mnuUtPyRepairPots.Visible = True
            ' ******************************************************************************************************
            ' Utilities menu (TimeSheet)
            fMain.mnuUtTmSeparator.Visible = go_Program.Feature(Support.cEnumB.ProgramFeature.Buinessman)
            fMain.mnuUtTmDeleteByDate.Visible = go_Program.Feature(Support.cEnumB.ProgramFeature.Buinessman)
            fMain.mnuUtTmDeleteByEmployee.Visible = go_Program.Feature(Support.cEnumB.ProgramFeature.Buinessman)
        Else

            ' ******************************************************************************************************
            ' Primary form Objects
            fMain.pnlToolbarPayroll.Visible = False
            ' Each item set here is the mirror of the Payroll branch, so both branches must be
            ' changed together to keep the two modes consistent.
            fMain.pnlToolBar1099.Visible = True
            fMain.mnuMode.Text = "Switch to Payroll Mode"
            fMain.lblMode.ForeColor = Color.Red
            fMain.lblMode.Text = "Form 1099 Mode"
            ' ******************************************************************************************************
            ' Payroll export menu
            fMain.mnuExEmployees.Visible = False
            fMain.mnuExRecipients.Visible = True
            fMain.mnuExLegacyEmComplete.Visible = False
            fMain.mnuExLegacyEmLimited.Visible = False
            fMain.mnuExLegacyRcComplete.Visible = True
            fMain.mnuExLegacyRcLimited.Visible = True
            ' ******************************************************************************************************
            ' Payroll import menu
            fMain.mnuImLegacyEmComplete.Visible = False
            fMain.mnuImLegacyEmLimited.Visible = False
            fMain.mnuImLegacyRcComplete.Visible = True
            fMain.mnuImLegacyRcLimited.Visible = True
            fMain.mnuImPayroll.Visible = False
            fMain.mnuImTimesheet.Visible = False
            fMain.mnuImEmployees.Visible = False
            fMain.mnuImForm1099.Visible = True
            fMain.mnuImRecipients.Visible = True
            fMain.mnuImPyAdvanced.Visible = False
            fMain.mnuImPyStandard.Visible = False
            ' ******************************************************************************************************
            ' Setup menu (Payroll)
            fMain.mnuSetupEm.Visible = False
            fMain.mnuSetupRc.Visible = True
            fMain.mnuSetupInc.Visible = False
            fMain.mnuSetupTax.Visible = False
            fMain.mnuSetupDed.Visible = False
            fMain.mnuSetupLv.Visible = False
            fMain.mnuSetup1099MISCCmp.Visible = True
            fMain.mnuSetup1099DIVCmp.Visible = True
            fMain.mnuSetup1099INTCmp.Visible = True
            fMain.mnuSetup1099RCmp.Visible = True
            fMain.mnuSetup1099Tax.Visible = True
            fMain.mnuSetup1099Ded.Visible = True
            ' ******************************************************************************************************
            ' Setup menu (Common)
            fMain.mnuSetupMMSubmitter.Text = "Magnetic Media Transmitter..."
            ' ******************************************************************************************************
            ' Activities menu
            fMain.mnuActDataTime.Visible = False
            fMain.mnuReports.Visible = False
            fMain.mnuReports1099.Visible = True
            ' ******************************************************************************************************
            ' Utilities menu (Payroll)
            fMain.mnuUtPyDeleteByDate.Visible = False
            fMain.mnuUtPaDeleteByDate.Visible = True
            fMain.mnuUtPyDeleteByEmployee.Visible = False
            fMain.mnuUtPaDeleteByRecipient.Visible = True
            fMain.mnuUtPyChangePayDate.Visible = False
            fMain.mnuUtPaChangePayDate.Visible = True
            fMain.mnuUtPyRepairPots.Visible = False
            ' ******************************************************************************************************
            ' Utilities menu (TimeSheet)
            fMain.mnuUtTmSeparator.Visible = False
            fMain.mnuUtTmDeleteByDate.Visible = False
            fMain.mnuUtTmDeleteByEmployee.Visible = False
        End If
    End Sub

    ' **********************************************************************************
    ' Shows the tip of the week and saves whether it should be shown again
    ' **********************************************************************************
    Public Shared Sub ShowTipOfWeek(ByVal ab_Checked As Boolean)
        ' ab_Checked and the program edition go to the tip form. A Yes result keeps the tip on at
        ' startup; any other result turns it off.
        Dim lf_Tip As New About.frmTipOfWeek(ab_Checked, go_Program.Edition)
        If lf_Tip.ShowDialog() = DialogResult.Yes Then
            ' "-1" is stored rather than "True" so that CBool in Main reads it back as True.
            go_Program.SaveSetting("Program", "Show Tip of Week", "-1")
        Else
            go_Program.SaveSetting("Program", "Show Tip of Week", "0")
        End If
    End Sub

    ' ************************************************************************
    ' Start Wizard gathers information from the user to start the program.
    ' It is used to configure the program in all instances: New Installation of
    ' the Same Version, Upgrade to a newer version of the same edition, Upgrade
    ' to a different edition.
    ' ************************************************************************
    Private Shared Function TryStartWizard() As Boolean
        Dim lf_Start As New frmMainStartWizard

        ' Either way the choice is saved at once, so ProviderSelected on disk matches the result
        ' returned to Main's connection loop.
        If lf_Start.ShowDialog() <> DialogResult.Yes Then
            ' User cancelled start wizard
            go_Program.Persisted.ProviderSelected = False
            go_Program.SavePersistedData()
            Return False
        Else
            ' User completed start wizard
            go_Program.Persisted.ProviderSelected = True
            go_Program.SavePersistedData()
            Return True
        End If
    End Function

    '************************************************************************
    ' Rebuilds the report stack dropdown menu
    '************************************************************************
    Public Shared Sub StackMenuBuilder()
        ' Needs an open company connection; Init calls this only when go_Company is open.
        Dim LO_Command As New System.Data.OleDb.OleDbCommand
        Dim LO_Reader As System.Data.OleDb.OleDbDataReader
        Dim StackMenuItem As clsPMain.StackMenuItem
        Dim MenuEnabler As Boolean

        ' Set the data reader
        LO_Command.Connection = go_Company.Connection
        LO_Command.CommandText = "SELECT Id, Name FROM aRpStack"
        LO_Reader = LO_Command.ExecuteReader

        ' Clear the MenuItems collection
        fMain.mnuRpStack.MenuItems.Clear()
        ' Both menus are emptied first, so repeated calls rebuild them rather than adding
        ' duplicates.
        fMain.mnuRp1099Stack.MenuItems.Clear()
        MenuEnabler = False

        ' Loop through Reader and Enable Stack if records are present
        While LO_Reader.Read

            ' Add a new menu item 
            StackMenuItem = New clsPMain.StackMenuItem( _
                CType(LO_Reader("Name"), String), _
                CType(LO_Reader("Id"), Integer))
            fMain.mnuRpStack.MenuItems.Add(StackMenuItem)

            ' Add a new 1099 menu item 
            StackMenuItem = New clsPMain.StackMenuItem( _
                CType(LO_Reader("Name"), String), _
                CType(LO_Reader("Id"), Integer))
            fMain.mnuRp1099Stack.MenuItems.Add(StackMenuItem)

            ' Set the menu enabler
            MenuEnabler = True
        End While
        ' The reader is closed before the menus are enabled, freeing the company connection for
        ' other commands.
        LO_Reader.Close()

        ' Enable the menu item
        fMain.mnuRpStack.Enabled = MenuEnabler
        ' Both stack menus are enabled only when at least one stack row exists; an empty table
        ' leaves them disabled.
        fMain.mnuRp1099Stack.Enabled = MenuEnabler
    End Sub

    '************************************************************************
    ' Subs class to overload the menu item for animation and hot keys
    '************************************************************************
    Public Class StackMenuItem
        Inherits System.Windows.Forms.MenuItem
        ''' <summary>
        ''' Id of the report stack row this item was built from; Click_Stack loads that stack by it.
        ''' </summary>
        Private mi_Id As Integer

        ' Caption for the stack item
        Public Sub New(ByVal as_Text As String, ByVal ai_Id As Integer)

            ' Set caption and ID
            Me.Text = as_Text
            mi_Id = ai_Id
        End Sub

        ' Calls the run stack routine
        Private Sub Click_Stack(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
            Dim LO_Stack As clsRpStack

            ' Clear all forms and then launch report
            If clsCMain.ClearAllForms() Then

                ' Loads and runs the stack
                LO_Stack = New clsRpStack(mi_Id)
                clsRpSupport.StackRun(LO_Stack)
            End If
        End Sub
    End Class
End Class
