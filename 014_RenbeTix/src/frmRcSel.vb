' Lists the company's active 1099 recipients in a chosen sort order and serves as the hub for
' adding, modifying, finding, deleting and reordering them. Load fills the sort and form-type
' combo boxes from saved company settings, and setting the sort index triggers FillList, which
' queries the aRc table and loads the list box. Child forms are opened modelessly after this form
' is pushed onto go_FormStack, and clsPMain.IdSelected carries the chosen recipient Id so FillList
' can reselect it when the form becomes visible again. Save, run only from OK, stores the sort
' settings and writes each row's position back as ListPosition.
Imports RenbeTix.Support
Imports System.Data.OleDb

Public Class frmRcSel
    'Summary:   This program is used to find, add, etc. recipients

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' FillList returns immediately while this is True; Load sets it to False once both combo boxes
    ''' are filled.
    ''' </summary>
    Dim mb_NoFillFlag As Boolean

#Region " Default Instance "

    'Used by the automatic instance creation feature to track whether the
    'form is currently being created (in the constructor)
    Shared m_InitializingDefInstance As Boolean

    'Used by the automatic instance creation feature to track the
    'automatically-created instance of the form.
    Shared m_vb6FormDefInstance As frmRcSel

    'The shared property "DefInstance" returns the automatically-created
    'instance of the form.
    Public Shared Property DefInstance() As frmRcSel
        Get
            ' A disposed instance is replaced as well as a missing one, so a closed form is
            ' rebuilt on next access.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag tells the constructor it is running on behalf of DefInstance, so the
                ' new form registers itself as the default instance.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRcSel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmRcSel)
            m_vb6FormDefInstance = Value
        End Set

    End Property


    Public Sub New()
        MyBase.New()

        ' An instance created with New outside DefInstance becomes the default only when this
        ' class declares the assembly's entry point; any exception from that reflection check is
        ' ignored and leaves the default unset.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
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

#End Region

#Region " Load "

    ''' <summary>
    ''' Item order here must match the Select Case indexes in FillList (0 to 10); the four
    ''' department and job entries, indexes 7 to 10, are added only when the Departments feature is
    ''' on.
    ''' </summary>
    Private Sub frmRcSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With cbo.Items
            .Add("Custom Order")
            .Add("Last Name, Alphabetically")
            .Add("First Name, Alphabetically")
            .Add("Federal EIN")
            .Add("Social Security Number")
            .Add("Postal Code")
            .Add("Form 1099 Type")
            If go_Program.Feature(cEnumB.ProgramFeature.Departments) Then
                .Add("Default Department")
                .Add("Default Job Code")
                .Add("Default Job Class")
                .Add("Default Job Category")
            End If
        End With

        ' With no saved value the index is 1, Last Name. Setting the index raises
        ' cbo_SelectedIndexChanged, which fills the list.
        cbo.SelectedIndex = CInt(go_Company.GetSetting("Recipient", "Sort Order", "1"))

        ' The saved value goes through CBool, so "0", the default, gives an unchecked box.
        chk.Checked = CBool(go_Company.GetSetting("Recipient", "New Position", "0"))
        'Create drop down box for form type for the add button
        cboFormType.Items.Clear()
        ' Each cListItem is shown by its Display text while its Id holds the Form1099Type value.
        cboFormType.DisplayMember = "Display"

        cboFormType.Items.Add(New cListItem(cGenB.Form1099TypeAsString(cEnum.Form1099Type.Miscellaneous), cEnum.Form1099Type.Miscellaneous))
        cboFormType.Items.Add(New cListItem(cGenB.Form1099TypeAsString(cEnum.Form1099Type.Dividends), cEnum.Form1099Type.Dividends))
        cboFormType.Items.Add(New cListItem(cGenB.Form1099TypeAsString(cEnum.Form1099Type.Interest), cEnum.Form1099Type.Interest))
        cboFormType.Items.Add(New cListItem(cGenB.Form1099TypeAsString(cEnum.Form1099Type.Pension), cEnum.Form1099Type.Pension))
        ' The type saved by the last Add is looked up by Id in the four entries; if none matches,
        ' the first entry, Miscellaneous, is selected.
        Dim formType As cEnum.Form1099Type = CInt(go_Company.GetSetting("Recipient", "Last Type Added", 1))
        For i As Integer = 0 To cboFormType.Items.Count - 1
            If CType(cboFormType.Items(i), cListItem).Id = formType Then
                cboFormType.SelectedIndex = i
                Exit For
            End If
        Next
        If cboFormType.SelectedIndex = -1 Then cboFormType.SelectedIndex = 0

        mb_NoFillFlag = False
    End Sub

#End Region

#Region " Buttons "
    Private Sub btnOK_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles btnOK.Click
        ' Save runs before the close, so Cancel discards reordering and sort choices.
        Save()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim oRc As clsRc
        Dim frm As frmRcMod
        Dim GotPermission As Boolean = False
        Dim i As Integer = 0
        Dim mode As cEnum.Form1099Type
        Dim newIdDefault As Integer

        Dim Start As Integer
        ' Eight consecutive permission values start at PermissionRecipientModify0; having any one
        ' of them, offset 0 to 7, allows adding.
        Start = cEnumB.UserPermission.PermissionRecipientModify0

        For i = 0 To 7
            If go_Permissions.Checked(Start + i) Then
                GotPermission = True
                Exit For
            End If
        Next

        If Not GotPermission Then
            MessageBox.Show("No No")
        Else
            Dim st As String

            ' The general Id default is read first, then replaced by the per-type setting for
            ' whichever of the four form types is selected.
            newIdDefault = CInt(go_Company.GetSetting("Recipients", "Id Default", "0"))
            st = go_Company.GetSetting("Address", "State", "")
            mode = CType(cboFormType.SelectedItem, cListItem).Id
            Select Case mode
                Case cEnum.Form1099Type.Miscellaneous
                    newIdDefault = CInt(go_Company.GetSetting("Recipients", "Id Default MISC", "0"))
                Case cEnum.Form1099Type.Dividends
                    newIdDefault = CInt(go_Company.GetSetting("Recipients", "Id Default DIV", "0"))
                Case cEnum.Form1099Type.Interest
                    newIdDefault = CInt(go_Company.GetSetting("Recipients", "Id Default INT", "0"))
                Case cEnum.Form1099Type.Pension
                    newIdDefault = CInt(go_Company.GetSetting("Recipients", "Id Default R", "0"))
            End Select

            oRc = New clsRc(mode, newIdDefault, st)
            go_FormStack.Push(Me)
            ' Zero is stored so FillList, on refresh, selects no existing row unless one has Id 0,
            ' and falls back to the first row.
            clsPMain.IdSelected = 0
            ' Saving the type lets the next Load preselect it in cboFormType.
            go_Company.SaveSetting("Recipient", "Last Type Added", CStr(mode))
            frm = New frmRcMod(oRc)
            frm.Show()
        End If

    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles lst.DoubleClick, btnModify.Click

        Dim oRc As clsRc
        Dim frm As frmRcMod
        Dim item As cListItem
        Dim Start As Integer
        Dim i As Integer
        Dim GotPermission As Boolean

        ' With no selection, such as an empty list, nothing happens.
        If lst.SelectedIndex = -1 Then Exit Sub

        GotPermission = True
        Start = cEnumB.UserPermission.PermissionRecipientView0
        item = CType(lst.SelectedItem, cListItem)
        oRc = New clsRc(item.Id)
        ' For each index 0 to 7 where the recipient's default indexed property is True, the
        ' matching view permission (PermissionRecipientView0 plus the index) must be checked; one
        ' missing permission denies access.
        For i = 0 To 7
            If oRc(i) Then
                If Not go_Permissions.Checked(Start + i) Then
                    GotPermission = False
                    Exit For
                End If
            End If
        Next

        If Not GotPermission Then
            Dim st As String
            st = "Sorry, but you do not have permission to view this recipient's " & _
                "setup.  Check with your system administrator."
            MessageBox.Show(st, "No permission", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            frm = New frmRcMod(oRc)
            go_FormStack.Push(Me)
            ' Storing the Id lets FillList reselect this recipient when the form is shown again.
            clsPMain.IdSelected = item.Id
            frm.Show()
        End If
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnFind.Click

        Dim frm As frmRcFind

        go_FormStack.Push(Me)
        frm = New frmRcFind
        frm.Show()
    End Sub


    Private Sub btnInactive_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnInactive.Click

        Dim frm As frmRcSelInactive

        go_FormStack.Push(Me)
        frm = New frmRcSelInactive(cEnum.Status.Inactive)
        frm.Show()
    End Sub

    Private Sub btnArchive_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnArchive.Click

        Dim frm As frmRcSelInactive

        go_FormStack.Push(Me)
        frm = New frmRcSelInactive(cEnum.Status.Archive)
        frm.Show()
    End Sub

#End Region

#Region " Controls "

    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cbo.SelectedIndexChanged

        ' Up, down and the check box apply only to Custom Order (index 0), which sorts by
        ' ListPosition.
        If cbo.SelectedIndex = 0 Then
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

    Private Sub frmEmSel_VisibleChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.VisibleChanged

        ' Runs on each show, so edits made in child forms appear when this form becomes visible
        ' again.
        If CType(sender, Form).Visible Then FillList()

    End Sub

    Private Sub FillList()

        If mb_NoFillFlag Then Exit Sub

        Dim oCmd As OleDbCommand
        Dim oDr As OleDbDataReader
        Dim id, ListPosition As Integer
        Dim SelectPart, TableInfo, WherePart, SortPart As String
        ' The query is built from four parts. For example, index 1 gives SELECT ... FROM aRc WHERE
        ' aRc.Status = (Active value) ORDER BY LastName, FirstName, MiddleName. Only active
        ' recipients are listed.
        SelectPart = "SELECT aRc.Id, FormType, Prefix, LastName, FirstName, MiddleName, Suffix "
        WherePart = "WHERE aRc.Status =" & CStr(cEnum.Status.Active) & " "

        Select Case cbo.SelectedIndex
            Case 0 'Custom
                TableInfo = "FROM aRc "
                SortPart = "ORDER BY ListPosition"

            Case 1 'Last Name
                TableInfo = "FROM aRc "
                SortPart = "ORDER BY LastName, FirstName, MiddleName"

            Case 2 'First Name
                TableInfo = "FROM aRc "
                SortPart = "ORDER BY FirstName, MiddleName, LastName"

            Case 3 'Federal Id
                TableInfo = "FROM aRc "
                SortPart = "ORDER BY FederalEIN"

            Case 4 'SSA number
                TableInfo = "FROM aRc "
                SortPart = "ORDER BY SSAN"

            Case 5 'Zip
                TableInfo = "FROM aRc "
                SortPart = "ORDER BY PostalCode, LastName, FirstName, MiddleName"

            Case 6  'Type
                TableInfo = "FROM aRc "
                SortPart = "ORDER BY FormType, LastName, FirstName, MiddleName"

            Case 7  'Department
                ' Indexes 7 to 10 use an INNER JOIN, so recipients whose IdDp, IdJ1, IdJ2 or IdJ3
                ' has no matching row are left out of the list.
                TableInfo = "FROM aDp INNER JOIN aRc ON aDp.Id = aRc.IdDp "
                SortPart = "ORDER BY aDp.ListPosition, LastName, FirstName, MiddleName"

            Case 8  'Job
                TableInfo = "FROM aJ1 INNER JOIN aRc ON aJ1.Id = aRc.IdJ1 "
                SortPart = "ORDER BY aJ1.ListPosition, LastName, FirstName, MiddleName"

            Case 9  'Job Class
                TableInfo = "FROM aJ2 INNER JOIN aRc ON aJ2.Id = aRc.IdJ2 "
                SortPart = "ORDER BY aJ2.ListPosition, LastName, FirstName, MiddleName"

            Case 10  'Job Category
                TableInfo = "FROM aJ3 INNER JOIN aRc ON aJ3.Id = aRc.IdJ3 "
                SortPart = "ORDER BY aJ3.ListPosition, LastName, FirstName, MiddleName"


        End Select

        oCmd = New OleDbCommand()
        oCmd.Connection = go_Company.Connection
        oCmd.CommandText = SelectPart & TableInfo & WherePart & SortPart
        ' The reader is opened before the Try, and the Finally block closes it even if filling the
        ' list throws.
        oDr = oCmd.ExecuteReader()
        Try
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        While oDr.Read()
            id = CInt(oDr.Item("Id"))
            ' The formatted name is prefixed with the form type's short code and a tab, for
            ' example an Interest recipient shows as "INT", a tab, then the name; a type outside
            ' these four shows the name alone.
            Dim ok As String = cGen.FormatName(cEnum.FormatName.FirstMiddleLast, CStr(oDr.Item("FirstName")), CStr(oDr.Item("MiddleName")), CStr(oDr.Item("LastName")), "", "")
            Select Case CInt(oDr.Item("FormType"))
                Case cEnum.Form1099Type.Miscellaneous : ok = "MISC" + ControlChars.Tab + ok
                Case cEnum.Form1099Type.Interest : ok = "INT" + ControlChars.Tab + ok
                Case cEnum.Form1099Type.Dividends : ok = "DIV" + ControlChars.Tab + ok
                Case cEnum.Form1099Type.Pension : ok = "R" + ControlChars.Tab + ok
            End Select
            ' Add returns the new row's index, which is used to select the row whose Id equals
            ' clsPMain.IdSelected.
            ListPosition = lst.Items.Add(New cListItem(ok, id))
            If id = clsPMain.IdSelected Then
                lst.SelectedIndex = ListPosition
            End If
        End While
        Finally
            oDr.Close()
        End Try
        ' If no row matched IdSelected, the first row is selected so Modify and Delete have a
        ' target.
        If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
        End If

        ' Modify and Delete stay usable only while the list has rows.
        If lst.Items.Count = 0 Then
            btnModify.Enabled = False
            btnDelete.Enabled = False
        Else
            btnModify.Enabled = True
            btnDelete.Enabled = True
        End If

        Me.lblCount.Text = lst.Items.Count.ToString()

    End Sub

#End Region

#Region " Data Save Routine "

    ''' <summary>
    ''' Positions are written in the order the list now shows, whatever the sort order; pressing OK
    ''' while sorted by name stores that order as the custom order.
    ''' </summary>
    Private Sub Save()
        'Saves the list positions on OK click
        'This stores the last sort order selected by user
        go_Company.SaveSetting("Recipient", "Sort Order", cbo.SelectedIndex)

        go_Company.SaveSetting("Recipient", "New Position", chk.Checked)

        Try
            Dim i As Integer
            ' One UPDATE per row sets ListPosition to the row index, 0 to Count-1. An exception
            ' stops the loop, leaving later rows unchanged, and is shown in a message box; the
            ' form still closes.
            For i = 0 To lst.Items.Count - 1
                Dim s As String = "UPDATE aRc SET ListPosition = " & CStr(i) & " WHERE Id =" & CStr(CType(lst.Items(i), cListItem).Id)
                Dim c As New OleDbCommand(s, go_Company.Connection)
                c.ExecuteNonQuery()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

#End Region

#Region " Changed "

    Private Sub rptUp_Fire() Handles rptUp.Click
        Dim i As Integer = Me.lst.SelectedIndex
        Dim li As cListItem

        ' Nothing is selected, so there is nothing to move.
        If i < 0 Then Exit Sub

        ' The item is captured before removal because RemoveAt changes the selection.
        li = CType(Me.lst.Items(Me.lst.SelectedIndex), cListItem)

        ' Moving the row at index 3 up removes it and inserts it at 2, then selects 2; the top row
        ' beeps instead.
        i = i - 1
        If i < 0 Then
            Beep()
            Exit Sub
        End If
        Me.lst.Items.RemoveAt(Me.lst.SelectedIndex)
        Me.lst.Items.Insert(i, li)
        Me.lst.SelectedIndex = i

    End Sub

    Private Sub rptDown_Fire() Handles rptDown.Click
        Dim i As Integer = Me.lst.SelectedIndex
        Dim li As cListItem

        If i < 0 Then Exit Sub

        li = CType(Me.lst.Items(Me.lst.SelectedIndex), cListItem)

        ' Moving down mirrors rptUp_Fire; the last row, where i would pass Count-1, beeps and
        ' stays put.
        i = i + 1
        If i > Me.lst.Items.Count - 1 Then
            Beep()
            Exit Sub
        End If
        Me.lst.Items.RemoveAt(Me.lst.SelectedIndex)
        Me.lst.Items.Insert(i, li)
        Me.lst.SelectedIndex = i
    End Sub

#End Region

    Private Sub btnLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabels.Click
        Dim frm As frmSpLabels
        go_FormStack.Push(Me)
        frm = New frmSpLabels(cEnumR.RpIdentifier.Recipients)
        frm.Show()
    End Sub


    Private Sub btnWorksheets_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnWorksheets.Click

        Dim frm As frmRcWorksheetSel
        frm = New frmRcWorksheetSel
        go_FormStack.Push(Me)
        frm.Show()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnDelete.Click

        If lst.SelectedIndex = -1 Then Exit Sub

        ' The recipient is loaded so its Group can be checked against the delete permission and
        ' CanDelete can look for payroll records.
        Dim id As Integer = CType(lst.SelectedItem, cListItem).Id
        Dim oRc As clsRc
        Dim st As String
        oRc = New clsRc(id)
        If Not clsCMain.IsPermissionGranted(go_Permissions, oRc.Group, cEnumB.UserPermission.PermissionRecipientDelete) Then
            st = "Sorry, but you do not have permission to delete " & _
                "this recipient.  Check with your system administrator."
            MessageBox.Show(st, "No permission", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If Not oRc.CanDelete() Then
                st = "This recipient has active payroll records.  Before you " & _
                    "can delete this recipient you must delete all of these payroll " & _
                    "records." & ControlChars.CrLf & _
                    ControlChars.CrLf
                st = st & "You can make the recipient inactive by clicking " & _
                    "the 'Modify' button and then setting the status to Inactive."
                MessageBox.Show(st, "Delete recipient", _
                    MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Else
                st = "Are you sure you want to delete this recipient?"
                ' Button2 makes No the default, so pressing Enter does not delete.
                If MessageBox.Show(st, "Delete Recipient", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                    MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    oRc.Delete()
                    ' The list is refilled after deletion; IdSelected still holds an Id no longer
                    ' listed, so the first row is selected.
                    FillList()
                End If
            End If
        End If

    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the F1 request handled stops default help processing, so only the help topic
        ' opens.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' The Help button and F1 both open the RcRecipient topic with fMain as the owner.
        cGenB.ShowHelpTopic(fMain, "RcRecipient")

    End Sub


End Class
