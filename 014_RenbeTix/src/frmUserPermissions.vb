' Lets an administrator edit one user's permission flags company by company, reading them into
' cPermissions and saving them back to the database through it. Display fills the company combo,
' shows the form and calls FillPermissions. FillPermissions copies single flags into plain
' checkboxes and copies each run of eight group flags into one of twelve Boolean arrays, each
' summarised by a tri-state checkbox. An array changes all at once when the user toggles its
' summary box, or flag by flag through the group dialog opened by the matching button. Switching
' company or pressing OK writes the controls and arrays back into mo_Permissions and saves it.
' mb_FillPermissionsFlag is cleared while code sets controls, so the change handlers don't treat
' those updates as user edits.
Imports System.Data.OleDb
Imports RenbeTix.Common
Imports RenbeTix.Support

''' <summary>
''' Opened through Display. Once shown, it is closed through OK, Cancel or the window itself, and
''' the Closed handler then pops go_FormStack.
''' </summary>
Public Class frmUserPermissions
    Inherits System.Windows.Forms.Form

    ' Fill permissions flag
    Private mb_FillPermissionsFlag As Boolean

    ' Does this user have permissions yet?
    Private mb_PermissionsExist As Boolean

    ' Selected company
    Private mi_IdCompany As Int32

    ' The user
    Private mo_User As cUser

    ' User permissions
    Private mo_Permissions As cPermissions

    ' Permissions
    Private mb_PyViewEmployee() As Boolean = New Boolean(7) {}
    ''' <summary>
    ''' Each array has eight elements, indexes 0 to 7, matching the dialog checkboxes chkGroupA to
    ''' chkGroupH and the permissions GroupA + index in cEnumB.UserPermission. Edits live only in
    ''' these arrays until SavePermissions copies them into mo_Permissions.
    ''' </summary>
    Private mb_PyModifyEmployee() As Boolean = New Boolean(7) {}
    Private mb_PyEnterData() As Boolean = New Boolean(7) {}
    Private mb_PyPrintChecks() As Boolean = New Boolean(7) {}
    Private mb_PyProcessDD() As Boolean = New Boolean(7) {}
    Private mb_PyEmployeeReports() As Boolean = New Boolean(7) {}
    Private mb_PaViewRecipient() As Boolean = New Boolean(7) {}
    Private mb_PaModifyRecipient() As Boolean = New Boolean(7) {}
    Private mb_PaEnterData() As Boolean = New Boolean(7) {}
    Private mb_PaPrintChecks() As Boolean = New Boolean(7) {}
    Private mb_PaProcessDD() As Boolean = New Boolean(7) {}
    Private mb_PaRecipientReports() As Boolean = New Boolean(7) {}

    ' Permissions groups
    Private Enum ppPermissionsGroup As Integer
        ''' <summary>
        ''' These values only pick a branch in GetGroupPermissions's Select Case blocks. Payroll
        ''' members use 1 to 6 and Form 1099 members use 11 to 16, and no value is ever added to an
        ''' index, so the gap between them has no arithmetic meaning.
        ''' </summary>
        PyViewEmployee = 1
        PyModifyEmployee = 2
        PyEnterData = 3
        PyPrintChecks = 4
        PyProcessDD = 5
        PyEmployeeReports = 6
        PaViewRecipient = 11
        PaModifyRecipient = 12
        PaEnterData = 13
        PaPrintChecks = 14
        PaProcessDD = 15
        PaRecipientReports = 16
    End Enum

    ''' <summary>
    ''' Entry point for the form. mb_FillPermissionsFlag stays False through FillCombo, so setting
    ''' cbo.SelectedIndex there doesn't run cbo_SelectedIndexChanged into SavePermissions while
    ''' mo_Permissions is still Nothing.
    ''' </summary>
    Friend Sub Display(ByVal ao_User As cUser)
        ' Get the user
        mo_User = ao_User

        lblUserNameData.Text = mo_User.DisplayName

        ' Don't do combo/check events yet
        mb_FillPermissionsFlag = False

        ' Fill combo
        FillCombo()
        ' FillPermissions reads cbo.SelectedItem, so it is reached only when the combo holds at
        ' least one company, and FillCombo has then selected one. An empty combo can also come
        ' from a failed query, because FillCombo catches and ignores every exception.
        If cbo.Items.Count > 0 Then

            ' Show the form
            Me.Show()

            ' Do combo/check events
            mb_FillPermissionsFlag = True

            ' Fill checks and combos
            FillPermissions()
        Else
            ' With no company there is nothing to load, so the form closes itself before being
            ' shown and pops its go_FormStack entry here.
            MessageBox.Show("There are no companies to set permissions on", "No Company", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            go_FormStack.Pop()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs after any close of the shown form, whether by OK, Cancel or the window's close box,
    ''' keeping go_FormStack in step with the open forms.
    ''' </summary>
    Private Sub frmUserPermissions_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        go_FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Saves the company currently in the combo, then closes. Cancel discards only the edits made
    ''' since the last company switch, because cbo_SelectedIndexChanged has already saved each
    ''' company the user left. The cast cannot yield Nothing once the form is shown, since FillCombo
    ''' selects an item whenever one exists.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_Company As cListItem

        lo_Company = DirectCast(cbo.SelectedItem, cListItem)
        SavePermissions(lo_Company.Id, mo_User.Id)

        ' Both comparisons are evaluated because And does not short-circuit. Only when the edited
        ' user is the logged-in go_User and the saved company is the open go_Company is that
        ' company closed and reopened through clsCMain.OpenCompany.
        If mo_User.Id = go_User.Id And lo_Company.Id = go_Company.Id Then
            ' If we modified permissions for this user on an open company,
            ' re-initialize this company
            go_Company.Close(False)
            clsCMain.OpenCompany(cEnumB.OpenCoCaller.FrmUserPermissions, lo_Company.Id, "")
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without calling SavePermissions, so edits to the company now shown are dropped.
    ''' Companies already switched away from keep their saved changes.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters. SavePermissions writes the controls into mo_Permissions, which still holds
    ''' the previously shown company, and only then does FillPermissions replace mo_Permissions with
    ''' the newly selected one. Reversing the calls would copy the old company's checkboxes into the
    ''' new company's flags. The flag test skips this whole step while FillCombo sets the first
    ''' selection.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo.SelectedIndexChanged
        If Me.mb_FillPermissionsFlag Then
            SavePermissions(mi_IdCompany, Me.mo_User.Id)
            FillPermissions()
        End If
    End Sub

    ''' <summary>
    ''' Loads companies into cbo as cListItem objects built from the Name and Id columns, with
    ''' Display as the shown text, and preselects go_Company when it is in the list. Callers check
    ''' cbo.Items.Count to learn whether any company was loaded.
    ''' </summary>
    Private Function FillCombo() As Boolean
        Dim lo_Command As OleDbCommand
        Dim lo_DBReader As OleDbDataReader
        Dim ls_Select As String
        Dim li_Id As Int32
        Dim li_ComboPosition As Int32

        ' Lists only rows whose Status column equals 1, in ListPosition order, which becomes the
        ' combo order.
        ls_Select = "SELECT * FROM aCompany WHERE Status = " & 1 & " ORDER BY ListPosition"

        ' The shared go_Program.Connection is opened here and closed in Finally, so it ends closed
        ' after both success and error. Any exception is caught and ignored, keeping whatever
        ' items were added before it.
        Try
            ' Open the connection
            go_Program.Connection.Open()

            ' Get all companies
            lo_Command = New OleDbCommand(ls_Select, go_Program.Connection)
            lo_DBReader = lo_Command.ExecuteReader

            ' Set display member
            cbo.DisplayMember = "Display"

            ' Add all to combo box
            Do While lo_DBReader.Read
                ' Get Id
                li_Id = CInt(lo_DBReader("Id"))

                ' Add to combo box
                li_ComboPosition = cbo.Items.Add(New cListItem(CStr(lo_DBReader("Name")), li_Id))

                ' Is this the default item
                If li_Id = go_Company.Id Then
                    ' Setting SelectedIndex raises SelectedIndexChanged, but Display keeps
                    ' mb_FillPermissionsFlag False at this point, so the handler does nothing. If
                    ' several rows shared go_Company's Id, the last one would stay selected.
                    cbo.SelectedIndex = li_ComboPosition
                End If
            Loop

            ' With no match, the first company is preselected so an item is always selected
            If cbo.SelectedIndex < 0 And cbo.Items.Count > 0 Then
                ' Example: with three companies listed and go_Company's Id not among them, index 0
                ' is selected, which is the lowest ListPosition.
                cbo.SelectedIndex = 0
            End If

            ' Close the reader
            lo_DBReader.Close()

        Catch e As Exception

        Finally
            ' Close the connection
            If go_Program.Connection.State = ConnectionState.Open Then
                go_Program.Connection.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds a fresh cPermissions for the selected company and user, replacing mo_Permissions,
    ''' then pushes its flags into the controls and the group arrays. It needs cbo.SelectedItem to
    ''' be set, and Display and cbo_SelectedIndexChanged call it only after FillCombo has selected
    ''' an item.
    ''' </summary>
    Private Sub FillPermissions()
        Dim li_Row As Int32
        Dim li_ArrayIndex As Int32
        Dim lo_ListItem As cListItem

        ' Get the company selected
        lo_ListItem = DirectCast(Me.cbo.SelectedItem, cListItem)

        ' Get the permissions based on user and company
        Me.mo_Permissions = New cPermissions(go_Program.Connection, lo_ListItem.Id, Me.mo_User.Id)

        ' Company violation permissions
        chkOpenCompany.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.OpenCompany)
        chkModifyCompany.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.ModifyCompany)
        chkImportData.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.ImportData)
        chkExportData.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.ExportData)
        chkViewDeposits.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.ViewDeposits)
        chkModifyDeposits.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.ModifyDeposits)
        chkPrintDepositChecks.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.PrintDepositChecks)
        chkBackupData.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.BackupData)

        ' Payroll aggregate reports
        chkPyAgReports.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.PyAggregateReports)
        ' New employee list report is for version 2.02+ only
        If go_Program.DbVersion >= 2.02 Then
            chkPyListReports.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.PyListReports)
        Else
            ' On an older database the box is hidden and keeps whatever Checked value it had.
            ' SavePermissions still writes that value to PyListReports.
            chkPyListReports.Visible = False
        End If

        ' Payroll permissions
        For li_ArrayIndex = 0 To 7
            ' Each group permission occupies eight consecutive UserPermission values starting at
            ' its GroupA member, so index i maps to GroupA + i. For example, index 3 reads the
            ' member three above PyViewEmployeeGroupA. Inserting or reordering enum members within
            ' those runs would shift every group, both here and in SavePermissions.
            li_Row = cEnumB.UserPermission.PyViewEmployeeGroupA
            mb_PyViewEmployee(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        ' The summary box is set only after all eight elements are read, because
        ' FillPermissions_PyViewEmployee counts them.
        Call FillPermissions_PyViewEmployee()
        ' The group button appears only when mo_Permissions.UseEmGroups is True. Without it, the
        ' summary box still edits all eight flags together.
        btnPyViewEmployee.Visible = Me.mo_Permissions.UseEmGroups
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PyModifyEmployeeGroupA
            mb_PyModifyEmployee(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PyModifyEmployee()
        btnPyModifyEmployee.Visible = Me.mo_Permissions.UseEmGroups
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PyEnterDataGroupA
            mb_PyEnterData(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PyEnterData()
        btnPyEnterData.Visible = Me.mo_Permissions.UseEmGroups
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PyPrintChecksGroupA
            mb_PyPrintChecks(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PyPrintChecks()
        btnPyPrintChecks.Visible = Me.mo_Permissions.UseEmGroups
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PyProcessDDGroupA
            mb_PyProcessDD(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PyProcessDD()
        btnPyProcessDD.Visible = Me.mo_Permissions.UseEmGroups
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PyEmployeeReportsGroupA
            mb_PyEmployeeReports(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PyEmployeeReports()
        btnPyEmployeeReports.Visible = Me.mo_Permissions.UseEmGroups

        ' Form 1099 aggregate reports
        chkPaAgReports.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.PaAggregateReports)
        ' New recipient list report is for version 1.47+ only
        If go_Program.DbVersion >= 1.47 Then
            ' Same version gate as the payroll list report, but with a 1.47 threshold. A hidden
            ' box still feeds PaListReports in SavePermissions.
            chkPaListReports.Checked = Me.mo_Permissions.Checked(cEnumB.UserPermission.PaListReports)
        Else
            chkPaListReports.Visible = False
        End If

        ' Form 1099 permissions
        For li_ArrayIndex = 0 To 7
            ' Form 1099 groups use the same GroupA + index layout as the payroll groups above.
            li_Row = cEnumB.UserPermission.PaViewRecipientGroupA
            mb_PaViewRecipient(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PaViewRecipient()
        ' Recipient group buttons follow useRcGroups rather than UseEmGroups.
        btnPaViewRecipient.Visible = Me.mo_Permissions.useRcGroups
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PaModifyRecipientGroupA
            mb_PaModifyRecipient(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PaModifyRecipient()
        btnPaModifyRecipient.Visible = Me.mo_Permissions.useRcGroups
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PaEnterDataGroupA
            mb_PaEnterData(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PaEnterData()
        btnPaEnterData.Visible = Me.mo_Permissions.useRcGroups
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PaPrintChecksGroupA
            mb_PaPrintChecks(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PaPrintChecks()
        btnPaPrintChecks.Visible = Me.mo_Permissions.useRcGroups
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PaProcessDDGroupA
            mb_PaProcessDD(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PaProcessDD()
        btnPaProcessDD.Visible = Me.mo_Permissions.useRcGroups
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PaRecipientReportsGroupA
            mb_PaRecipientReports(li_ArrayIndex) = Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission))
        Next
        Call FillPermissions_PaRecipientReports()
        btnPaRecipientReports.Visible = Me.mo_Permissions.useRcGroups
    End Sub

    ''' <summary>
    ''' Turns the eight flags into one tri-state summary: no flags set gives Unchecked, all eight
    ''' give Checked, and anything in between gives Indeterminate. Example: flags True, False, True,
    ''' False, False, False, False, True count to 3, so the box shows Indeterminate.
    ''' </summary>
    Private Sub FillPermissions_PyViewEmployee()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PyViewEmployee(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        ' The flag must be False during these assignments. Checked is True for both the Checked
        ' and Indeterminate states, so going from Unchecked to Indeterminate raises
        ' CheckedChanged, and the handler would otherwise set all eight flags True. The flag is
        ' left True afterwards, whatever it was on entry.
        If li_TrueCount = 0 Then
            chkPyViewEmployee.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPyViewEmployee.CheckState = CheckState.Checked
        Else
            chkPyViewEmployee.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Same count-to-state mapping as FillPermissions_PyViewEmployee, applied to
    ''' mb_PyModifyEmployee and chkPyModifyEmployee.
    ''' </summary>
    Private Sub FillPermissions_PyModifyEmployee()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PyModifyEmployee(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPyModifyEmployee.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPyModifyEmployee.CheckState = CheckState.Checked
        Else
            chkPyModifyEmployee.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Same count-to-state mapping for payroll data entry. For example, 8 True flags give Checked
    ''' and 0 give Unchecked.
    ''' </summary>
    Private Sub FillPermissions_PyEnterData()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PyEnterData(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPyEnterData.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPyEnterData.CheckState = CheckState.Checked
        Else
            chkPyEnterData.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Same mapping for payroll check printing. It also leaves mb_FillPermissionsFlag True on exit.
    ''' </summary>
    Private Sub FillPermissions_PyPrintChecks()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PyPrintChecks(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPyPrintChecks.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPyPrintChecks.CheckState = CheckState.Checked
        Else
            chkPyPrintChecks.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Same mapping for payroll direct deposit processing.
    ''' </summary>
    Private Sub FillPermissions_PyProcessDD()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PyProcessDD(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPyProcessDD.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPyProcessDD.CheckState = CheckState.Checked
        Else
            chkPyProcessDD.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Same mapping for individual employee reports.
    ''' </summary>
    Private Sub FillPermissions_PyEmployeeReports()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PyEmployeeReports(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPyEmployeeReports.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPyEmployeeReports.CheckState = CheckState.Checked
        Else
            chkPyEmployeeReports.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Form 1099 version of the count-to-state mapping, for recipient viewing.
    ''' </summary>
    Private Sub FillPermissions_PaViewRecipient()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PaViewRecipient(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPaViewRecipient.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPaViewRecipient.CheckState = CheckState.Checked
        Else
            chkPaViewRecipient.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Same mapping for recipient modification.
    ''' </summary>
    Private Sub FillPermissions_PaModifyRecipient()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PaModifyRecipient(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPaModifyRecipient.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPaModifyRecipient.CheckState = CheckState.Checked
        Else
            chkPaModifyRecipient.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Same mapping for Form 1099 data entry.
    ''' </summary>
    Private Sub FillPermissions_PaEnterData()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PaEnterData(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPaEnterData.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPaEnterData.CheckState = CheckState.Checked
        Else
            chkPaEnterData.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Same mapping for Form 1099 check printing.
    ''' </summary>
    Private Sub FillPermissions_PaPrintChecks()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PaPrintChecks(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPaPrintChecks.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPaPrintChecks.CheckState = CheckState.Checked
        Else
            chkPaPrintChecks.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Same mapping for Form 1099 direct deposit processing.
    ''' </summary>
    Private Sub FillPermissions_PaProcessDD()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PaProcessDD(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPaProcessDD.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPaProcessDD.CheckState = CheckState.Checked
        Else
            chkPaProcessDD.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Same mapping for individual recipient reports. Like the others, it runs both from
    ''' FillPermissions and after the group dialog.
    ''' </summary>
    Private Sub FillPermissions_PaRecipientReports()
        Dim li_TrueCount As Int32
        Dim li_ArrayIndex As Int32

        ' Fill "Display All" and "Do not Display" checks
        li_TrueCount = 0
        For li_ArrayIndex = 0 To 7
            If mb_PaRecipientReports(li_ArrayIndex) Then li_TrueCount = li_TrueCount + 1
        Next

        ' Don't react to check event when filling
        Me.mb_FillPermissionsFlag = False

        If li_TrueCount = 0 Then
            chkPaRecipientReports.CheckState = CheckState.Unchecked
        ElseIf li_TrueCount = 8 Then
            chkPaRecipientReports.CheckState = CheckState.Checked
        Else
            chkPaRecipientReports.CheckState = CheckState.Indeterminate
        End If

        ' Do react to check event when user checks
        Me.mb_FillPermissionsFlag = True

    End Sub

    ''' <summary>
    ''' Copies each plain checkbox and all twelve group arrays into mo_Permissions, then persists it
    ''' with Save on the shared connection. The company written is the one mo_Permissions was built
    ''' for in the last FillPermissions call, so callers must run this before FillPermissions
    ''' replaces the object. Summary boxes are not read here; their effect already sits in the
    ''' arrays.
    ''' </summary>
    Private Sub SavePermissions(ByVal ai_IdCompany As Int32, ByVal ai_IdUser As Int32)
        Dim li_Row As Int32
        Dim li_ArrayIndex As Int32

        ' Company violation permissions
        Me.mo_Permissions.Checked(cEnumB.UserPermission.OpenCompany) = chkOpenCompany.Checked
        Me.mo_Permissions.Checked(cEnumB.UserPermission.ModifyCompany) = chkModifyCompany.Checked
        Me.mo_Permissions.Checked(cEnumB.UserPermission.ImportData) = chkImportData.Checked
        Me.mo_Permissions.Checked(cEnumB.UserPermission.ExportData) = chkExportData.Checked
        Me.mo_Permissions.Checked(cEnumB.UserPermission.ViewDeposits) = chkViewDeposits.Checked
        Me.mo_Permissions.Checked(cEnumB.UserPermission.ModifyDeposits) = chkModifyDeposits.Checked
        Me.mo_Permissions.Checked(cEnumB.UserPermission.PrintDepositChecks) = Me.chkPrintDepositChecks.Checked
        Me.mo_Permissions.Checked(cEnumB.UserPermission.BackupData) = chkBackupData.Checked

        ' Payroll aggregate reports
        Me.mo_Permissions.Checked(cEnumB.UserPermission.PyAggregateReports) = chkPyAgReports.Checked
        Me.mo_Permissions.Checked(cEnumB.UserPermission.PyListReports) = chkPyListReports.Checked

        ' Payroll permissions
        For li_ArrayIndex = 0 To 7
            ' Uses the same GroupA + index mapping as FillPermissions, so each array element
            ' returns to the flag it was read from.
            li_Row = cEnumB.UserPermission.PyViewEmployeeGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PyViewEmployee(li_ArrayIndex)
        Next
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PyModifyEmployeeGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PyModifyEmployee(li_ArrayIndex)
        Next
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PyEnterDataGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PyEnterData(li_ArrayIndex)
        Next
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PyPrintChecksGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PyPrintChecks(li_ArrayIndex)
        Next
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PyProcessDDGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PyProcessDD(li_ArrayIndex)
        Next
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PyEmployeeReportsGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PyEmployeeReports(li_ArrayIndex)
        Next

        ' Form 1099 aggregate reports
        Me.mo_Permissions.Checked(cEnumB.UserPermission.PaAggregateReports) = chkPaAgReports.Checked
        Me.mo_Permissions.Checked(cEnumB.UserPermission.PaListReports) = chkPaListReports.Checked

        ' Form 1099 permissions
        For li_ArrayIndex = 0 To 7
            ' Form 1099 groups are written back with the same mapping.
            li_Row = cEnumB.UserPermission.PaViewRecipientGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PaViewRecipient(li_ArrayIndex)
        Next
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PaModifyRecipientGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PaModifyRecipient(li_ArrayIndex)
        Next
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PaEnterDataGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PaEnterData(li_ArrayIndex)
        Next
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PaPrintChecksGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PaPrintChecks(li_ArrayIndex)
        Next
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PaProcessDDGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PaProcessDD(li_ArrayIndex)
        Next
        For li_ArrayIndex = 0 To 7
            li_Row = cEnumB.UserPermission.PaRecipientReportsGroupA
            Me.mo_Permissions.Checked(CType(li_Row + li_ArrayIndex, cEnumB.UserPermission)) = _
             mb_PaRecipientReports(li_ArrayIndex)
        Next

        ' Save it
        Me.mo_Permissions.Save(go_Program.Connection)

    End Sub

    ''' <summary>
    ''' Lets the user set the eight flags one by one, then refreshes the summary box from the array,
    ''' which may have changed.
    ''' </summary>
    Private Sub btnPyViewEmployee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPyViewEmployee.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PyViewEmployee)
        Call Me.FillPermissions_PyViewEmployee()
    End Sub

    ''' <summary>
    ''' Same dialog-then-refresh pattern, for employee modification.
    ''' </summary>
    Private Sub btnPyModifyEmployee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPyModifyEmployee.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PyModifyEmployee)
        Call Me.FillPermissions_PyModifyEmployee()
    End Sub

    Private Sub btnPyEnterData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPyEnterData.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PyEnterData)
        Call Me.FillPermissions_PyEnterData()
    End Sub

    Private Sub btnPyPrintChecks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPyPrintChecks.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PyPrintChecks)
        Call Me.FillPermissions_PyPrintChecks()
    End Sub

    Private Sub btnPyProcessDD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPyProcessDD.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PyProcessDD)
        Call Me.FillPermissions_PyProcessDD()
    End Sub

    Private Sub btnPyEmployeeReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPyEmployeeReports.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PyEmployeeReports)
        Call Me.FillPermissions_PyEmployeeReports()
    End Sub

    ''' <summary>
    ''' Form 1099 counterpart. The dialog opens in prForm1099 mode for these buttons.
    ''' </summary>
    Private Sub btnPaViewRecipient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaViewRecipient.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PaViewRecipient)
        Call Me.FillPermissions_PaViewRecipient()
    End Sub

    Private Sub btnPaModifyRecipient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaModifyRecipient.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PaModifyRecipient)
        Call Me.FillPermissions_PaModifyRecipient()
    End Sub

    Private Sub btnPaEnterData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaEnterData.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PaEnterData)
        Call Me.FillPermissions_PaEnterData()
    End Sub

    Private Sub btnPaPrintChecks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaPrintChecks.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PaPrintChecks)
        Call Me.FillPermissions_PaPrintChecks()
    End Sub

    Private Sub btnPaProcessDD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaProcessDD.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PaProcessDD)
        Call Me.FillPermissions_PaProcessDD()
    End Sub

    ''' <summary>
    ''' The last of the twelve button handlers, each pairing GetGroupPermissions with the matching
    ''' FillPermissions_ helper.
    ''' </summary>
    Private Sub btnPaRecipientReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaRecipientReports.Click
        Call Me.GetGroupPermissions(ppPermissionsGroup.PaRecipientReports)
        Call Me.FillPermissions_PaRecipientReports()
    End Sub

    ''' <summary>
    ''' Shows frmUserPermissionsGroup for one permission kind, with its eight group checkboxes
    ''' preset from the matching array, and writes them back only when the dialog returns OK.
    ''' Payroll kinds open the dialog in prPayroll mode and Form 1099 kinds in prForm1099 mode, both
    ''' for the company currently in the combo.
    ''' </summary>
    Private Sub GetGroupPermissions(ByVal ae_PermissionsGroup As ppPermissionsGroup)
        Dim lo_Dialog As frmUserPermissionsGroup
        Dim lb_Permissions(7) As Boolean
        Dim li_IdCompany As Int32

        ' Get the company shown
        li_IdCompany = DirectCast(cbo.SelectedItem, cListItem).Id

        ' Setup object
        Select Case ae_PermissionsGroup
            Case ppPermissionsGroup.PyViewEmployee
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prPayroll)
                lo_Dialog.txtPermission.Text = "View Employee Setup"
            Case ppPermissionsGroup.PyModifyEmployee
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prPayroll)
                lo_Dialog.txtPermission.Text = "Modify Employee Setup"
            Case ppPermissionsGroup.PyEnterData
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prPayroll)
                lo_Dialog.txtPermission.Text = "Enter Payroll/Leave Data"
            Case ppPermissionsGroup.PyPrintChecks
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prPayroll)
                lo_Dialog.txtPermission.Text = "Print Payroll Checks"
            Case ppPermissionsGroup.PyProcessDD
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prPayroll)
                lo_Dialog.txtPermission.Text = "Process Direct Deposit"
            Case ppPermissionsGroup.PyEmployeeReports
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prPayroll)
                lo_Dialog.txtPermission.Text = "View Individual Employee Reports"
            Case ppPermissionsGroup.PaViewRecipient
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prForm1099)
                lo_Dialog.txtPermission.Text = "View Recipient Setup"
            Case ppPermissionsGroup.PaModifyRecipient
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prForm1099)
                lo_Dialog.txtPermission.Text = "Modify Recipient Setup"
            Case ppPermissionsGroup.PaEnterData
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prForm1099)
                lo_Dialog.txtPermission.Text = "Enter Form 1099 Payroll Data"
            Case ppPermissionsGroup.PaPrintChecks
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prForm1099)
                lo_Dialog.txtPermission.Text = "Print Form 1099 Payroll Checks"
            Case ppPermissionsGroup.PaProcessDD
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prForm1099)
                lo_Dialog.txtPermission.Text = "Process Form 1099 Direct Deposit"
            Case ppPermissionsGroup.PaRecipientReports
                lo_Dialog = New frmUserPermissionsGroup(li_IdCompany, cEnum.ProgramMode.prForm1099)
                lo_Dialog.txtPermission.Text = "View Individual Recipient Reports"
        End Select
        ' The user and company captions are taken from this form's own controls, so they match
        ' what is on screen.
        lo_Dialog.txtUser.Text = lblUserNameData.Text
        lo_Dialog.txtCompany.Text = cbo.Text

        ' Populate checks
        Select Case ae_PermissionsGroup
            Case ppPermissionsGroup.PyViewEmployee
                ' Arrays are reference types, so this points lb_Permissions at the field's own
                ' array. The array created by Dim lb_Permissions(7) is simply dropped.
                lb_Permissions = Me.mb_PyViewEmployee
            Case ppPermissionsGroup.PyModifyEmployee
                lb_Permissions = Me.mb_PyModifyEmployee
            Case ppPermissionsGroup.PyEnterData
                lb_Permissions = Me.mb_PyEnterData
            Case ppPermissionsGroup.PyPrintChecks
                lb_Permissions = Me.mb_PyPrintChecks
            Case ppPermissionsGroup.PyProcessDD
                lb_Permissions = Me.mb_PyProcessDD
            Case ppPermissionsGroup.PyEmployeeReports
                lb_Permissions = Me.mb_PyEmployeeReports
            Case ppPermissionsGroup.PaViewRecipient
                lb_Permissions = Me.mb_PaViewRecipient
            Case ppPermissionsGroup.PaModifyRecipient
                lb_Permissions = Me.mb_PaModifyRecipient
            Case ppPermissionsGroup.PaEnterData
                lb_Permissions = Me.mb_PaEnterData
            Case ppPermissionsGroup.PaPrintChecks
                lb_Permissions = Me.mb_PaPrintChecks
            Case ppPermissionsGroup.PaProcessDD
                lb_Permissions = Me.mb_PaProcessDD
            Case ppPermissionsGroup.PaRecipientReports
                lb_Permissions = Me.mb_PaRecipientReports
        End Select
        lo_Dialog.chkGroupA.Checked = lb_Permissions(0)
        lo_Dialog.chkGroupB.Checked = lb_Permissions(1)
        lo_Dialog.chkGroupC.Checked = lb_Permissions(2)
        lo_Dialog.chkGroupD.Checked = lb_Permissions(3)
        lo_Dialog.chkGroupE.Checked = lb_Permissions(4)
        lo_Dialog.chkGroupF.Checked = lb_Permissions(5)
        lo_Dialog.chkGroupG.Checked = lb_Permissions(6)
        lo_Dialog.chkGroupH.Checked = lb_Permissions(7)

        ' On OK, the writes below go straight into the field's array through that shared
        ' reference. On Cancel nothing is written, and the flags stay as they were.
        If lo_Dialog.ShowDialog = DialogResult.OK Then

            ' Modify permissions
            lb_Permissions(0) = lo_Dialog.chkGroupA.Checked
            lb_Permissions(1) = lo_Dialog.chkGroupB.Checked
            lb_Permissions(2) = lo_Dialog.chkGroupC.Checked
            lb_Permissions(3) = lo_Dialog.chkGroupD.Checked
            lb_Permissions(4) = lo_Dialog.chkGroupE.Checked
            lb_Permissions(5) = lo_Dialog.chkGroupF.Checked
            lb_Permissions(6) = lo_Dialog.chkGroupG.Checked
            lb_Permissions(7) = lo_Dialog.chkGroupH.Checked

            ' Save Changes
            Select Case ae_PermissionsGroup
                Case ppPermissionsGroup.PyViewEmployee
                    ' Assigns the same reference back, so the field keeps pointing at the array
                    ' that was just updated.
                    Me.mb_PyViewEmployee = lb_Permissions
                Case ppPermissionsGroup.PyModifyEmployee
                    Me.mb_PyModifyEmployee = lb_Permissions
                Case ppPermissionsGroup.PyEnterData
                    Me.mb_PyEnterData = lb_Permissions
                Case ppPermissionsGroup.PyPrintChecks
                    Me.mb_PyPrintChecks = lb_Permissions
                Case ppPermissionsGroup.PyProcessDD
                    Me.mb_PyProcessDD = lb_Permissions
                Case ppPermissionsGroup.PyEmployeeReports
                    Me.mb_PyEmployeeReports = lb_Permissions
                Case ppPermissionsGroup.PaViewRecipient
                    Me.mb_PaViewRecipient = lb_Permissions
                Case ppPermissionsGroup.PaModifyRecipient
                    Me.mb_PaModifyRecipient = lb_Permissions
                Case ppPermissionsGroup.PaEnterData
                    Me.mb_PaEnterData = lb_Permissions
                Case ppPermissionsGroup.PaPrintChecks
                    Me.mb_PaPrintChecks = lb_Permissions
                Case ppPermissionsGroup.PaProcessDD
                    Me.mb_PaProcessDD = lb_Permissions
                Case ppPermissionsGroup.PaRecipientReports
                    Me.mb_PaRecipientReports = lb_Permissions
            End Select
        End If
        ' The dialog is shown modally and disposed here whether or not it returned OK.
        lo_Dialog.Dispose()
    End Sub

    ''' <summary>
    ''' A user click sets all eight flags to the box's Checked value. Checked is True for
    ''' Indeterminate as well, so the mixed display can only come from
    ''' FillPermissions_PyViewEmployee. Example: clicking an Unchecked box to Checked makes all
    ''' eight flags True, and clicking it back makes them all False.
    ''' </summary>
    Private Sub chkPyViewEmployee_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPyViewEmployee.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PyViewEmployee(li_ArrayIndex) = chkPyViewEmployee.Checked
        Next
    End Sub

    ''' <summary>
    ''' Same all-or-nothing rule for employee modification, skipped while the form is being filled.
    ''' </summary>
    Private Sub chkPyModifyEmployee_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPyModifyEmployee.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PyModifyEmployee(li_ArrayIndex) = chkPyModifyEmployee.Checked
        Next

    End Sub

    ''' <summary>
    ''' Same rule for payroll data entry.
    ''' </summary>
    Private Sub chkPyEnterData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPyEnterData.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PyEnterData(li_ArrayIndex) = chkPyEnterData.Checked
        Next
    End Sub

    ''' <summary>
    ''' Same rule for payroll check printing.
    ''' </summary>
    Private Sub chkPyPrintChecks_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPyPrintChecks.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PyPrintChecks(li_ArrayIndex) = chkPyPrintChecks.Checked
        Next
    End Sub

    ''' <summary>
    ''' Same rule for payroll direct deposit.
    ''' </summary>
    Private Sub chkPyProcessDD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPyProcessDD.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PyProcessDD(li_ArrayIndex) = chkPyProcessDD.Checked
        Next
    End Sub

    ''' <summary>
    ''' Same rule for employee reports.
    ''' </summary>
    Private Sub chkPyEmployeeReports_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPyEmployeeReports.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PyEmployeeReports(li_ArrayIndex) = chkPyEmployeeReports.Checked
        Next

    End Sub

    ''' <summary>
    ''' Form 1099 counterpart of the all-or-nothing rule, for recipient viewing.
    ''' </summary>
    Private Sub chkPaViewRecipient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaViewRecipient.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PaViewRecipient(li_ArrayIndex) = chkPaViewRecipient.Checked
        Next
    End Sub

    ''' <summary>
    ''' Same rule for recipient modification.
    ''' </summary>
    Private Sub chkPaModifyRecipient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaModifyRecipient.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PaModifyRecipient(li_ArrayIndex) = chkPaModifyRecipient.Checked
        Next
    End Sub

    ''' <summary>
    ''' Same rule for Form 1099 data entry.
    ''' </summary>
    Private Sub chkPaEnterData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaEnterData.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PaEnterData(li_ArrayIndex) = chkPaEnterData.Checked
        Next
    End Sub

    ''' <summary>
    ''' Same rule for Form 1099 check printing.
    ''' </summary>
    Private Sub chkPaPrintChecks_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaPrintChecks.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PaPrintChecks(li_ArrayIndex) = chkPaPrintChecks.Checked
        Next
    End Sub

    ''' <summary>
    ''' Same rule for Form 1099 direct deposit.
    ''' </summary>
    Private Sub chkPaProcessDD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaProcessDD.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PaProcessDD(li_ArrayIndex) = chkPaProcessDD.Checked
        Next
    End Sub

    ''' <summary>
    ''' Same rule for recipient reports. Edits made here reach the database only through
    ''' SavePermissions.
    ''' </summary>
    Private Sub chkPaRecipientReports_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaRecipientReports.CheckedChanged
        Dim li_ArrayIndex As Int32

        ' Are we filling the form?
        If Not Me.mb_FillPermissionsFlag Then Exit Sub

        For li_ArrayIndex = 0 To 7
            mb_PaRecipientReports(li_ArrayIndex) = chkPaRecipientReports.Checked
        Next
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled stops the help request from passing on to parent controls, so only this
    ''' form's topic opens.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Indicate that the help event has been handled.
        hlpevent.Handled = True
        Me.ShowHelp()

    End Sub

    Private Sub ShowHelp()
        ' Both the Help button and F1 end here, showing the SysUserMod topic over fMain.
        cGenB.ShowHelpTopic(fMain, "SysUserMod")
    End Sub

End Class
