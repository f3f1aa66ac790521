' Shows the active companies from the aCompany table so the user can pick one to open, reorder,
' modify, browse for, add, archive or print labels for. FillList loads the list through
' go_Program.Connection, sorted by name when chk is checked and by the stored ListPosition
' otherwise. The up and down buttons reorder items only in the manual order. Save writes each
' item's index back as its ListPosition, together with the sort choice. Opening goes through
' clsCMain.OpenCompany, and clsPMain.Init runs after each successful open; each form launched from
' here is first pushed onto go_FormStack.
Option Explicit On
Option Strict On

Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Controls
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB

Public Class frmCoSel

#Region " Declarations "

    ''' <summary>
    ''' False while Load sets chk, so the FillList call made by chk's CheckedChanged handler exits
    ''' at once; it stays True after Load, letting later checkbox changes and VisibleChanged reload
    ''' the list.
    ''' </summary>
    Private mb_FillFlag As Boolean
    Private Shared m_vb6FormDefInstance As frmCoSel
    Private Shared m_InitializingDefInstance As Boolean

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()
        ' Only the first instance can become the default one: either the instance DefInstance is
        ' building (flag set), or, when this form is the program's entry type, whichever instance
        ' is created first.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' The empty Catch makes any failure while reading the entry point leave no default
                ' instance rather than stop construction.
                Try
                    ' For the start-up form, the first instance created is the default instance
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        ' This call is required by the Windows Form Designer
        InitializeComponent()
        MdiParent = fMain
    End Sub

    ''' <summary>
    ''' Builds a new form when none exists or the last one was disposed; the flag raised around New
    ''' makes the constructor store itself as the default.
    ''' </summary>
    Public Shared Property DefInstance() As frmCoSel
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmCoSel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmCoSel)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region

#Region " Code - Form Events "

    Private Sub frmCoSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mb_FillFlag = False
        ' Save stores CStr(chk.Checked), so the setting round-trips as "True"/"False" and CType
        ' parses it back; the default makes a first run sort alphabetically.
        chk.Checked = CType(go_Program.GetSetting("Program", "Company Sort", "True"), Boolean)
        mb_FillFlag = True

        lblCount.Visible = go_Program.TechSupport
        btnAdd.Enabled = go_User.Setting_AddCompany
        btnArchive.Visible = go_Program.Feature(ProgramFeature.Ed_Archives)
        btnLabels.Visible = go_Program.Feature(ProgramFeature.Ed_Labels)

        ' Help sits 44 units below the last visible button; when only Labels shows, it moves up
        ' into Archive's slot; with both visible the designer layout is kept.
        If btnArchive.Visible = True And btnLabels.Visible = False Then
            btnHelp.Top = btnArchive.Top + 44
        ElseIf btnArchive.Visible = False And btnLabels.Visible = True Then
            btnLabels.Top = btnArchive.Top
            btnHelp.Top = btnLabels.Top + 44
        ElseIf btnArchive.Visible = False And btnLabels.Visible = False Then
            btnHelp.Top = btnBrowse.Top + 44
        End If

    End Sub

    Private Sub frmCoSel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        btnTech.Visible = go_Program.TechSupport
        If Me.Visible = True Then
            FillList()
        End If
    End Sub

#End Region

#Region " Code - Main Processing "

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cmd As OleDbCommand
        Dim i As Integer

        ' With nothing selected the click does nothing and the form stays open.
        If lst.SelectedIndex > -1 Then
            ' Find case
            Dim l_Item As cListItem = CType(lst.SelectedItem, cListItem)
            Select Case clsCMain.OpenCompany(OpenCoCaller.CoSel, 0, l_Item.Key)
                Case OpenCoResults.Success
                    ' Actions:
                    '   - Save List Positions
                    ' Init needs to be run whenever an Open has occured
                    clsPMain.Init()
                    go_Program.Connection.Open()
                    For i = 0 To lst.Items.Count - 1
                        cmd = New OleDbCommand()
                        cmd.Connection = go_Program.Connection
                        ' The position is the item's current index, so the on-screen order is
                        ' stored; e.g. index 2 with Id 17 gives "UPDATE aCompany SET ListPosition
                        ' = 2 WHERE Id =17". Save, called next, writes the same positions again.
                        cmd.CommandText = "UPDATE aCompany SET ListPosition = " & i & " WHERE Id =" & CType(lst.Items.Item(i), cListItem).Id
                        cmd.ExecuteNonQuery()
                    Next
                    go_Program.Connection.Close()
                    Save()
                    Me.Close()
                Case OpenCoResults.Canceled
                    Save()
                    Me.Close()
                ' While the open is still in progress the form is left open and nothing is saved.
                Case OpenCoResults.Opening
                    ' Do Nothing
                Case OpenCoResults.FileNotFound
                    ' Actions
                    '   - Display Message
                    '   - If Yes, Remove From List
                    If MessageBox.Show("The company could not be opened. Do you want to remove it from the list?", "No Company File", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' The list is reloaded after the removal, but the form closes either way,
                        ' whichever button the user answers with.
                        clsCo.RemoveFromCmn(l_Item.Key, go_Program.Connection)
                        FillList()
                    End If
                    Me.Close()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Opens and closes go_Program.Connection itself, so it must not be called while that
    ''' connection is already open (OleDbConnection.Open throws then); one command object is reused
    ''' for every row.
    ''' </summary>
    Private Sub Save()
        Dim cmd As New OleDbCommand
        Dim i As Integer

        go_Program.SaveSetting("Program", "Company Sort", CStr(chk.Checked))
        go_Program.Connection.Open()
        cmd.Connection = go_Program.Connection
        For i = 0 To lst.Items.Count - 1
            cmd.CommandText = "UPDATE aCompany SET ListPosition = " & i & " WHERE Id =" & CType(lst.Items.Item(i), cListItem).Id
            cmd.ExecuteNonQuery()
        Next
        go_Program.Connection.Close()

    End Sub

    ''' <summary>
    ''' Closes without Save, so any reordering done with the up and down buttons is dropped.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Adding a company from CH mode first switches the program to EM mode.
        If go_Program.ProgramMode = ProgramMode.CH Then
            clsPMain.SwitchMode(ProgramMode.EM, False)
        End If

        go_FormStack.Push(Me)
        clsPMain.AddCompany()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        go_FormStack.Push(Me)
        Dim lfrm As New frmCoFind()
        lfrm.Show()
    End Sub

    ''' <summary>
    ''' Shared by the button and a double-click on the list.
    ''' </summary>
    Private Sub btnMod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMod.Click, lst.DoubleClick

        If lst.Items.Count > 0 Then
            Cursor.Current = Cursors.WaitCursor
            btnMod.Focus()

            Dim l_Id As String = CType(lst.SelectedItem, cListItem).Key
            ' Success runs clsPMain.Init before frmCoMod is shown; Canceled shows frmCoMod without
            ' Init; any other result leaves this form as it is.
            Dim lresult As OpenCoResults = clsCMain.OpenCompany(OpenCoCaller.CoSel, 0, l_Id)

            If lresult = OpenCoResults.Success Then
                ' Actions:
                '   - Call CoMod
                clsPMain.Init()
                go_FormStack.Push(Me)
                frmCoMod.DefInstance.Show()
            ElseIf lresult = OpenCoResults.Canceled Then
                go_FormStack.Push(Me)
                frmCoMod.DefInstance.Show()
            End If

        End If

        ' Reached in every case, so the wait cursor is always reset, even when the list was empty.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' Actions for SQL
        '   - Run CoOpenSQL
        '   - If No Company at requested data, say so
        '   - Add to CMN
        '   - Open Company
        '   - If successful, save group options
        '   - Fill list
        Dim l_CoFrm As frmCoOpen_SQL
        Dim l_MsgStr As String
        Dim l_GUID As String
        Dim l_DlgBox As OpenFileDialog
        Dim l_GroupFlag As Boolean
        Dim l_Name As String
        Dim l_Connection As OleDbConnection

        ' SQL Server data is picked by database name in frmCoOpen_SQL; any other provider is
        ' picked as a file through a file dialog.
        If go_Program.Persisted.Provider = Provider.SQLOLEDB Then
            l_CoFrm = New frmCoOpen_SQL()
            If l_CoFrm.ShowDialog() = DialogResult.OK Then
                l_Name = clsCo.GetName(l_CoFrm.DataBaseName)
                ' An empty name from GetName means the database was not found or held no company
                ' data, so nothing is added.
                If l_Name = "" Then
                    l_MsgStr = "Either the specified database, " & l_CoFrm.DataBaseName & ", could not be found or it contained no valid company data."
                    MessageBox.Show(l_MsgStr, "No Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ' The entry is added before the open is tried, so it stays listed even when
                    ' OpenCompany fails; FillList then shows it either way.
                    clsCo.AddToCmn(l_Name, l_CoFrm.DataBaseName, 0, go_Program.Connection)
                    If clsCMain.OpenCompany(OpenCoCaller.coSelSQL, 0, l_CoFrm.DataBaseName) = OpenCoResults.Success Then
                        ' Each group flag is read from the newly opened company's settings
                        ' (default "0", i.e. off) and saved for EM and CH modes, and only then
                        ' does Init run.
                        l_GroupFlag = CType(go_Company.GetSetting("Em Groups", "Use Groups", "0"), Boolean)
                        l_Connection = go_Program.Connection
                        go_Company.SaveGroupsOption(l_Connection, ProgramMode.EM, l_GroupFlag)
                        l_GroupFlag = CType(go_Company.GetSetting("Rc Groups", "Use Groups", "0"), Boolean)
                        l_Connection = go_Program.Connection
                        go_Company.SaveGroupsOption(l_Connection, ProgramMode.CH, l_GroupFlag)
                        clsPMain.Init()
                    End If
                    FillList()
                End If
            End If
        Else
            ' Actions for JET
            '   - Set up open file dialog
            '   - Open dialog
            '   - Add to CMN and open the company
            l_DlgBox = New OpenFileDialog()
            l_DlgBox.Title = "Open Company"
            l_DlgBox.InitialDirectory = go_Program.Persisted.JETCommonFolder
            l_DlgBox.Filter = "RenbeTix Payroll 2006 Files (*.D06)|*.D06|All Files (*.*)|*.*"
            l_DlgBox.FilterIndex = 0
            l_DlgBox.DefaultExt = "D06"
            ' The dialog's result is not checked; whether anything happens depends only on GetName
            ' returning a name for FileName.
            l_DlgBox.ShowDialog()
            l_Name = clsCo.GetName(l_DlgBox.FileName)
            If l_Name <> "" Then
                l_GUID = clsCo.GetGUID(l_DlgBox.FileName, True)
                ' The file is accepted when its GUID is "UNLOCKED" or equals this program's stored
                ' GUID; any other GUID refuses it before anything is added.
                If l_GUID <> "UNLOCKED" And l_GUID <> go_Program.GetSetting("Program", "GUID", "") Then
                    l_MsgStr = "The data you are trying to use is associated with another copy of " & go_Program.Name & " and cannot be opened in this copy."
                    MessageBox.Show(l_MsgStr, "Unable to Access Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    clsCo.AddToCmn(l_Name, l_DlgBox.FileName, 0, go_Program.Connection)
                    If clsCMain.OpenCompany(OpenCoCaller.coSelJET, 0, l_DlgBox.FileName) = OpenCoResults.Success Then
                        l_GroupFlag = CType(go_Company.GetSetting("Em Groups", "Use Groups", "0"), Boolean)
                        l_Connection = go_Program.Connection
                        go_Company.SaveGroupsOption(l_Connection, ProgramMode.EM, l_GroupFlag)
                        l_GroupFlag = CType(go_Company.GetSetting("Rc Groups", "Use Groups", "0"), Boolean)
                        l_Connection = go_Program.Connection
                        go_Company.SaveGroupsOption(l_Connection, ProgramMode.CH, l_GroupFlag)
                        clsPMain.Init()
                    End If
                    FillList()
                End If
            End If
        End If

    End Sub

    Private Sub btnArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchive.Click
        ' Actions:
        '   - Call frmCoSelArchive
        go_FormStack.Push(Me)
        frmCoSelArchive.DefInstance.Show()
    End Sub

    Private Sub btnLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabels.Click
        go_FormStack.Push(Me)
        Dim lfrm As New frmSpLabels(cEnumR.RpIdentifier.Sp_Labels)
        lfrm.Show()
    End Sub

#End Region

#Region " Code - Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmCoSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from being passed on to the parent, so only the CoSel
        ' topic is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "CoSel")
    End Sub

    Private Sub btnTech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTech.Click
        ' Actions:
        '   - Call frmTechSupport
        go_FormStack.Push(Me)
        Dim lfrm As New frmTechSupport()
        lfrm.Show()
    End Sub

#End Region

#Region " Repeat Buttons "

    ''' <summary>
    ''' Moves the selected item up one place by removing it and reinserting it, then reselects it;
    ''' at the top it only beeps. E.g. selection 3 becomes 2. The buttons are enabled only in manual
    ''' order, and the new order is kept only if Save runs.
    ''' </summary>
    Private Sub rptUp_Click() Handles rptUp.Click
        Dim l_Index As Integer
        Dim l_Item As cListItem

        l_Index = lst.SelectedIndex
        If l_Index < 0 Then Exit Sub
        l_Item = CType(lst.Items.Item(lst.SelectedIndex), cListItem)
        l_Index -= 1

        If l_Index >= 0 Then
            ' The item was captured before removal, so the same object is reinserted at the new
            ' index.
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(l_Index, l_Item)
            lst.SelectedIndex = l_Index
        Else
            Beep()
        End If
    End Sub

    Private Sub rptDown_Click() Handles rptDown.Click
        Dim l_Index As Integer
        Dim l_Item As cListItem

        l_Index = lst.SelectedIndex
        If l_Index < 0 Then Exit Sub
        l_Item = CType(lst.Items.Item(lst.SelectedIndex), cListItem)
        l_Index += 1

        ' The bottom limit is Count - 1; with 5 items a selection at 4 would move to 5, so it
        ' beeps instead.
        If l_Index <= lst.Items.Count - 1 Then
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(l_Index, l_Item)
            lst.SelectedIndex = l_Index
        Else
            Beep()
        End If
    End Sub

#End Region

#Region " Routines "

    ''' <summary>
    ''' Alphabetical order disables the repeat buttons, since a manual order would be lost on the
    ''' next sorted reload.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        ' Actions:
        '   - Enable/Disable Rpt Buttons
        '   - FillList()
        rptUp.Enabled = Not chk.Checked
        rptDown.Enabled = Not chk.Checked
        FillList()
    End Sub

    ''' <summary>
    ''' Does nothing until Load has finished; otherwise it reloads the list, selects an item and
    ''' sets the buttons from the result.
    ''' </summary>
    Private Sub FillList()
        ' Declare
        Dim lrdr As OleDbDataReader
        Dim lcmd As New OleDbCommand
        Dim i As Integer

        ' Code
        If Not mb_FillFlag Then Exit Sub

        ' Implement Sort
        '   - If Sort Alphabetically
        '       SELECT * FROM aCompany WHERE Status = 1 ORDER BY Name
        '   - Else
        '       SELECT * FROM aCompany WHERE Status = 1 ORDER BY ListPosition
        go_Program.Connection.Open()

        lcmd.Connection = go_Program.Connection
        ' Only rows whose Status equals CompanyFileStatus.Active are listed; the checkbox chooses
        ' Name or ListPosition order.
        If chk.Checked Then
            lcmd.CommandText = "SELECT * FROM aCompany WHERE Status = " & CStr(CompanyFileStatus.Active) & " ORDER BY Name"
        Else
            lcmd.CommandText = "SELECT * FROM aCompany WHERE Status = " & CStr(CompanyFileStatus.Active) & " ORDER BY ListPosition"
        End If

        lrdr = lcmd.ExecuteReader()
        lst.DisplayMember = "Display"
        lst.ValueMember = "Key"
        lst.Items.Clear()

        Do While lrdr.Read
            ' Each item is built from the row's Name, FileSpec and Id columns; Id is what Save and
            ' btnOK use for their ListPosition updates.
            lst.Items.Add(New cListItem(CStr(lrdr.Item("Name")), CStr(lrdr.Item("FileSpec")), CType(lrdr.Item("Id"), Integer)))
        Loop

        lrdr.Close()
        go_Program.Connection.Close()

        If lst.Items.Count > 0 Then
            ' Set selected item to the open database
            For i = 0 To lst.Items.Count - 1
                ' The item whose Key matches the open company's Database is preselected; if none
                ' matches, the first item is selected, so a non-empty list always has a selection.
                If CType(lst.Items.Item(i), cListItem).Key = go_Company.Database Then
                    lst.SelectedIndex = i
                    Exit For
                End If
            Next
            If lst.SelectedIndex = -1 Then
                lst.SelectedIndex = 0
            End If
            ' These assignments replace the btnAdd state set in Load from
            ' go_User.Setting_AddCompany; with an empty list Add is always enabled, and Browse and
            ' Modify are disabled.
            btnAdd.Enabled = go_Program.Feature(ProgramFeature.Company_Add)
            btnBrowse.Enabled = go_Program.Feature(ProgramFeature.Company_Add)
            btnMod.Enabled = True
        Else
            ' Actions:
            '   - Disable Browse and Mod
            '   - Enable Add
            btnAdd.Enabled = True
            btnBrowse.Enabled = False
            btnMod.Enabled = False
        End If
        ' The count label is only visible in tech-support mode, as set in Load.
        lblCount.Text = CStr(lst.Items.Count)
    End Sub

#End Region

End Class
