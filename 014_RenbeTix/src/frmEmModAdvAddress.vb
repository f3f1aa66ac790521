''' <summary>
''' Edits the advanced address settings of a clsEm object: whether a country is shown and its text,
''' and whether a country code is used with a province and a code. Load copies the object's address
''' values into the controls and, when the constructor's modify flag is false, disables OK and both
''' groups. OK writes every control back to the object and returns DialogResult.OK, while Cancel
''' writes nothing. Each checkbox enables its related fields, and user settings turn on Enter-as-Tab
''' and automatic capitals.
''' </summary>
Public Class frmEmModAdvAddress

    Private mb_CanModify As Boolean
    Private mo_Em As clsEm

	Friend Sub New(ByVal ao_Em As clsEm, ByVal ab_CanModify As Boolean)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

      ' The flag is read only when the form loads, so it must be set before the form is shown.
      mb_CanModify = ab_CanModify
      mo_Em = ao_Em

	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

    ' Text values are written even when their checkbox is unchecked, so disabled entries are still
    ' kept on the object.
    mo_Em.Address.IncludeCountry = chkCountry.Checked
    mo_Em.Address.Country = txtCountry.Text
    mo_Em.Address.UseCountryCode = chkCountryCode.Checked
    mo_Em.Address.Province = txtProvince.Text
    mo_Em.Address.CountryCode = txtCountryCode.Text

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

	Private Sub chkCountryCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCountryCode.CheckedChanged
    lblCountryCode.Enabled = chkCountryCode.Checked
    txtCountryCode.Enabled = chkCountryCode.Checked
    lblProvince.Enabled = chkCountryCode.Checked
    txtProvince.Enabled = chkCountryCode.Checked
  End Sub


  Private Sub ControlKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountry.KeyPress, txtProvince.KeyPress, txtCountryCode.KeyPress, chkCountry.KeyPress, chkCountryCode.KeyPress

    ' Character code 13 is Enter; with TabOnEnter set, focus moves to the next control and Handled
    ' keeps the control from also acting on the key.
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter = True Then
      Windows.Forms.SendKeys.Send("{TAB}")
      e.Handled = True
    End If

  End Sub


  Private Sub txtCountry_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCountry.Validating
    ' Validating runs as focus leaves the box, so the text is normally recapitalised before OK
    ' reads it.
    If go_User.Setting_AutoCapitals = True Then
      txtCountry.Text = RenbeTix.Support.cGenB.ProperNoun(txtCountry.Text)
    End If
  End Sub

  Private Sub txtProvince_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProvince.Validating
    If go_User.Setting_AutoCapitals = True Then
      txtProvince.Text = RenbeTix.Support.cGenB.ProperNoun(txtProvince.Text)
    End If
  End Sub


  Private Sub frmEmModAdvAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    chkCountry.Checked = mo_Em.Address.IncludeCountry
    txtCountry.Text = mo_Em.Address.Country
    chkCountryCode.Checked = mo_Em.Address.UseCountryCode
    txtProvince.Text = mo_Em.Address.Province
    txtCountryCode.Text = mo_Em.Address.CountryCode

    ' Can we modify the data?
    btnOK.Enabled = mb_CanModify
    grpCountry.Enabled = mb_CanModify
    grpCountryCode.Enabled = mb_CanModify

  End Sub


	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops default help processing, so F1 opens the same topic as
		' the Help button.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "EmMod_Address")
	End Sub

End Class
