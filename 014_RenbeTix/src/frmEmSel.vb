' Lists the company's active employees in one of up to ten sort orders and is the hub for adding,
' changing, deleting and reordering them, and for opening related forms. Load reads the saved sort
' index, new-position flag and mark-default flag from company settings. FillList is held off by
' mb_NoFillFlag until Load finishes; after that, every combo change and every time the form
' becomes visible rebuilds the list from the database. The combo index picks both the query in
' FillList and the one in SaveList, so the combo items and the two Select Case blocks must stay in
' the same order. OK calls Save, which writes the settings and rewrites ListPosition for
' employees, either from the on-screen order or from the chosen sort.
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class frmEmSel

    ''' <summary>
    ''' Starts True so that setting cbo.SelectedIndex during Load, which raises
    ''' SelectedIndexChanged, does not query the database before the other settings are read; Load
    ''' sets it False as its last data step.
    ''' </summary>
    Private mb_NoFillFlag As Boolean = True
    ''' <summary>
    ''' When True, FillList puts "--&gt; " in front of the employee whose Id equals the "Id Default"
    ''' setting.
    ''' </summary>
    Private mb_MarkDefault As Boolean

    Private Shared m_vb6FormDefInstance As frmEmSel
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Registers itself as the shared default instance only when none exists and either DefInstance
    ''' is constructing it or this form's type declares the assembly entry point; any exception from
    ''' that reflection check is swallowed. The form is always parented to fMain.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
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
    ''' Creates a fresh form when there is none or the last one was disposed, raising
    ''' m_InitializingDefInstance around the call so the constructor stores the new form. The setter
    ''' replaces the instance without any checks.
    ''' </summary>
    Public Shared Property DefInstance() As frmEmSel
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmEmSel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmEmSel)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub frmEmSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '  Can sort by these things...
        '  From Address
        cbo.Items.Add("Custom Order")
        cbo.Items.Add("Last Name, Alphabetically")
        cbo.Items.Add("First Name, Alphabetically")
        cbo.Items.Add("Employee Number")
        cbo.Items.Add("Social Security Number")
        cbo.Items.Add("Postal Code")
        ' The four payroll items become indexes 6 to 9, which FillList and SaveList map to
        ' department and job joins; without the PayRoll feature the combo only has indexes 0 to 5.
        If go_Program.Feature(cEnumB.ProgramFeature.PayRoll) Then
            cbo.Items.Add("Default Department")     '  From Records
            cbo.Items.Add("Default Job Code")       '  From Records
            cbo.Items.Add("Default Job Class")       '  From Records
            cbo.Items.Add("Default Job Category")       '  From Records
        End If

        Dim li_Setting As Integer
        li_Setting = CInt(go_Company.GetSetting("Employee", "Sort Order", "1"))
        ' A saved index beyond the current item count falls back to 1 (last name). For example, a
        ' saved 8 with payroll off gives Count - 1 = 5, so 1 is used.
        If CInt(li_Setting) > cbo.Items.Count - 1 Then li_Setting = 1
        ' The resulting FillList call returns at once because mb_NoFillFlag is still True, but the
        ' handler still shows or hides chk and the up/down buttons for the chosen order.
        cbo.SelectedIndex = li_Setting  '  Triggers a combo event...
        chk.Checked = CBool(go_Company.GetSetting("Employee", "New Position", "0"))
        mb_MarkDefault = CBool(go_Company.GetSetting("Employees", "Mark Default", "1"))

        btnWorksheets.Visible = go_Program.Feature(cEnumB.ProgramFeature.PayrollSheets)

        mb_NoFillFlag = False

        btnRemote.Visible = go_Program.TechSupport

    End Sub

    ''' <summary>
    ''' Only OK persists anything; Cancel closes without saving, so up/down moves made in the list
    ''' are lost.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Save()
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Cursor.Current = Cursors.WaitCursor

        '  Test permissions
        Dim lb_CanAdd As Boolean = False
        ' Adding is allowed if, for any offset i from 0 to 7, both permission 16 + i and
        ' permission 24 + i are checked. For example, i = 3 needs both 19 and 27.
        Dim i, li_Add, li_Change As Integer
        li_Add = 16
        li_Change = 24
        For i = 0 To 7
            If go_Permissions.Checked(li_Add + i) AndAlso go_Permissions.Checked(li_Change + i) Then
                lb_CanAdd = True
                Exit For
            End If
        Next

        If Not lb_CanAdd Then
            Cursor.Current = Cursors.Default
            Dim ls_Msg As String
            ls_Msg = "You don't have permission to add an employee.  See your system administrator."
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        Dim li_IdDefault As Integer
        Dim ls_EmNumber As String
        Dim ls_state As String
        Dim lo_Em As clsEm
        Dim lo_EmMod As frmEmMod
        li_IdDefault = CInt(go_Company.GetSetting("Employees", "Id Default", "0"))
        ls_state = go_Company.GetSetting("Address", "State", "")


        Dim ls_LastNumber As String
        ls_EmNumber = ""
        ' With auto-increment on, a numeric "Last Em Number" of "41" gives "42", and with padding
        ' and 6 digits "000042". A non-numeric stored value leaves the number blank. The stored
        ' last number is not changed here.
        Dim lb_Increase As Boolean = CBool(go_Company.GetSetting("Employees", "Auto Increment Em Number", "0"))
        If lb_Increase Then
            ls_LastNumber = go_Company.GetSetting("Employees", "Last Em Number", "0")
            If IsNumeric(ls_LastNumber) Then
                ls_EmNumber = CStr(CDbl(ls_LastNumber) + 1)
                Dim lb_Pad As Boolean = CBool(go_Company.GetSetting("Employees", "Auto Pad Em Number", "0"))
                If lb_Pad Then
                    Dim li_Digits As Integer = CInt(go_Company.GetSetting("Employees", "Digits in Em Number", "6"))
                    ls_EmNumber = ls_EmNumber.PadLeft(li_Digits, CChar("0"))
                End If
            End If
        End If
        lo_Em = New clsEm(ls_EmNumber, li_IdDefault, ls_state)
        ' The new employee goes before every renumbered position (-1) or after them (99999999).
        ' The chk value is applied even when it is hidden because the sort is not custom order.
        If chk.Checked Then
            lo_Em.ListPosition = -1
        Else
            lo_Em.ListPosition = 99999999
        End If

        go_FormStack.Push(Me)
        ' FillList selects the row whose Id equals clsPMain.IdSelected, so this value decides
        ' which row is highlighted the next time the list is filled.
        clsPMain.IdSelected = 0
        lo_EmMod = New frmEmMod(lo_Em)
        lo_EmMod.Show()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Dim lo_EmFind As frmEmFind
        go_FormStack.Push(Me)
        lo_EmFind = New frmEmFind()
        lo_EmFind.Show()

    End Sub

    ''' <summary>
    ''' Also runs on a double click in the list. The employee is loaded first so its Group can be
    ''' checked against view permission, and IdSelected is set so the same row is reselected when
    ''' the list is next filled.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click, lst.DoubleClick

        Cursor.Current = Cursors.WaitCursor
        If lst.SelectedIndex <> -1 Then  '  Something selected
            Dim lo_LI As cListItem = CType(lst.SelectedItem, cListItem)
            Dim lo_Em As New clsEm(lo_LI.Id, True)

            If Not clsCMain.IsPermissionGranted(go_Permissions, lo_Em.Group, cEnumB.UserPermission.EmEmployee) Then
                Cursor.Current = Cursors.Default
                MessageBox.Show("Sorry, but you do not have permission to view this employee's setup.  Check with your system administrator.", _
                                "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim lo_EmMod As New frmEmMod(lo_Em)
                go_FormStack.Push(Me)
                clsPMain.IdSelected = lo_LI.Id
                lo_EmMod.Show()
            End If
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If lst.SelectedIndex = -1 Then Exit Sub  '  Nothing selected

        Dim lo_LI As cListItem = CType(lst.SelectedItem, cListItem)
        Dim lo_Em As New clsEm(lo_LI.Id, True)

        Dim ls_Msg As String
        ' Deleting needs change permission for the employee's group. CanDelete then chooses
        ' between a confirmation that defaults to No and an explanation of why deletion is
        ' blocked.
        If Not clsCMain.IsPermissionGranted(go_Permissions, lo_Em.Group, cEnumB.UserPermission.EmEmployeeChange) Then
            ls_Msg = "Sorry, but you do not have permission to delete this employee.  Check with your system administrator."
            MessageBox.Show(ls_Msg, "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        If lo_Em.CanDelete() Then
            ls_Msg = "Are you sure you want to delete this employee?"
            Dim li_Answer As Integer = MessageBox.Show(ls_Msg, "Delete Employee", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If li_Answer = DialogResult.Yes Then
                lo_Em.Delete()
                ' Refilling drops the deleted row. Its Id is still in IdSelected, so FillList
                ' finds no match and selects the first row.
                FillList()
            End If
        Else
            ls_Msg = "This employee has active payroll records.  Before you can delete this employee you must delete all of these payroll records." & vbCrLf & vbCrLf
            ls_Msg = ls_Msg & "You can make the employee inactive by clicking the 'Modify' button and then setting the status to Inactive."
            MessageBox.Show(ls_Msg, "Delete Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    ''' <summary>
    ''' The Inactive and Archive buttons open the same form and differ only in the status passed to
    ''' it.
    ''' </summary>
    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click

        Dim lo_Em As frmEmSelInactive
        go_FormStack.Push(Me)
        lo_Em = New frmEmSelInactive(cEnum.Status.Inactive)
        lo_Em.Show()

    End Sub

    Private Sub btnArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchive.Click

        Dim lo_Em As frmEmSelInactive
        go_FormStack.Push(Me)
        lo_Em = New frmEmSelInactive(cEnum.Status.Archived)
        lo_Em.Show()

    End Sub

#Region " Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Overloads Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops the default help handling, so F1 and the Help button
        ' both show the same topic.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Overloads Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "EmEmployee")

    End Sub

#End Region

    ''' <summary>
    ''' Up/down reordering and the new-position checkbox apply only to custom order (index 0), so
    ''' they are disabled or hidden for every other sort before the list is refilled.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo.SelectedIndexChanged

        If cbo.SelectedIndex = 0 Then
            '  Custom order...
            chk.Visible = True
            rptUp.Enabled = True
            rptDown.Enabled = True
        Else
            chk.Visible = False
            rptUp.Enabled = False
            rptDown.Enabled = False
        End If

        FillList()

    End Sub

    Private Sub frmEmSel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged

        ' Refills whenever the form becomes visible, so the list reflects any changes to employees
        ' made while it was hidden.
        If CType(sender, Form).Visible Then FillList()

    End Sub

    ''' <summary>
    ''' Builds one query for active employees only. The combo index picks the FROM clause and ORDER
    ''' BY. For indexes 6 to 9 the INNER JOIN leaves out employees with no matching department or
    ''' job row, so they do not appear in the list or in the count.
    ''' </summary>
    Private Sub FillList()

        If mb_NoFillFlag Then Exit Sub

        Dim li_Default As Integer = CInt(go_Company.GetSetting("Employees", "Id Default", "0"))
        Dim lo_Command As OleDbCommand
        Dim lo_Reader As OleDbDataReader
        Dim li_Id As Integer
        Dim ls_Join, ls_SQL, ls_Where, ls_OrderBy As String
        ls_SQL = "SELECT aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix "  '  Limit source data to active employees only
        ls_Where = "WHERE aEm.Status =" & cEnum.Status.Active & " "
        ' The Case numbers must match the order of the combo items added in Load.
        Select Case cbo.SelectedIndex
            Case 0
                '  Custom order
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY ListPosition"
            Case 1
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY LastName, FirstName, MiddleName"
            Case 2
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY FirstName, MiddleName, LastName"
            Case 3
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY EmNumber, LastName, FirstName, MiddleName"
            Case 4
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY SSAN"
            Case 5
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY PostalCode, LastName, FirstName, MiddleName"
            Case 6
                ls_Join = "FROM aDp INNER JOIN aEm ON aDp.Id = aEm.IdDp "
                ls_OrderBy = "ORDER BY aDp.ListPosition, LastName, FirstName, MiddleName"
            Case 7
                ls_Join = "FROM aJ1 INNER JOIN aEm ON aJ1.Id = aEm.IdJ1 "
                ls_OrderBy = "ORDER BY aJ1.ListPosition, LastName, FirstName, MiddleName"
            Case 8
                ls_Join = "FROM aJ2 INNER JOIN aEm ON aJ2.Id = aEm.IdJ2 "
                ls_OrderBy = "ORDER BY aJ2.ListPosition, LastName, FirstName, MiddleName"
            Case 9
                ls_Join = "FROM aJ3 INNER JOIN aEm ON aJ3.Id = aEm.IdJ3 "
                ls_OrderBy = "ORDER BY aJ3.ListPosition, LastName, FirstName, MiddleName"
        End Select
        lo_Command = New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = ls_SQL & ls_Join & ls_Where & ls_OrderBy
        lo_Reader = lo_Command.ExecuteReader

        ' The reader is opened before the Try block, and the Finally always closes it and shows
        ' the list again, even if a row fails to read.
        Try
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        lst.Visible = False
        Dim ls_Display As String
        Dim li_Index As Integer
        Do While lo_Reader.Read
            li_Id = CInt(lo_Reader("Id"))
            ' For example, with "Id Default" = 12 and marking on, the row with Id 12 shows "--> "
            ' followed by the formatted name.
            If (mb_MarkDefault AndAlso li_Default = li_Id) Then
                ls_Display = "--> " & cGen.FormatName(go_Company.NameFormat, CStr(lo_Reader("FirstName")), _
                                                 CStr(lo_Reader("MiddleName")), CStr(lo_Reader("LastName")), _
                                                 CStr(lo_Reader("Prefix")), CStr(lo_Reader("Suffix")))

            Else
                ls_Display = cGen.FormatName(go_Company.NameFormat, CStr(lo_Reader("FirstName")), _
                                        CStr(lo_Reader("MiddleName")), CStr(lo_Reader("LastName")), _
                                        CStr(lo_Reader("Prefix")), CStr(lo_Reader("Suffix")))
            End If
            li_Index = lst.Items.Add(New cListItem(ls_Display, li_Id))
            If li_Id = clsPMain.IdSelected Then
                lst.SelectedIndex = li_Index
            End If
        Loop
        Finally
            lo_Reader.Close()
            lst.Visible = True
        End Try

        ' If the remembered Id is not in the list, the first row is selected. An empty list keeps
        ' no selection, and Modify and Delete are disabled below.
        If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
        End If

        If lst.Items.Count = 0 Then
            btnModify.Enabled = False
            btnDelete.Enabled = False
        Else
            btnModify.Enabled = True
            btnDelete.Enabled = True
        End If
        lblCount.Text = lst.Items.Count.ToString

    End Sub

    ''' <summary>
    ''' Stores the combo index and checkbox under the "Employee" section. For custom order, the
    ''' displayed order is written back as 0-based positions, and only the employees shown (active,
    ''' and present in the list) are renumbered; all other sorts go through SaveList.
    ''' </summary>
    Private Sub Save()

        Cursor.Current = Cursors.WaitCursor

        go_Company.SaveSetting("Employee", "Sort Order", CInt(cbo.SelectedIndex))
        go_Company.SaveSetting("Employee", "New Position", chk.Checked)

        If cbo.SelectedIndex = 0 Then
            Dim i As Integer
            '  Renumber Custom list
            Dim lo_List As cListItem
            Dim lo_Command As New OleDbCommand
            lo_Command.Connection = go_Company.Connection
            For i = 0 To lst.Items.Count - 1
                lo_List = CType(lst.Items(i), cListItem)
                ' For example, the third row in the list gets ListPosition 2.
                lo_Command.CommandText = "UPDATE aEm SET ListPosition = " & i & " WHERE Id =" & lo_List.Id
                lo_Command.ExecuteNonQuery()
            Next
            lo_Command.Dispose()
        Else
            SaveList()
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Turns the chosen sort into a stored custom order. The query has no status filter, so
    ''' inactive and archived employees are also numbered 1 to n in that sort. Employees dropped by
    ''' the join orders keep their old position. For example, with last-name order, Adams gets 1 and
    ''' Baker gets 2.
    ''' </summary>
    Private Sub SaveList()

        Dim ls_Join, ls_SQL, ls_OrderBy As String
        ls_SQL = "SELECT aEm.Id "
        Select Case cbo.SelectedIndex
            Case 0
                '  Custom order
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY ListPosition"
            Case 1
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY LastName, FirstName, MiddleName"
            Case 2
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY FirstName, MiddleName, LastName"
            Case 3
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY EmNumber, LastName, FirstName, MiddleName"
            Case 4
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY SSAN"
            Case 5
                ls_Join = "FROM aEm "
                ls_OrderBy = "ORDER BY PostalCode, LastName, FirstName, MiddleName"
            Case 6
                ls_Join = "FROM aDp INNER JOIN aEm ON aDp.Id = aEm.IdDp "
                ls_OrderBy = "ORDER BY aDp.ListPosition, LastName, FirstName, MiddleName"
            Case 7
                ls_Join = "FROM aJ1 INNER JOIN aEm ON aJ1.Id = aEm.IdJ1 "
                ls_OrderBy = "ORDER BY aJ1.ListPosition, LastName, FirstName, MiddleName"
            Case 8
                ls_Join = "FROM aJ2 INNER JOIN aEm ON aJ2.Id = aEm.IdJ2 "
                ls_OrderBy = "ORDER BY aJ2.ListPosition, LastName, FirstName, MiddleName"
            Case 9
                ls_Join = "FROM aJ3 INNER JOIN aEm ON aJ3.Id = aEm.IdJ3 "
                ls_OrderBy = "ORDER BY aJ3.ListPosition, LastName, FirstName, MiddleName"
        End Select

        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = ls_SQL & ls_Join & ls_OrderBy
        Dim lo_Da As New OleDbDataAdapter
        lo_Da.SelectCommand = lo_Command
        Dim lo_Dt As New DataTable
        ' All Ids are loaded into the table before any update runs, and the same command object is
        ' then reused for each UPDATE.
        lo_Da.Fill(lo_Dt)

        Dim lo_Row As DataRow
        Dim li_Count As Integer
        li_Count = 0
        For Each lo_Row In lo_Dt.Rows
            li_Count += 1
            lo_Command.CommandText = "UPDATE aEm SET ListPosition = " & li_Count & " WHERE Id =" & CStr(lo_Row("Id"))
            lo_Command.ExecuteNonQuery()
        Next

        lo_Command.Dispose()

    End Sub

#Region " Repeat Buttons "

    ''' <summary>
    ''' Moves the selected employee one row up, or beeps at the top. The change exists only in the
    ''' list until Save writes it back with custom order selected.
    ''' </summary>
    Private Sub rptUp_Fire() Handles rptUp.Click

        Dim li_Selected As Integer = lst.SelectedIndex
        If li_Selected < 0 Then Exit Sub
        Dim lo_LI As cListItem = CType(lst.Items(lst.SelectedIndex), cListItem)
        li_Selected -= 1
        If li_Selected >= 0 Then
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(li_Selected, lo_LI)
            lst.SelectedIndex = li_Selected
        Else
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected employee one row down, or beeps at the bottom. As with moving up, nothing
    ''' is stored until Save.
    ''' </summary>
    Private Sub rptDown_Fire() Handles rptDown.Click

        Dim li_Selected As Integer = lst.SelectedIndex
        If li_Selected < 0 Then Exit Sub
        Dim lo_LI As cListItem = CType(lst.Items(lst.SelectedIndex), cListItem)
        li_Selected += 1
        If li_Selected <= lst.Items.Count - 1 Then
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(li_Selected, lo_LI)
            lst.SelectedIndex = li_Selected
        Else
            Beep()
        End If

    End Sub


#End Region

    Private Sub btnLabels_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLabels.Click

        '  Labels
        Dim lo_Labels As frmSpLabels
        ' Like the other child forms, this form is pushed onto go_FormStack before the new form is
        ' shown.
        go_FormStack.Push(Me)
        lo_Labels = New frmSpLabels(cEnumR.RpIdentifier.EmSel)
        lo_Labels.Show()

    End Sub

    Private Sub btnWorksheets_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWorksheets.Click

        Dim lo_Form As New frmEmWorksheetSel()
        go_FormStack.Push(Me)
        lo_Form.Show()

    End Sub

    Private Sub btnRemote_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemote.Click

        '  Initialize
        cRm.Init()
        ' Returns without a message when cRm says the current user is not valid.
        If Not cRm.CurrentUserIsValid() Then Return

        Dim lo_Form As New frmRmEmployeeSel()
        ' Unlike the other buttons, this form is parented to gu_Core.fPrimary and pushed onto
        ' gu_Core.FormStack, after the new form is shown.
        lo_Form.MdiParent = gu_Core.fPrimary
        lo_Form.Show()
        gu_Core.FormStack.Push(Me)

    End Sub

End Class
