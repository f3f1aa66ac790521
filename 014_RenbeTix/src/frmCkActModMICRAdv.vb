' Lets the user edit a check account object's advanced MICR settings: whether to include the
' country, the on-us start position, and whether and where the check number goes in the on-us
' field. Display copies the object's values into the controls once, at construction. OK validates
' the start position and only then writes every value back, while Cancel closes without touching
' the object. Both buttons set DialogResult, so the caller can tell which path ran.
Imports RenbeTix.Check
Imports RenbeTix.Support

Public Class frmCkActModMICRAdv
	Inherits System.Windows.Forms.Form

	Private mo_CkAct As cCkAct
	
	Friend Sub New(ByVal ao_CkAct As cCkAct)
		MyBase.New()
		InitializeComponent()
		' Must be assigned before Display, which reads every value from this object.
		mo_CkAct = ao_CkAct
		Display()
		
	End Sub
	
	Private Sub Display()
		Me.Left = fMain.Left + 250
		Me.Top =  fMain.Top + 200
		
		chkCountry.Checked = mo_CkAct.MICRBankAddress.IncludeCountry
		txtCountry.Text = mo_CkAct.MICRBankAddress.Country
		
		txtOnUsStart.Text = mo_CkAct.MICROnUsPosition
		
		' Changing Checked here raises chkOnUs_CheckedChanged, which sets whether the radio
		' buttons are enabled.
		chkOnUs.Checked = mo_CkAct.MICROnUsCheckNo
		
		' Option codes: 1 leading, 2 trailing; any other value leaves both unselected, except that
		' 0 with the check number on keeps the Leading default.
		If mo_CkAct.MICROnUsCheckNoOption = 1 Then
			rdoLeading.Checked = True
		ElseIf mo_CkAct.MICROnUsCheckNoOption = 2 Then 
			rdoTrailing.Checked = True
		Else
			rdoLeading.Checked = False
			rdoTrailing.Checked = False
			If chkOnUs.Checked AndAlso mo_CkAct.MICROnUsCheckNoOption = 0 Then rdoLeading.Checked = True
		End If
		
	End Sub
	
	Private Sub chkOnUs_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOnUs.CheckedChanged
		rdoLeading.Enabled = chkOnUs.Checked
		rdoTrailing.Enabled = chkOnUs.Checked
		' When the stored option is 0, toggling the box either way selects Leading.
		If mo_CkAct.MICROnUsCheckNoOption = 0 Then rdoLeading.Checked = True
	End Sub
	
	Private Sub chkCountry_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCountry.CheckedChanged
		lblCountry.Enabled = chkCountry.Checked
		txtCountry.Enabled = chkCountry.Checked
	End Sub
	
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Dim li_OnUsStart As Short
		' TryParse rejects blanks, decimals and values outside the Short range (for example
		' "40000"). Nothing is saved, because the sub exits before any write.
		If Not Short.TryParse(txtOnUsStart.Text, li_OnUsStart) Then
			MsgBox("Enter a whole number for the on-us start position.", MsgBoxStyle.Exclamation)
			txtOnUsStart.Focus()
			Exit Sub
		End If
		
		mo_CkAct.MICRBankAddress.IncludeCountry = chkCountry.Checked
		' The country text is saved even when the checkbox is cleared.
		mo_CkAct.MICRBankAddress.Country = txtCountry.Text
		
		mo_CkAct.MICROnUsPosition = li_OnUsStart
		
		mo_CkAct.MICROnUsCheckNo = chkOnUs.Checked
		' If neither radio button is checked, the stored option keeps its previous value.
		If chkOnUs.Checked Then
			If rdoLeading.Checked Then
				mo_CkAct.MICROnUsCheckNoOption = 1
			ElseIf rdoTrailing.Checked Then
				mo_CkAct.MICROnUsCheckNoOption = 2
			End If
		Else
            mo_CkAct.MICROnUsCheckNoOption = 0
		End If

		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
		
	End Sub
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	
	Private Sub FormHelpRequested(ByVal eventSender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled suppresses the default help behaviour, so only ShowHelp runs.
		hlpevent.Handled = True
		ShowHelp()
	End Sub
	
	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(fMain, "CkActModMICRAdv")
	End Sub
End Class
