' Edits the advanced address options: a country field, and a country-code field paired with a
' province field, each group switched on by its own checkbox. The flag passed to the constructor
' is applied on Load, so a caller without modify rights sees the groups and OK disabled but can
' still cancel. Enter-as-Tab and auto-capitalisation follow the current user's settings.
Imports RenbeTix.Support
Public Class frmCoModAdvAddress
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set once in the constructor and read only in Load.
	''' </summary>
	Private mb_CanModify As Boolean

	Public Sub New(ByVal ab_CanModify As Boolean)
		MyBase.New()
		InitializeComponent()
		mb_CanModify = ab_CanModify
	End Sub

#Region "Form Event Handlers"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps F1 from being handled further, so help is shown once.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

#End Region

#Region "Show_Help"

	Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "CoMod_Address")
	End Sub

#End Region

#Region "chkCountry"

	Private Sub chkCountry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCountry.CheckedChanged
		lblCountry.Enabled = chkCountry.Checked
		txtCountry.Enabled = chkCountry.Checked
    End Sub

#End Region

#Region "chkCountryCode"

	''' <summary>
	''' The province label and box follow this checkbox, not a checkbox of their own.
	''' </summary>
	Private Sub chkCountryCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCountryCode.CheckedChanged
		lblCountryCode.Enabled = chkCountryCode.Checked
		txtCountryCode.Enabled = chkCountryCode.Checked

		lblProvince.Enabled = chkCountryCode.Checked
		txtProvince.Enabled = chkCountryCode.Checked
    End Sub

#End Region

#Region "Handle_Keystrokes"

    Private Sub ControlKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountryCode.KeyPress, txtCountry.KeyPress, txtProvince.KeyPress, chkCountryCode.KeyPress, chkCountry.KeyPress
        ' Key code 13 is Enter; it is swallowed and replaced with a Tab, so focus moves to the
        ' next control.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Valdating"
	''' <summary>
	''' The text is only rewritten and e.Cancel is never set, so focus always leaves.
	''' </summary>
	Private Sub txtCountry_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCountry.Validating
        If go_User.Setting_AutoCapitals = True Then
            txtCountry.Text = cGenB.ProperNoun(txtCountry.Text)
        End If
	End Sub
	Private Sub txtProvince_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProvince.Validating
        If go_User.Setting_AutoCapitals = True Then
            txtProvince.Text = cGenB.ProperNoun(txtProvince.Text)
        End If
	End Sub
#End Region

    Private Sub frmCoModAdvAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A disabled frame disables its child checkboxes and text boxes too.
        fraCountry.Enabled = mb_CanModify
        fraCountryCode.Enabled = mb_CanModify
        btnOK.Enabled = mb_CanModify
    End Sub

End Class
