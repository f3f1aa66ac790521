' A dialog for viewing and editing the country settings on a clsRc's address. The constructor
' stores the record and a modify flag. Load copies the address fields into the controls and, when
' modifying isn't allowed, disables the groups and OK. OK writes the controls back into the same
' Address object and closes with DialogResult.OK, while Cancel closes without writing anything.
' Both the Help button and F1 open one help topic.
Option Strict Off
Option Explicit On

Partial Public Class frmRcModAdvAddress

#Region " Properties & Variables "
    Private mb_CanModify As Boolean
    Private mo_Rc As clsRc
#End Region

#Region " Form Procedures "
    Friend Sub New(ByVal ao_Rc As clsRc, ByVal ab_CanModify As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mb_CanModify = ab_CanModify
        mo_Rc = ao_Rc

    End Sub
#End Region

#Region " Control Procedures "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The Country and CountryCode text are saved even when their check boxes are unchecked, so
        ' the stored text survives being switched off.
        mo_Rc.Address.IncludeCountry = chkCountry.Checked
        mo_Rc.Address.Country = txtCountry.Text
        mo_Rc.Address.UseCountryCode = chkCountryCode.Checked
        mo_Rc.Address.CountryCode = txtCountryCode.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub chkCountry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCountry.CheckedChanged

        lblCountry.Enabled = chkCountry.Checked
        txtCountry.Enabled = chkCountry.Checked

    End Sub
    Private Sub chkCountryCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        lblCountryCode.Enabled = chkCountryCode.Checked
        txtCountryCode.Enabled = chkCountryCode.Checked

    End Sub
    Private Sub ControlKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountry.KeyPress, chkCountry.KeyPress, txtCountryCode.KeyPress

        ' KeyChar 13 is the Enter key, and And evaluates both sides. Setting Handled stops the
        ' Enter itself, leaving only the sent Tab.
        If Convert.ToInt32(e.KeyChar) = Windows.Forms.Keys.Enter And go_User.Setting_TabOnEnter Then

            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True

        End If

    End Sub
    Private Sub txtCountry_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCountry.Validating

        If go_User.Setting_AutoCapitals = True Then
            ' Runs as focus leaves the box, so the recapitalised text is what OK later saves.
            txtCountry.Text = Support.cGenB.ProperNoun(txtCountry.Text)
        End If

    End Sub
    Private Sub frmEmModAdvAddress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Setting Checked raises CheckedChanged when the value changes, which enables or disables
        ' the country box to match.
        chkCountry.Checked = mo_Rc.Address.IncludeCountry
        txtCountry.Text = mo_Rc.Address.Country
        chkCountryCode.Checked = mo_Rc.Address.UseCountryCode
        txtCountryCode.Text = mo_Rc.Address.CountryCode
        btnOK.Enabled = mb_CanModify
        grpCountry.Enabled = mb_CanModify
        grpCountryCode.Enabled = mb_CanModify

    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled keeps the default F1 help from also running.
        hlpevent.Handled = True
        ShowHelp()

    End Sub
    Private Sub ShowHelp()

        Support.cGenB.ShowHelpTopic(fMain, "RcMod_Address")

    End Sub
#End Region

End Class
