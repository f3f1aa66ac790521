' Edits eight group names and a check box that turns grouping on. The form loads these values from
' company settings when it opens and writes them back through Save. Every edit sets mb_Dirty, and
' the Closing handler checks that flag to offer saving. The nth text box, A through H, holds group
' n; the same index is used for the setting key and for go_Company.GroupName.
Imports RenbeTix.Support.cENUM
Imports RenbeTix.Support.cGenB
Imports System.Data.OleDb
Imports System.ComponentModel

Public Class frmEmGroups

    ''' <summary>
    ''' DefInstance creates this shared default instance on demand and replaces it once it has been
    ''' disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmEmGroups
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            ' DefInstance sets this flag around its own New call, so the instance it builds
            ' registers itself here.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Outside DefInstance, an instance becomes the default only when this form
                ' declares the program's entry point; any exception from that check leaves the
                ' default unset.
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

    Public Shared Property DefInstance() As frmEmGroups
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmEmGroups()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmEmGroups)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private mb_Dirty As Boolean             'Is True if any entries have been changed

#Region " Form Load & Exit "

    Private Sub frmEmGroups_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        grp.Visible = False
        ' The stored text is converted to Boolean: the default "0" gives False, and the -1 that
        ' Save writes for a ticked box gives True.
        chk.Checked = go_Company.GetSetting("Em Groups", "Use Groups", "0")
        txtA.Text = go_Company.GetSetting("Em Groups", "Group 0", "Group A")
        txtB.Text = go_Company.GetSetting("Em Groups", "Group 1", "Group B")
        txtC.Text = go_Company.GetSetting("Em Groups", "Group 2", "Group C")
        txtD.Text = go_Company.GetSetting("Em Groups", "Group 3", "Group D")
        txtE.Text = go_Company.GetSetting("Em Groups", "Group 4", "Group E")
        txtF.Text = go_Company.GetSetting("Em Groups", "Group 5", "Group F")
        txtG.Text = go_Company.GetSetting("Em Groups", "Group 6", "Group G")
        txtH.Text = go_Company.GetSetting("Em Groups", "Group 7", "Group H")
        ' Setting the controls above raises CheckedChanged and TextChanged, which mark the form
        ' dirty, so the flag is cleared only after all values are in.
        mb_Dirty = False
        grp.Visible = True
    End Sub

#End Region

#Region " Button Handlers "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Save clears mb_Dirty, so the Closing handler raised by Close does not ask again.
        Save()
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Unsaved edits leave mb_Dirty set, so Closing still asks whether to save them.
        Close()
    End Sub

#End Region

#Region " Control Handlers "

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        ' The group box and each text box follow the check box, so names can be edited only while
        ' groups are in use.
        grp.Enabled = chk.Checked
        txtA.Enabled = chk.Checked
        txtB.Enabled = chk.Checked
        txtC.Enabled = chk.Checked
        txtD.Enabled = chk.Checked
        txtE.Enabled = chk.Checked
        txtF.Enabled = chk.Checked
        txtG.Enabled = chk.Checked
        txtH.Enabled = chk.Checked
        mb_Dirty = True
    End Sub

    Private Sub AnyTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtA.TextChanged, _
                            txtB.TextChanged, txtC.TextChanged, txtD.TextChanged, txtE.TextChanged, txtF.TextChanged, _
                            txtG.TextChanged, txtH.TextChanged
        mb_Dirty = True
    End Sub

    Private Sub AnyKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtA.KeyPress, _
                txtB.KeyPress, txtC.KeyPress, txtD.KeyPress, txtE.KeyPress, txtF.KeyPress, txtG.KeyPress, txtH.KeyPress, _
                    chk.KeyPress
        ' Character 13 is Enter; when the user setting asks for it, Enter becomes a Tab to the
        ' next control, and marking it handled keeps the Enter from reaching the control.
        If Asc(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub AnyValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtA.Validating, _
               txtB.Validating, txtC.Validating, txtD.Validating, txtE.Validating, txtF.Validating, txtG.Validating, txtH.Validating
        ' Any change ProperNoun makes raises TextChanged, so a change in capitals also marks the
        ' form dirty.
        If go_User.Setting_AutoCapitals Then
            DirectCast(sender, TextBox).Text = ProperNoun(DirectCast(sender, TextBox).Text)
        End If
    End Sub

#End Region

    Private Sub frmEmGroups_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' A clean form closes without a prompt and leaves go_FormStack.AllClean untouched.
        If mb_Dirty Then
            Select Case MessageBox.Show("Do you wnt to save the changes?", "Groups Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                Case DialogResult.Yes
                    ' Moving focus to the button raises Validating on the text box being left, so
                    ' its auto-capitalisation is applied before Save reads the text.
                    btnOK.Focus()
                    Save()
                    e.Cancel = False
                    go_FormStack.AllClean = True

                Case DialogResult.Cancel
                    ' Cancel keeps the form open and reports to go_FormStack that unsaved changes
                    ' remain.
                    e.Cancel = True
                    go_FormStack.AllClean = False

                Case DialogResult.No
                    e.Cancel = False
                    go_FormStack.AllClean = True

            End Select
        End If
    End Sub

    Private Sub Save()
        ' The on/off choice goes through the program connection first, then all values go to the
        ' company settings, then to the in-memory go_Company fields.
        go_Company.SaveGroupsOption(go_Program.Connection, ProgramMode.Service, chk.Checked)

        ' CInt turns True into -1 and False into 0, which Load converts back to Boolean.
        go_Company.SaveSetting("Em Groups", "Use Groups", CInt(chk.Checked))
        go_Company.SaveSetting("Em Groups", "Group 0", txtA.Text)
        go_Company.SaveSetting("Em Groups", "Group 1", txtB.Text)
        go_Company.SaveSetting("Em Groups", "Group 2", txtC.Text)
        go_Company.SaveSetting("Em Groups", "Group 3", txtD.Text)
        go_Company.SaveSetting("Em Groups", "Group 4", txtE.Text)
        go_Company.SaveSetting("Em Groups", "Group 5", txtF.Text)
        go_Company.SaveSetting("Em Groups", "Group 6", txtG.Text)
        go_Company.SaveSetting("Em Groups", "Group 7", txtH.Text)
        go_Company.UseEmGroups = chk.Checked
        go_Company.GroupName(0) = txtA.Text
        go_Company.GroupName(1) = txtB.Text
        go_Company.GroupName(2) = txtC.Text
        go_Company.GroupName(3) = txtD.Text
        go_Company.GroupName(4) = txtE.Text
        go_Company.GroupName(5) = txtF.Text
        go_Company.GroupName(6) = txtG.Text
        go_Company.GroupName(7) = txtH.Text
        mb_Dirty = False

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from being passed on to the parent, so only this
        ' form's topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        'Starts the HTML Help
        ShowHelpTopic(fMain, "EmGroups")
    End Sub

End Class
