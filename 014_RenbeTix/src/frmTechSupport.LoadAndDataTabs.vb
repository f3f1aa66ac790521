' Shows read-only diagnostics about the running program, the open company and stored payroll and
' 1099 records, and launches report layouts and runs from them. Load fills the program details and
' sets display settings on the tax form control. Each other tab is filled on its first click and
' then guarded by its own filled flag, and some checkboxes force a refill. The payroll and 1099
' tabs cascade from a person list to pay dates to record Ids, and the chosen Id goes into a text
' box that gates the report button. Every report click replaces the shared go_RpController and
' pushes this form onto go_FormStack, and closing the form pops it.
#Region " Imports "

Imports RenbeTix.OutlookBarComponent
Imports RenbeTix.Support
Imports RenbeTix.TaxForms
Imports n06_Co.TypeData

#End Region

Partial Public Class frmTechSupport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads, so only the program tab and the tax form control are ready up
    ''' front. The other tabs wait for tbs_Click.
    ''' </summary>
    Private Sub frmTechSupport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A single scratch string is reused to build the text for the edition, provider and
        ' common-location boxes in turn.
        Dim ls_Out As String

        'Program properties
        ls_Out = Support.cGenB.EditionAsString(go_Program.Edition)
        ' The suffixes are appended in a fixed order, so a trial with SQL available shows the
        ' edition name, then " (Trial)", then " (SQL Server Enabled)".
        If go_Program.Demo Then
            ls_Out = ls_Out & " (Trial)"
        End If
        If go_Program.SQLIsAvailable Then
            ls_Out = ls_Out & " (SQL Server Enabled)"
        End If
        txtProgEdition.Text = ls_Out
        txtProgEmLimit.Text = Support.cGenB.EmployeeLimitAsString(go_Program.EmployeeLimit)
        txtProgVersion.Text = go_Program.Version
        Select Case go_Program.Persisted.Provider
            Case Support.cEnumB.Provider.JET
                ls_Out = "JET (Access)"
            Case Support.cEnumB.Provider.SQLServer
                ls_Out = "SQL Server"
            Case Else
                ls_Out = ""
        End Select
        txtProgProvider.Text = ls_Out
        ' This Select has no Case Else. An unrecognised provider therefore keeps the value from
        ' the Select above, which for that same provider is an empty string, so the box is
        ' cleared.
        Select Case go_Program.Persisted.Provider
            Case Support.cEnumB.Provider.JET
                ls_Out = go_Program.JETCommonFileSpec
            Case Support.cEnumB.Provider.SQLServer
                ls_Out = go_Program.Persisted.SQLServer
        End Select
        txtProgCommon.Text = ls_Out
        txtProgUser.Text = go_User.Name.FormattedAs(Support.cEnum.FormatName.LFMP)

        'Tax Forms properties
        mu_Control.PrintOption = TaxForms.FormSupport.PrintOption.CurrentPageNotInSync '0 = All pages, 1 = Current page, 2 = two pages at a time, 3 = Current page Not in sync.
        ' These display settings for mu_Control are fixed. The offset moves the form 25 units left
        ' with no vertical shift.
        mu_Control.FormOffset = New System.Drawing.Point(-25, 0)
        mu_Control.FormScale = New System.Drawing.Size(100, 100)
        mu_Control.RelativeShade = 100

    End Sub

    ''' <summary>
    ''' Fills tabs lazily. The selected tab's designer Name picks the Fill routine, and each Fill
    ''' sets its flag so later clicks on the same tab skip the database work. A tab whose Name
    ''' matches none of these strings is never filled.
    ''' </summary>
    Private Sub tbs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbs.Click

        ' The cast to TabControl holds because this handler is wired only to tbs.
        Dim ls_Selected As String = CType(sender, TabControl).SelectedTab.Name

        If ls_Selected = "tabCompany" Then
            If Not mb_CoFilled Then
                FillCo()
            End If
        ElseIf ls_Selected = "tabEmployees" Then
            If Not mb_EmFilled Then
                FillEm()
            End If
        ElseIf ls_Selected = "tabPayroll" Then
            If Not mb_PyFilled Then
                FillPy()
            End If
        ElseIf ls_Selected = "tabRecipients" Then
            If Not mb_RcFilled Then
                FillRc()
            End If
        ElseIf ls_Selected = "tab1099" Then
            If Not mb_PaFilled Then
                FillPa()
            End If
        ElseIf ls_Selected = "tabAction" Then
            If Not mb_ActionFilled Then
                FillAction()
            End If
        ElseIf ls_Selected = "tabForms" Then
            If Not mb_FormsFilled Then
                FillForms()
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each report handler pushes this form onto the shared go_FormStack, and this pops one entry
    ''' when the form closes.
    ''' </summary>
    Private Sub frmTechSupport_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        go_FormStack.Pop()
    End Sub

#Region " Tab Company Routines "

    Private Sub FillCo()

        'Company properties
        txtCoName.Text = go_Company.Name
        txtCoDatabase.Text = go_Company.Database
        txtCoVersion.Text = go_Company.GetSetting("Identification", "Version", "0.0.0.0")
        txtCoGUID.Text = go_Company.GetSetting("Identification", "Remote GUID", "")

        ' Set last, so a failure while reading leaves the tab eligible to be filled again on its
        ' next click.
        mb_CoFilled = True
    End Sub

    ''' <summary>
    ''' Each company list report has a layout and a run handler that share the same controller
    ''' arguments. Layout builds a fresh controller and opens frmRpLayout without waiting for it.
    ''' Run pushes this form before Process, and these list reports need no selected record.
    ''' </summary>
    Private Sub rpbCoIncList_ClickLayout() Handles rpbCoIncList.ClickLayout
        ' Assigning a new controller to the shared go_RpController discards whichever report was
        ' configured before.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_IncList, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub
    Private Sub rpbCoIncList_ClickRun() Handles rpbCoIncList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_IncList, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()
    End Sub

    Private Sub rpbCoDedList_ClickLayout() Handles rpbCoDedList.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_DedList, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub
    Private Sub rpbCoDedList_ClickRun() Handles rpbCoDedList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_DedList, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()
    End Sub

    Private Sub rpbCoLvList_ClickLayout() Handles rpbCoLvList.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_LvList, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub
    Private Sub rpbCoLvList_ClickRun() Handles rpbCoLvList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_LvList, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()
    End Sub

    Private Sub rpbCoDpoList_ClickLayout() Handles rpbCoDpoList.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_DpoList, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub
    Private Sub rpbCoDpoList_ClickRun() Handles rpbCoDpoList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_DpoList, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()
    End Sub

    Private Sub rpbCoCmpList_ClickLayout() Handles rpbCoCmpList.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_CmpList, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub
    Private Sub rpbCoCmpList_ClickRun() Handles rpbCoCmpList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_CmpList, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()
    End Sub

    Private Sub rpbCoTaxList_ClickLayout() Handles rpbCoTaxList.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_TaxList, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub
    Private Sub rpbCoTaxList_ClickRun() Handles rpbCoTaxList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.L_TaxList, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()
    End Sub

#End Region

#Region " Tab Employees Routines "

    ''' <summary>
    ''' Lists employees in ListPosition order. Current employees are always included, and inactive
    ''' or archived ones are added by their checkboxes. The item matching clsPMain.IdSelected is
    ''' preselected, and otherwise the first item is.
    ''' </summary>
    Private Sub FillEm()
        Dim ls_Sql As String
        Dim lo_Command As System.Data.OleDb.OleDbCommand
        Dim lo_DR As System.Data.OleDb.OleDbDataReader
        Dim li_Id As Integer
        Dim li_NewItem As Integer
        Dim ls_Display As String

        'Create SQL to select employees.
        ls_Sql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
              "FROM aEm " & _
              "WHERE Status =" & cE.Status.Current & " "

        ' Each fragment ends in a space so the next OR or the ORDER BY stays separate. With both
        ' boxes checked, the query reads WHERE Status = current OR Status = inactive OR Status =
        ' archive ORDER BY ListPosition.
        If chkEmInactive.Checked Then
            ls_Sql = ls_Sql & "OR Status =" & cE.Status.Inactive & " "
        End If

        If chkEmArchive.Checked Then
            ls_Sql = ls_Sql & "OR Status =" & cE.Status.Archive & " "
        End If

        'Complete SQL; add ORDER BY clause
        ls_Sql = ls_Sql & _
             "ORDER BY ListPosition"


        'Fill list.
        lo_Command = New System.Data.OleDb.OleDbCommand
        ' The reader runs on the shared company connection and is closed before the method
        ' returns, so the connection is free for the next command.
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = ls_Sql
        lo_DR = lo_Command.ExecuteReader

        lstEm.Items.Clear()
        ' cListItem exposes Display for the list text and Id for the key that the report handlers
        ' read back.
        lstEm.DisplayMember = "Display"
        Do While lo_DR.Read

            li_Id = CInt(lo_DR("Id"))

            ' Every name column is passed through CStr, so each must hold a value; CStr of DBNull
            ' raises InvalidCastException.
            ls_Display = cGen.FormatName(go_Company.NameFormat, CStr(lo_DR("FirstName")), CStr(lo_DR("MiddleName")), CStr(lo_DR("LastName")), CStr(lo_DR("Prefix")), CStr(lo_DR("Suffix")))

            li_NewItem = lstEm.Items.Add(New cListItem(ls_Display, li_Id))
            ' The selection is made during the loop, so if more than one row matched IdSelected
            ' the last one would stay selected.
            If li_Id = clsPMain.IdSelected Then
                lstEm.SelectedIndex = li_NewItem
            End If
        Loop

        'Cleanup
        lo_DR.Close()

        ' Falls back to the first employee. This guarantees a SelectedItem whenever the list has
        ' rows, which the run handlers cast without checking.
        If lstEm.SelectedIndex = -1 AndAlso _
           lstEm.Items.Count > 0 Then

            lstEm.SelectedIndex = 0
        End If

        ' With no employees, both report buttons are disabled, so their run handlers never cast a
        ' missing SelectedItem.
        If lstEm.Items.Count = 0 Then
            rpbEmIncList.Enabled = False
            rpbEmDedList.Enabled = False
        Else
            rpbEmIncList.Enabled = True
            rpbEmDedList.Enabled = True
        End If

        mb_EmFilled = True
    End Sub

    ''' <summary>
    ''' Refills immediately, ignoring mb_EmFilled, so the list always matches the checkboxes.
    ''' </summary>
    Private Sub chkEm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEmInactive.CheckedChanged, chkEmArchive.CheckedChanged
        FillEm()
    End Sub

    Private Sub rpbEmIncList_ClickLayout() Handles rpbEmIncList.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.E_IncList, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub
    ''' <summary>
    ''' Unlike the company reports, this one is generated for the selected employee's Id and then
    ''' displayed. The form is pushed after Display.
    ''' </summary>
    Private Sub rpbEmIncList_ClickRun() Handles rpbEmIncList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.E_IncList, "**", 0, Nothing)
        go_RpController.Generate(CType(lstEm.SelectedItem, cListItem).Id)
        go_RpController.Display()
        go_FormStack.Push(Me)
    End Sub

    Private Sub rpbEmDedList_ClickLayout() Handles rpbEmDedList.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.E_DedList, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub
    Private Sub rpbEmDedList_ClickRun() Handles rpbEmDedList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.E_DedList, "**", 0, Nothing)
        go_RpController.Generate(CType(lstEm.SelectedItem, cListItem).Id)
        go_RpController.Display()
        go_FormStack.Push(Me)
    End Sub

#End Region

#Region " Tab Payroll Routines "

    ''' <summary>
    ''' Fills the payroll employee list and clears the dependent date list, record list and record
    ''' box. No IdSelected preselection is done here. Only the inactive status can be added to the
    ''' current one.
    ''' </summary>
    Private Sub FillPy()
        Dim ls_Sql As String
        Dim lo_Command As System.Data.OleDb.OleDbCommand
        Dim lo_DR As System.Data.OleDb.OleDbDataReader
        Dim li_Id As Integer
        Dim li_NewItem As Integer
        Dim ls_Display As String

        'Create SQL to select employees.
        ls_Sql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
              "FROM aEm " & _
              "WHERE Status =" & cE.Status.Current & " "

        If chkPyInactive.Checked Then
            ls_Sql = ls_Sql & "OR Status =" & cE.Status.Inactive & " "
        End If

        ''Complete SQL; add ORDER BY clause
        ls_Sql = ls_Sql & _
             "ORDER BY ListPosition"


        'Fill list.
        lo_Command = New System.Data.OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = ls_Sql
        lo_DR = lo_Command.ExecuteReader

        lstPyEmployees.Items.Clear()
        lstPyDates.Items.Clear()
        lstPyRecords.Items.Clear()
        txtPy.Text = ""
        lstPyEmployees.DisplayMember = "Display"
        Do While lo_DR.Read
            li_Id = CInt(lo_DR("Id"))
            ls_Display = cGen.FormatName(go_Company.NameFormat, CStr(lo_DR("FirstName")), CStr(lo_DR("MiddleName")), CStr(lo_DR("LastName")), CStr(lo_DR("Prefix")), CStr(lo_DR("Suffix")))
            li_NewItem = lstPyEmployees.Items.Add(New cListItem(ls_Display, li_Id))
        Loop

        ''Cleanup
        lo_DR.Close()

        ' After the Clear above, SelectedIndex is -1, so this picks the first employee whenever
        ' there are rows. That selection starts the cascade: dates are filled, the first date
        ' picks its records, the first record fills txtPy, and txtPy enables rpbPy.
        If lstPyEmployees.SelectedIndex = -1 AndAlso _
           lstPyEmployees.Items.Count > 0 Then

            lstPyEmployees.SelectedIndex = 0
        End If

        mb_PyFilled = True
    End Sub

    ''' <summary>
    ''' Also wired to chkPyActiveOnly, so toggling that box re-queries dates for the current
    ''' employee.
    ''' </summary>
    Private Sub lstPyEmployees_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPyEmployees.SelectedIndexChanged, chkPyActiveOnly.CheckedChanged
        FillPyDates()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Clears the date list, record list and record box first. An empty or unselected employee list
    ''' therefore leaves no stale rows behind.
    ''' </summary>
    Private Sub FillPyDates()
        Dim lo_Command As System.Data.OleDb.OleDbCommand
        Dim lo_DR As System.Data.OleDb.OleDbDataReader
        Dim li_IdEm As Integer

        lstPyDates.Items.Clear()
        lstPyRecords.Items.Clear()
        txtPy.Text = ""

        If lstPyEmployees.SelectedIndex = -1 Then
            Exit Sub
        End If

        li_IdEm = CType(lstPyEmployees.SelectedItem, cListItem).Id

        lo_Command = New System.Data.OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection

        ' DISTINCT gives one entry per pay date, even when an employee has several payroll records
        ' on that date. The active-only box limits the dates to records with current status.
        If chkPyActiveOnly.Checked Then
            lo_Command.CommandText = "SELECT DISTINCT PayDate " & _
                                 "FROM aPy " & _
                                 "WHERE IdEm = " & li_IdEm & " " & _
                                   "AND Status = " & cE.Status.Current & _
                                 " ORDER BY PayDate"
        Else ' Any status.
            lo_Command.CommandText = "SELECT DISTINCT PayDate " & _
                                 "FROM aPy " & _
                                 "WHERE IdEm = " & li_IdEm & _
                                 " ORDER BY PayDate"
        End If

        lo_DR = lo_Command.ExecuteReader

        lstPyDates.DisplayMember = "Display"
        Do While lo_DR.Read
            ' Each date is wrapped in cListDate with the company date format, and
            ' lstPyDates_SelectedIndexChanged reads ListDate back from it.
            lstPyDates.Items.Add(New cListDate(CDate(lo_DR("PayDate")), go_Company.DateFormat))
        Loop

        'Cleanup
        lo_DR.Close()

        If lstPyDates.SelectedIndex = -1 AndAlso _
               lstPyDates.Items.Count > 0 Then

            ' Selecting the first date fires lstPyDates_SelectedIndexChanged, which loads the
            ' records for that date.
            lstPyDates.SelectedIndex = 0
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Finds the payroll record Ids for the selected employee on the selected pay date, with the
    ''' same active-only filter as the date list. The first record is selected.
    ''' </summary>
    Private Sub lstPyDates_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPyDates.SelectedIndexChanged
        Dim lo_Command As System.Data.OleDb.OleDbCommand
        Dim lo_DR As System.Data.OleDb.OleDbDataReader
        Dim ld_Date As Date
        Dim li_IdEm As Integer

        ' Both selections are needed. This event also fires while the date list is being cleared
        ' or filled.
        If lstPyEmployees.SelectedIndex = -1 OrElse lstPyDates.SelectedIndex = -1 Then
            Exit Sub
        End If

        li_IdEm = CType(lstPyEmployees.SelectedItem, cListItem).Id
        ld_Date = CType(lstPyDates.SelectedItem, cListDate).ListDate

        txtPy.Text = ""

        lo_Command = New System.Data.OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection

        If chkPyActiveOnly.Checked Then
            ' The date is written month/day/year and enclosed by DTCHAR on both sides. It
            ' therefore matches independently of the company display format used in the list.
            lo_Command.CommandText = "SELECT Id FROM aPy " & _
                                 "WHERE IdEm = " & li_IdEm & _
                                 " AND PayDate = " & DTCHAR & Format(ld_Date, "MM/dd/yyyy") & DTCHAR & _
                                 "AND Status = " & cE.Status.Current & _
                                 " ORDER BY Id"
        Else ' Any status.
            lo_Command.CommandText = "SELECT Id FROM aPy " & _
                                 "WHERE IdEm = " & li_IdEm & _
                                 " AND PayDate = " & DTCHAR & Format(ld_Date, "MM/dd/yyyy") & DTCHAR & _
                                 "ORDER BY Id"

        End If

        lo_DR = lo_Command.ExecuteReader

        lstPyRecords.Items.Clear()
        lstPyRecords.DisplayMember = "Display"
        Do While lo_DR.Read
            ' The record's Id serves as both its display text and its key.
            lstPyRecords.Items.Add(New cListItem(CStr(lo_DR("Id")), CInt(lo_DR("Id"))))
        Loop

        'Cleanup
        lo_DR.Close()

        If lstPyRecords.SelectedIndex = -1 AndAlso _
               lstPyRecords.Items.Count > 0 Then

            lstPyRecords.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected record Id into txtPy. The user can also type an Id there directly, and
    ''' rpbPy_ClickRun reads only the box.
    ''' </summary>
    Private Sub lstPyRecords_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPyRecords.SelectedIndexChanged
        If lstPyRecords.SelectedIndex = -1 Then
            txtPy.Text = ""
        Else
            txtPy.Text = CType(lstPyRecords.SelectedItem, cListItem).Id.ToString
        End If
    End Sub

    Private Sub txtPy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPy.TextChanged
        ' IsNumeric also accepts text that CInt in rpbPy_ClickRun then rounds, such as 1.5, which
        ' becomes 2. Values outside Integer range pass this test too, and rpbPy_ClickRun then
        ' reports them as not a valid record number.
        If IsNumeric(txtPy.Text) Then
            rpbPy.Enabled = True
        Else
            rpbPy.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the payroll record report for whatever Id txtPy holds, not necessarily the one selected
    ''' in the list.
    ''' </summary>
    Private Sub rpbPy_ClickRun() Handles rpbPy.ClickRun
        Dim li_Id As Integer
        Dim lo_Command As OleDb.OleDbCommand
        Dim lo_Py As clsPy

        Try
            ' Only OverflowException is caught. Non-numeric text never gets here, because
            ' txtPy_TextChanged disables the button for it.
            li_Id = CInt(txtPy.Text)
        Catch ex As OverflowException
            MessageBox.Show(txtPy.Text & " is not a valid record number", "Invalid Record", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        lo_Command = New System.Data.OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection

        ' Counts rows with this Id, so that an Id typed by hand but absent from aPy is rejected
        ' before clsPy is built.
        lo_Command.CommandText = "SELECT Count(*) AS Total FROM aPy " & _
                                 "WHERE Id = " & li_Id
        If CInt(lo_Command.ExecuteScalar) = 0 Then
            MessageBox.Show(txtPy.Text & " is not a valid record number", "Invalid Record", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Valid record number. Run the report.
        lo_Py = New clsPy(li_Id, False)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.P_Py, "**", 0, Nothing)
        go_RpController.Generate(lo_Py)

        go_RpController.Display()

        go_FormStack.Push(Me)
    End Sub
    Private Sub rpbPy_ClickLayout() Handles rpbPy.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.P_Py, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub

    ''' <summary>
    ''' Rebuilding the employee list also resets the dates, records and record box beneath it.
    ''' </summary>
    Private Sub chkPyInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPyInactive.CheckedChanged
        FillPy()
    End Sub

#End Region

#Region " Tab Recipients Routines "

    ''' <summary>
    ''' Builds the recipient list from aRc the same way FillEm builds the employee list. Current
    ''' recipients are always shown, inactive and archived ones are added by their checkboxes, and
    ''' clsPMain.IdSelected is preselected, with the first item as the fallback.
    ''' </summary>
    Private Sub FillRc()
        Dim ls_Sql As String
        Dim lo_Command As System.Data.OleDb.OleDbCommand
        Dim lo_DR As System.Data.OleDb.OleDbDataReader
        Dim li_Id As Integer
        Dim li_NewItem As Integer
        Dim ls_Display As String

        'Create SQL to select recipients.
        ls_Sql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
                 "FROM aRc " & _
                 "WHERE Status =" & cE.Status.Current & " "

        If chkRcInactive.Checked Then
            ls_Sql = ls_Sql & "OR Status =" & cE.Status.Inactive & " "
        End If

        If chkRcArchive.Checked Then
            ls_Sql = ls_Sql & "OR Status =" & cE.Status.Archive & " "
        End If

        'Complete SQL; add ORDER BY clause
        ls_Sql = ls_Sql & _
             "ORDER BY ListPosition"

        'Fill list.
        lo_Command = New System.Data.OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = ls_Sql
        lo_DR = lo_Command.ExecuteReader

        lstRc.Items.Clear()
        lstRc.DisplayMember = "Display"
        Do While lo_DR.Read

            li_Id = CInt(lo_DR("Id"))

            ls_Display = cGen.FormatName(go_Company.NameFormat, CStr(lo_DR("FirstName")), CStr(lo_DR("MiddleName")), CStr(lo_DR("LastName")), CStr(lo_DR("Prefix")), CStr(lo_DR("Suffix")))

            li_NewItem = lstRc.Items.Add(New cListItem(ls_Display, li_Id))
            If li_Id = clsPMain.IdSelected Then
                lstRc.SelectedIndex = li_NewItem
            End If
        Loop

        'Cleanup
        lo_DR.Close()

        If lstRc.SelectedIndex = -1 AndAlso _
           lstRc.Items.Count > 0 Then

            lstRc.SelectedIndex = 0
        End If


        ' Disabling both report buttons on an empty list keeps the run handlers from casting a
        ' missing SelectedItem.
        If lstRc.Items.Count = 0 Then
            rpbRcCmpList.Enabled = False
            rpbRcTaxList.Enabled = False
        Else
            rpbRcCmpList.Enabled = True
            rpbRcTaxList.Enabled = True
        End If

        mb_RcFilled = True
    End Sub

    ''' <summary>
    ''' Refills on every toggle, regardless of mb_RcFilled.
    ''' </summary>
    Private Sub chkRc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRcInactive.CheckedChanged, chkRcArchive.CheckedChanged
        FillRc()
    End Sub

    Private Sub rpbRcCmpList_ClickLayout() Handles rpbRcCmpList.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.R_CmpList, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub
    ''' <summary>
    ''' Generates for the selected recipient's Id. The Items.Count check in FillRc and the
    ''' first-item fallback ensure one is selected whenever this button is enabled.
    ''' </summary>
    Private Sub rpbRcCmpList_ClickRun() Handles rpbRcCmpList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.R_CmpList, "**", 0, Nothing)
        go_RpController.Generate(CType(lstRc.SelectedItem, cListItem).Id)
        go_RpController.Display()
        go_FormStack.Push(Me)
    End Sub

    Private Sub rpbRcTaxList_ClickLayout() Handles rpbRcTaxList.ClickLayout
        go_RpController = New clsRpController(cEnumR.RpIdentifier.R_TaxList, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.Show()
        go_FormStack.Push(Me)
    End Sub
    Private Sub rpbRcTaxList_ClickRun() Handles rpbRcTaxList.ClickRun
        go_RpController = New clsRpController(cEnumR.RpIdentifier.R_TaxList, "**", 0, Nothing)
        go_RpController.Generate(CType(lstRc.SelectedItem, cListItem).Id)
        go_RpController.Display()
        go_FormStack.Push(Me)
    End Sub

#End Region

#Region " Tab 1099 Routines "

    ''' <summary>
    ''' Fills the 1099 recipient list from aRc and clears the dependent date list, record list and
    ''' record box. The first recipient is selected, which starts the same cascade as on the payroll
    ''' tab, here over aPa.
    ''' </summary>
    Private Sub FillPa()
        Dim ls_Sql As String
        Dim lo_Command As System.Data.OleDb.OleDbCommand
        Dim lo_DR As System.Data.OleDb.OleDbDataReader
        Dim li_Id As Integer
        Dim li_NewItem As Integer
        Dim ls_Display As String

        'Create SQL to select recipients.
        ls_Sql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
              "FROM aRc " & _
              "WHERE Status =" & cE.Status.Current & " "

        ' Only the inactive status is ever added here. Archived recipients are left out.
        If chkPyInactive.Checked Then
            ls_Sql = ls_Sql & "OR Status =" & cE.Status.Inactive & " "
        End If

        'Complete SQL; add ORDER BY clause
        ls_Sql = ls_Sql & _
             "ORDER BY ListPosition"


        'Fill list.
        lo_Command = New System.Data.OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = ls_Sql
        lo_DR = lo_Command.ExecuteReader

        lstPaRecipients.Items.Clear()
        lstPaDates.Items.Clear()
        lstPaRecords.Items.Clear()
        txtPa.Text = ""
        lstPaRecipients.DisplayMember = "Display"
        Do While lo_DR.Read
            li_Id = CInt(lo_DR("Id"))
            ls_Display = cGen.FormatName(go_Company.NameFormat, CStr(lo_DR("FirstName")), CStr(lo_DR("MiddleName")), CStr(lo_DR("LastName")), CStr(lo_DR("Prefix")), CStr(lo_DR("Suffix")))
            li_NewItem = lstPaRecipients.Items.Add(New cListItem(ls_Display, li_Id))
        Loop

        'Cleanup
        lo_DR.Close()

        If lstPaRecipients.SelectedIndex = -1 AndAlso _
           lstPaRecipients.Items.Count > 0 Then

            lstPaRecipients.SelectedIndex = 0
        End If


        mb_PaFilled = True
    End Sub

    ''' <summary>
    ''' Wired to the recipient list and to chkPaActiveOnly, so either change re-queries pay dates
    ''' for the current recipient.
    ''' </summary>
    Private Sub lstPaEmployees_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPaRecipients.SelectedIndexChanged, chkPaActiveOnly.CheckedChanged
        FillPaDates()
    End Sub
    ''' <summary>
    ''' Lists distinct pay dates from aPa for the selected recipient, optionally limited to current
    ''' status. The dependent record list and box are cleared first.
    ''' </summary>
    Private Sub FillPaDates()
        Dim lo_Command As System.Data.OleDb.OleDbCommand
        Dim lo_DR As System.Data.OleDb.OleDbDataReader
        Dim li_IdRc As Integer

        lstPaDates.Items.Clear()
        lstPaRecords.Items.Clear()
        txtPa.Text = ""

        If lstPaRecipients.SelectedIndex = -1 Then
            Exit Sub
        End If

        li_IdRc = CType(lstPaRecipients.SelectedItem, cListItem).Id

        lo_Command = New System.Data.OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection

        If chkPaActiveOnly.Checked Then
            lo_Command.CommandText = "SELECT DISTINCT PayDate " & _
                                 "FROM aPa " & _
                                 "WHERE IdRc = " & li_IdRc & " " & _
                                   "AND Status = " & cE.Status.Current & _
                                 " ORDER BY PayDate"
        Else ' Any status.
            lo_Command.CommandText = "SELECT DISTINCT PayDate " & _
                                 "FROM aPa " & _
                                 "WHERE IdRc = " & li_IdRc & _
                                 " ORDER BY PayDate"
        End If

        lo_DR = lo_Command.ExecuteReader

        lstPaDates.DisplayMember = "Display"
        Do While lo_DR.Read
            lstPaDates.Items.Add(New cListDate(CDate(lo_DR("PayDate")), go_Company.DateFormat))
        Loop

        'Cleanup
        lo_DR.Close()

        If lstPaDates.SelectedIndex = -1 AndAlso _
               lstPaDates.Items.Count > 0 Then

            lstPaDates.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Loads the aPa record Ids for the selected recipient on the selected pay date, with the same
    ''' status filter as the dates. The date is written month/day/year between DTCHAR marks.
    ''' </summary>
    Private Sub lstPaDates_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPaDates.SelectedIndexChanged
        Dim lo_Command As System.Data.OleDb.OleDbCommand
        Dim lo_DR As System.Data.OleDb.OleDbDataReader
        Dim ld_Date As Date
        Dim li_IdRc As Integer

        ' This event also fires while the date list is being rebuilt, so both selections must be
        ' present before the query runs.
        If lstPaRecipients.SelectedIndex = -1 OrElse lstPaDates.SelectedIndex = -1 Then
            Exit Sub
        End If

        li_IdRc = CType(lstPaRecipients.SelectedItem, cListItem).Id
        ld_Date = CType(lstPaDates.SelectedItem, cListDate).ListDate

        txtPa.Text = ""

        lo_Command = New System.Data.OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection

        If chkPaActiveOnly.Checked Then
            lo_Command.CommandText = "SELECT Id FROM aPa " & _
                                 "WHERE IdRc = " & li_IdRc & _
                                 " AND PayDate = " & DTCHAR & Format(ld_Date, "MM/dd/yyyy") & DTCHAR & _
                                 "AND Status = " & cE.Status.Current & _
                                 " ORDER BY Id"
        Else ' Any status.
            lo_Command.CommandText = "SELECT Id FROM aPa " & _
                                 "WHERE IdRc = " & li_IdRc & _
                                 " AND PayDate = " & DTCHAR & Format(ld_Date, "MM/dd/yyyy") & DTCHAR & _
                                 "ORDER BY Id"
        End If

        lo_DR = lo_Command.ExecuteReader

        lstPaRecords.Items.Clear()
        lstPaRecords.DisplayMember = "Display"
        Do While lo_DR.Read
            lstPaRecords.Items.Add(New cListItem(CStr(lo_DR("Id")), CInt(lo_DR("Id"))))
        Loop

        'Cleanup
        lo_DR.Close()

        If lstPaRecords.SelectedIndex = -1 AndAlso _
               lstPaRecords.Items.Count > 0 Then

            lstPaRecords.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the selected 1099 record Id into txtPa, or clears the box when no record is
    ''' selected.
    ''' </summary>
    Private Sub lstPaRecords_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPaRecords.SelectedIndexChanged
        If lstPaRecords.SelectedIndex = -1 Then
            txtPa.Text = ""
        Else
            txtPa.Text = CType(lstPaRecords.SelectedItem, cListItem).Id.ToString
        End If
    End Sub

    ''' <summary>
    ''' The button is enabled only while txtPa holds text that IsNumeric accepts. This includes the
    ''' Ids copied in from lstPaRecords.
    ''' </summary>
    Private Sub txtPa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPa.TextChanged
        If IsNumeric(txtPa.Text) Then
            rpbPa.Enabled = True
        Else
            rpbPa.Enabled = False
        End If
    End Sub

#End Region

End Class
