' Advanced submitter options are gathered in a dialog that opens offset from a point the caller
' passes and reports the user's choice through DialogResult. The constructor fills the
' notification and preparer combos with cListItem entries that carry display text and a numeric
' value. Each checkbox enables only the fields that depend on it. Enter can move focus like Tab
' when the user setting allows it. Province text is capitalized on validation, and both the Help
' button and F1 open the same help topic.
Imports RenbeTix.Support

Public Class frmMMSubmitterAdv
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal ao_Location As Point)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Offsets place the dialog 30 below and 130 right of the given point, e.g. (100, 200)
        ' gives Left 230, Top 230.
        Me.Top = ao_Location.Y + 30
        Me.Left = ao_Location.X + 130

        ' With DisplayMember set to "Display", the combo shows each item's Display value instead
        ' of its ToString.
        cboNotification.DisplayMember = "Display"
        ' Clearing first keeps the list to exactly these entries even if the designer added any.
        cboNotification.Items.Clear()
        cboNotification.Items.Add(New cListItem("Email / Internet", 1))       'NPMail
        cboNotification.Items.Add(New cListItem("Postal Service", 2))         'PostalService

        cboPreparerCode.DisplayMember = "Display"
        cboPreparerCode.Items.Clear()
        cboPreparerCode.Items.Add(New cListItem("Accounting Firm", 1))   '1=Accounting firm
        cboPreparerCode.Items.Add(New cListItem("Self Prepared", 2))        '2=Self-prepared
        cboPreparerCode.Items.Add(New cListItem("Service Bureau", 3))    '3=Service bureau
        cboPreparerCode.Items.Add(New cListItem("Parent Company", 4))    '4=Parent company
        cboPreparerCode.Items.Add(New cListItem("Other", 5))             '5=Other

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtResubmissionWFID.KeyPress, txtProvince.KeyPress, txtCountryCode.KeyPress, chkResubmission.KeyPress, chkForeign.KeyPress, cboPreparerCode.KeyPress, cboNotification.KeyPress
        ' KeyChar for Enter is 13, matching Keys.Enter; both the key test and the user setting
        ' must be true.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            ' Marking the key handled stops the control from also processing the Enter press.
            e.Handled = True
        End If
    End Sub

    '/*==================================================================================*/
    Private Sub chkForeign_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkForeign.CheckedChanged
        ' Province and country code are editable only for foreign addresses, and their text is
        ' kept when they are disabled.
        lblProvince.Enabled = chkForeign.Checked
        txtProvince.Enabled = chkForeign.Checked
        lblCountryCode.Enabled = chkForeign.Checked
        txtCountryCode.Enabled = chkForeign.Checked
    End Sub
    '/*==================================================================================*/
    Private Sub txtCountry_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProvince.Validating
        ' This handler is wired only to txtProvince.
        If go_User.Setting_AutoCapitals Then
            DirectCast(sender, TextBox).Text = cGenB.ProperNoun(DirectCast(sender, TextBox).Text)
        End If
    End Sub
    '/*==================================================================================*/
    Private Sub chkResubmission_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkResubmission.CheckedChanged
        lblResubmissionWFID.Enabled = chkResubmission.Checked
        txtResubmissionWFID.Enabled = chkResubmission.Checked
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the help request from reaching parent controls, so help
        ' opens once.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "MMSubmitter")
    End Sub


End Class
