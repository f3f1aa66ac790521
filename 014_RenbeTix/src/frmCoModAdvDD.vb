''' <summary>
''' Dialog where the user picks an identifier option (rdoUseEIN, rdoUseDUNS or rdoUseAssigned) and
''' fills several text boxes, returning OK or Cancel through DialogResult. The constructor stores
''' the modify flag only after the designer has built the controls. Each radio handler enables its
''' own text box and label only while that radio is checked. Enter can act as Tab when the user
''' setting asks for it, and both the Help button and F1 open the same help topic.
''' </summary>
Public Class frmCoModAdvDD
    Inherits System.Windows.Forms.Form

#Region "===== Class Members ====="
    Private mb_CanModify As Boolean
#End Region

#Region "===== Constructor ====="
    Public Sub New(ByVal ab_CanModify As Boolean)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mb_CanModify = ab_CanModify
    End Sub
#End Region

#Region "===== Private Sub btnOK_Click ====="
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub
#End Region

#Region "===== Private Sub btnCancel_Click ====="
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "===== Private Sub frmCoModAdvDD_Load ====="
    Private Sub frmCoModAdvDD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
#End Region

#Region "===== Private Sub Control_KeyPress ====="
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDUNS.KeyPress, txtAssigned.KeyPress, txtPayroll.KeyPress, txtTax.KeyPress, rdoUseEIN.KeyPress, rdoUseDUNS.KeyPress, rdoUseAssigned.KeyPress
        ' An Enter press arrives as KeyChar 13, which equals Keys.Enter, so only Enter matches;
        ' marking it handled after sending Tab keeps the Enter itself from reaching the control.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
#End Region

#Region "===== Private Sub rdoUseDUNS_CheckedChanged ====="
    Private Sub rdoUseDUNS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUseDUNS.CheckedChanged
        ' The DUNS label and box follow the Checked state, so they become usable when this radio
        ' is selected and are disabled again when it is cleared.
        lblDUNS.Enabled = rdoUseDUNS.Checked
        txtDUNS.Enabled = rdoUseDUNS.Checked
    End Sub
#End Region

#Region "===== Private Sub rdoUseAssigned_CheckedChanged ====="
    Private Sub rdoUseAssigned_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUseAssigned.CheckedChanged
        lblAssigned.Enabled = rdoUseAssigned.Checked
        txtAssigned.Enabled = rdoUseAssigned.Checked
    End Sub
#End Region

#Region "===== Private Sub btnHelp_Click ====="
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the F1 request handled stops it from passing on to a parent control's help
        ' handler.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "CoMod_DD")
    End Sub
#End Region

End Class
