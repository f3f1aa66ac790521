' Lets the user pick a direct deposit originator, apply it to either the current company or a
' checked set of companies, and then open the processing form. clsDDSupport fills an originator
' combo from active aDDOriginator rows. frmDDSel restores the last originator and company option
' from saved settings, fills the combo, and lists the active companies the user may work with.
' mb_FlagFill holds off FillList while the combo is refilled, because adding items and setting
' SelectedIndex raise SelectedIndexChanged. Each query opens and closes the shared
' go_Program.Connection itself, so the connection must be closed whenever these methods start.
Imports System.ComponentModel
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Imports System.Data.OleDb

Public Class clsDDSupport

    ''' <summary>
    ''' Selects the active originator whose Id equals ai_IdSelected. If none matches, for example
    ''' with 0 or an inactive originator, a "&lt;None Selected&gt;" item with Id 0 is inserted at
    ''' the top and selected. As a result the combo always leaves this method with a selected item.
    ''' </summary>
    Public Shared Sub FillDDOrgCombo(ByVal ao_Combo As ComboBox, ByVal ai_IdSelected As Integer)

        go_Program.Connection.Open()

        Dim lc_DBCmd As OleDbCommand
        Dim lc_DR As OleDbDataReader
        Dim li_Idx As Integer
        Dim lc_Item As cListItem

        Dim ls_SQL As String = "SELECT Id, OriginatorName " & _
                                    "FROM aDDOriginator " & _
                                    "WHERE Status = " & cEnumA.RecordStatus.Active & " " & _
                                    "ORDER BY OriginatorName"
        lc_DBCmd = New OleDbCommand(ls_SQL, go_Program.Connection)
        lc_DR = lc_DBCmd.ExecuteReader

        ao_Combo.Items.Clear()
        ao_Combo.DisplayMember = "Display"

        ' By VB precedence this reads as Not (Read = False), so the loop runs while Read returns
        ' True.
        Do While Not lc_DR.Read = False
            lc_Item = New cListItem(CType(lc_DR("OriginatorName"), String), CType(lc_DR("Id"), Integer))
            ' Setting SelectedIndex here raises the form's SelectedIndexChanged handler, which is
            ' why callers clear mb_FlagFill first.
            li_Idx = ao_Combo.Items.Add(lc_Item)
            If lc_Item.Id = ai_IdSelected Then
                ao_Combo.SelectedIndex = li_Idx
            End If
        Loop

        lc_DR.Close()
        go_Program.Connection.Close()

        ' The placeholder is added only when nothing matched, so a valid selection never has a
        ' "<None Selected>" entry above it.
        If ao_Combo.SelectedIndex = -1 Then
            lc_Item = New cListItem("<None Selected>", 0)
            ao_Combo.Items.Insert(0, lc_Item)
            ao_Combo.SelectedIndex = 0
        End If

    End Sub

End Class

Public Class frmDDSel

    ''' <summary>
    ''' While False, FillList returns at once. The form keeps it False while the combo is being
    ''' refilled.
    ''' </summary>
    Private mb_FlagFill As Boolean
    ''' <summary>
    ''' Id of the chosen originator, with 0 meaning none. It is saved as "Last Originator" and
    ''' passed on to frmDDProcess.
    ''' </summary>
    Private mi_IdSelected As Integer
    Private Shared m_vb6FormDefInstance As frmDDSel
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' The new form registers itself as the shared default instance if DefInstance is creating it
    ''' or if this form type declares the assembly's entry point. Reflection errors are swallowed.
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
        MdiParent = fMain

    End Sub

    ''' <summary>
    ''' Builds a fresh form when none exists or the old one was disposed. The flag tells the
    ''' constructor to register the new instance.
    ''' </summary>
    Public Shared Property DefInstance() As frmDDSel
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmDDSel
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmDDSel)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Pops one entry from the shared go_FormStack whenever this form closes.
    ''' </summary>
    Private Sub frmDDSel_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

        go_FormStack.Pop()

    End Sub

    ''' <summary>
    ''' The order matters. The combo is filled while FillList is suppressed, and setting the radio
    ''' buttons raises CheckedChanged and SetButtons. Only then is the list filled, once.
    ''' </summary>
    Private Sub frmDDSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mb_FlagFill = False

        mi_IdSelected = CType(go_Program.GetSetting("Direct Deposit", "Last Originator", "0"), Integer)
        clsDDSupport.FillDDOrgCombo(cboOriginator, mi_IdSelected)

        txtCoName.Text = go_Company.Name

        ' Falls back to the current-company option when no setting has been stored.
        If CType(go_Program.GetSetting("Direct Deposit", "Company Option", cEnumB.DDCoOption.Current), Integer) = cEnumB.DDCoOption.Current Then
            rdoOne.Checked = True
        Else
            rdoMany.Checked = True
        End If

        mb_FlagFill = True
        FillList()

    End Sub

    ''' <summary>
    ''' Persists the originator and option, then updates aCompany. In single mode only the current
    ''' company is included. In multiple mode a checked company gets DDInclude 1 and the originator,
    ''' while an unchecked one gets DDInclude 0 and keeps its originator. For example, with A
    ''' checked and B unchecked, A becomes DDInclude 1 with originator mi_IdSelected, and B becomes
    ''' DDInclude 0. Companies hidden from the list are left untouched.
    ''' </summary>
    Private Sub Save()

        Dim lc_DBCmd As New OleDbCommand

        lc_DBCmd.Connection = go_Program.Connection

        go_Program.SaveSetting("Direct Deposit", "Last Originator", mi_IdSelected)

        If rdoOne.Checked Then
            go_Program.SaveSetting("Direct Deposit", "Company Option", cEnumB.DDCoOption.Current)
            go_Program.Connection.Open()

            lc_DBCmd.CommandText = "UPDATE aCompany SET DDInclude = 1, " & _
                                        "IdDDOriginator = " & mi_IdSelected & " " & _
                                        "WHERE Id = " & go_Company.Id
            lc_DBCmd.ExecuteNonQuery()

        Else
            go_Program.SaveSetting("Direct Deposit", "Company Option", cEnumB.DDCoOption.Multiple)
            go_Program.Connection.Open()

            Dim li_Idx As Integer
            For li_Idx = 0 To lst.Items.Count - 1
                If lst.GetItemCheckState(li_Idx) = CheckState.Checked Then
                    lc_DBCmd.CommandText = "UPDATE aCompany SET DDInclude = 1, " & _
                                                "IdDDOriginator = " & mi_IdSelected & " " & _
                                                "WHERE Id = " & CType(lst.Items(li_Idx), cListItem).Id
                Else
                    lc_DBCmd.CommandText = "UPDATE aCompany SET DDInclude = 0 " & _
                                                "WHERE Id = " & CType(lst.Items(li_Idx), cListItem).Id
                End If
                lc_DBCmd.ExecuteNonQuery()
            Next

        End If

        If go_Program.Connection.State = ConnectionState.Open Then
            go_Program.Connection.Close()
        End If

    End Sub


    ''' <summary>
    ''' Choosing another originator reloads the list so the check marks reflect that originator's
    ''' companies.
    ''' </summary>
    Private Sub cboOriginator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOriginator.SelectedIndexChanged

        mi_IdSelected = CType(cboOriginator.SelectedItem, cListItem).Id

        FillList()

    End Sub

    ''' <summary>
    ''' Handles both radio buttons and enables whichever input goes with the checked one.
    ''' </summary>
    Private Sub rdoOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoOne.CheckedChanged, rdoMany.CheckedChanged

        If rdoOne.Checked Then
            txtCoName.Enabled = True
            lst.Enabled = False
        Else
            lst.Enabled = True
            txtCoName.Enabled = False
        End If

        SetButtons()

    End Sub

    ''' <summary>
    ''' Rebuilds the company list for the selected originator. Only companies where the user holds
    ''' AP_Invoice or Pay_Pay permission are shown. An item is pre-checked only when its
    ''' IdDDOriginator matches and DDInclude is true. For example, with originator 5 selected, a
    ''' company with IdDDOriginator 5 and DDInclude 0 appears unchecked.
    ''' </summary>
    Private Sub FillList()

        If Not mb_FlagFill Then Exit Sub

        Dim li_Originator As Integer
        Dim lc_DBCmd As OleDbCommand
        Dim lc_DA As OleDbDataAdapter
        Dim lb_Flag As Boolean
        Dim lc_Perm As cPermissions

        li_Originator = CType(cboOriginator.SelectedItem, cListItem).Id

        lst.Items.Clear()
        ' Id 0 is the placeholder, so the list stays empty.
        If li_Originator <> 0 Then
            go_Program.Connection.Open()

            lc_DBCmd = New OleDbCommand
            lc_DBCmd.Connection = go_Program.Connection
            lc_DBCmd.CommandText = "SELECT Id, Name, IdDDOriginator, DDInclude " & _
                                        "FROM aCompany " & _
                                        "WHERE Status = " & cEnumA.RecordStatus.Active & " " & _
                                        "ORDER BY Name"


            lc_DA = New OleDbDataAdapter
            lc_DA.SelectCommand = lc_DBCmd
            Dim lc_DT As New DataTable
            lc_DA.Fill(lc_DT)

            ' The connection is closed before the loop, and each cPermissions is then given that
            ' connection.
            If go_Program.Connection.State = ConnectionState.Open Then
                go_Program.Connection.Close()
            End If

            lst.DisplayMember = "Display"

            Dim lc_Row As DataRow
            For Each lc_Row In lc_DT.Rows
                ' Looks up this user's permissions for each company separately.
                lc_Perm = New cPermissions(go_Program.Connection, CType(lc_Row("Id"), Integer), go_User.Id)
                If lc_Perm.Checked(UserPermission.AP_Invoice) = True Or lc_Perm.Checked(cEnumB.UserPermission.Pay_Pay) = True Then
                    If CType(lc_Row("IdDDOriginator"), Integer) = li_Originator And CType(lc_Row("DDInclude"), Boolean) Then
                        lb_Flag = True
                    Else
                        lb_Flag = False
                    End If
                    lst.Items.Add(New cListItem(CType(lc_Row("Name"), String), CType(lc_Row("Id"), Integer)), lb_Flag)
                End If
            Next

        End If

        SetButtons()

    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' OK stays disabled while the placeholder is selected. In single mode it depends on the user's
    ''' permissions for the current company. In multiple mode at least one company must be checked.
    ''' </summary>
    Private Sub SetButtons()

        If CType(cboOriginator.SelectedItem, cListItem).Id = 0 Or cboOriginator.SelectedIndex = -1 Then
            btnOK.Enabled = False
        Else
            If rdoOne.Checked Then
                If go_Permissions.Checked(UserPermission.AP_Invoice) Or go_Permissions.Checked(cEnumB.UserPermission.Pay_Pay) Then
                    btnOK.Enabled = True
                Else
                    btnOK.Enabled = False
                End If
            Else
                If lst.CheckedItems.Count > 0 Then
                    btnOK.Enabled = True
                Else
                    btnOK.Enabled = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Re-evaluates the OK button after each mouse release on the list.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lst.MouseUp

        SetButtons()

    End Sub

    ''' <summary>
    ''' Save runs first, so the settings and aCompany rows are written before frmDDProcess is built
    ''' with the same originator and option.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Save()

        Dim lc_Form As frmDDProcess
        If rdoOne.Checked Then
            lc_Form = New frmDDProcess(mi_IdSelected, DDCoOption.Current)
        Else
            lc_Form = New frmDDProcess(mi_IdSelected, DDCoOption.Multiple)
        End If
        lc_Form.Show()
        go_FormStack.Push(Me)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    ''' <summary>
    ''' Marking the event handled stops further default help. F1 and the Help button open the same
    ''' topic.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "DDProcessing")

    End Sub

    ''' <summary>
    ''' After the modal originator dialog, the selection is reloaded from the "Last Originator"
    ''' setting. The combo is then rebuilt with FillList suppressed, and the list is refreshed once.
    ''' </summary>
    Private Sub btnOrg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrg.Click

        go_FormStack.Push(Me)
        Dim lc_Form As New frmDDOrgSel
        lc_Form.ShowDialog()

        mi_IdSelected = CType(go_Program.GetSetting("Direct Deposit", "Last Originator", "0"), Integer)

        mb_FlagFill = False
        clsDDSupport.FillDDOrgCombo(cboOriginator, mi_IdSelected)
        mb_FlagFill = True
        FillList()

    End Sub

End Class
