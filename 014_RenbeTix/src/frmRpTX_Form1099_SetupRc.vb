''' <summary>
''' A modal dialog that edits the 1099 options of one recipient record for a single form type. The
''' constructor fixes the form type, loads the record by id and sizes the window. Load copies the
''' record's values into the shared Void/Corrected boxes and into the panel for that type, moving
''' the panel onto pnlMISC's position. OK runs Save, which copies the controls back into the record,
''' saves it and returns DialogResult.OK. Cancel closes without saving. Load and Save both branch on
''' the same form type, so they must agree on which controls belong to which type.
''' </summary>
Public Class frmRpTX_Form1099_SetupRc
	Inherits System.Windows.Forms.Form

#Region " Module data "
	''' <summary>
	''' Set once in New; decides which panel is shown and which fields Load and Save touch.
	''' </summary>
	Private me_FormType As Support.cEnum.Form1099Type
	''' <summary>
	''' Record being edited, created from the id passed to New; it is written back only through Save
	''' on OK.
	''' </summary>
	Private mo_Rc1099 As clsRc1099

#End Region

#Region " Form code "

	' ****************************************************************
	' *** LOAD/EXIT ROUTINES ***
	' ****************************************************************

	Friend Sub New(ByVal ae_FormType As Support.cEnum.Form1099Type, ByVal ai_IdRc As Integer)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		' Must be set here, before the Load event, because Load and Save both switch on it.
		me_FormType = ae_FormType
		mo_Rc1099 = New clsRc1099(ai_IdRc)

		'set the height of this form for the particular type
		Select Case me_FormType
			' Any other enum value keeps the designer height and gets no panel in Load.
			Case Support.cEnum.Form1099Type.F_1099_MISC, _
					Support.cEnum.Form1099Type.F_1099_DIV, _
					Support.cEnum.Form1099Type.F_1099_INT
				Me.Height = 236
			Case Support.cEnum.Form1099Type.F_1099_R
				' The 1099-R panel, with its two checkboxes and seven numeric boxes, needs the
				' taller window.
				Me.Height = 340
		End Select
	End Sub


	'NOTE: frmRpTX_Form1099_SetupRc is called only from frmRpTX_Form1099.AddRefreshGridData and
	'  it should NOT ask the datacache module to manage the Rc itself.
	'
	'But when frmRpTX_Form1099_SetupRc exits, datacache.Rc2.DeleteIdRc is called from 
	'AddRefreshGridData in frmRpTX_Form1099, so remember to delete again if user
	'presses cancel

	Private Sub frmRpTX_Form1099_SetupRc_Load(ByVal sender As Object, _
			ByVal e As System.EventArgs) Handles MyBase.Load

		' Void and Corrected apply to every type, so they are loaded before the type switch.
		chkVoid.Checked = mo_Rc1099.CheckVoid
		chkCorrected.Checked = mo_Rc1099.CheckCorrected

		Select Case me_FormType
			Case Support.cEnum.Form1099Type.F_1099_MISC
				Me.Text = " Setup Form 1099-MISC"
				chkMISC_2ndTIN.Checked = mo_Rc1099.Check2ndTIN
				chkMISC_DirectSales.Checked = mo_Rc1099.MISC_DirectSales
				txtMISC_Data.Text = mo_Rc1099.MISC_Data
				pnlMISC.Visible = True

			Case Support.cEnum.Form1099Type.F_1099_DIV
				Me.Text = " Setup Form 1099-DIV"
				chkDIV_2ndTIN.Checked = mo_Rc1099.Check2ndTIN
				' pnlMISC's position is the anchor; each other panel is moved onto it so whichever
				' one is visible sits in the same place.
				pnlDIV.Location = pnlMISC.Location
				pnlDIV.Visible = True

			Case Support.cEnum.Form1099Type.F_1099_INT
				Me.Text = " Setup Form 1099-INT"
				chkINT_2ndTIN.Checked = mo_Rc1099.Check2ndTIN
				txtINT_RTN.Text = mo_Rc1099.INT_RTN
				pnlINT.Location = pnlMISC.Location
				pnlINT.Visible = True

			Case Support.cEnum.Form1099Type.F_1099_R
				Me.Text = " Setup Form 1099-R"
				chkR_TaxableNotDetermined.Checked = mo_Rc1099.R_CheckNotDetermined
				chkR_TotalDistribution.Checked = mo_Rc1099.R_CheckTotalDistribution
				' Money amounts show two decimals, e.g. 1234.5 as "1234.50". The percent formats
				' keep extra decimals: OtherPercent 7 shows "7.0" and PercentOfTotal 50 shows
				' "50.00".
				txtR_CapitalGain.Text = Format(mo_Rc1099.R_CapitalGain, "0.00")
				txtR_Contributions.Text = Format(mo_Rc1099.R_Contributions, "0.00")
				txtR_Appreciation.Text = Format(mo_Rc1099.R_Appreciation, "0.00")
				txtR_Other.Text = Format(mo_Rc1099.R_Other, "0.00")
				txtR_OtherPercent.Text = Format(mo_Rc1099.R_OtherPercent, "#0.0###")
				txtR_PercentOfTotal.Text = Format(mo_Rc1099.R_PercentOfTotal, "0.00####")
				txtR_TotalContribution.Text = Format(mo_Rc1099.R_TotalContribution, "0.00")
				pnlR.Location = pnlMISC.Location
				pnlR.Visible = True

		End Select

		' The recipient name is built from the record's id in the company's chosen name format.
		txtRecipient.Text = clsRc.GetName(mo_Rc1099.IdRc, go_Company.NameFormat)

	End Sub

#End Region

	'======================================================
#Region " 10 OK btn   CHECK -  Save/update/add Rc1099/exit "
	'======================================================

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		' Save runs first, so the record is stored before the caller sees OK.
		Save()
		' return to calling form
		DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub


	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Save is not called, so nothing typed in the dialog reaches the record.
		DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub Save()
	' transfer the data from the controls to the object

		mo_Rc1099.CheckVoid = chkVoid.Checked
		mo_Rc1099.CheckCorrected = chkCorrected.Checked

		Select Case me_FormType
			Case Support.cEnum.Form1099Type.F_1099_MISC
				mo_Rc1099.Check2ndTIN = chkMISC_2ndTIN.Checked
			Case Support.cEnum.Form1099Type.F_1099_DIV
				mo_Rc1099.Check2ndTIN = chkDIV_2ndTIN.Checked
			Case Support.cEnum.Form1099Type.F_1099_INT
				mo_Rc1099.Check2ndTIN = chkINT_2ndTIN.Checked
			Case Support.cEnum.Form1099Type.F_1099_R
				' 1099-R has no second-TIN checkbox, so the flag is forced False for that type.
				mo_Rc1099.Check2ndTIN = False
		End Select

		' These run only for their own form type; the hidden controls of other types were never
		' loaded, so their stored values are left as they are.
		If me_FormType = Support.cEnum.Form1099Type.F_1099_MISC Then
			mo_Rc1099.MISC_DirectSales = chkMISC_DirectSales.Checked
			mo_Rc1099.MISC_Data = txtMISC_Data.Text
		End If
		If me_FormType = Support.cEnum.Form1099Type.F_1099_INT Then
			mo_Rc1099.INT_RTN = txtINT_RTN.Text
		End If

		If me_FormType = Support.cEnum.Form1099Type.F_1099_R Then
		mo_Rc1099.R_CheckNotDetermined = chkR_TaxableNotDetermined.Checked
		mo_Rc1099.R_CheckTotalDistribution = chkR_TotalDistribution.Checked
		' Blank or non-numeric text is stored as 0 instead of letting CDec throw, e.g. "" becomes
		' 0D.
		If IsNumeric(txtR_CapitalGain.Text) Then
			mo_Rc1099.R_CapitalGain = CDec(txtR_CapitalGain.Text)
		Else
			mo_Rc1099.R_CapitalGain = 0D
		End If

		If IsNumeric(txtR_Contributions.Text) Then
			mo_Rc1099.R_Contributions = CDec(txtR_Contributions.Text)
		Else
			mo_Rc1099.R_Contributions = 0D
		End If

		If IsNumeric(txtR_Appreciation.Text) Then
			mo_Rc1099.R_Appreciation = CDec(txtR_Appreciation.Text)
		Else
			mo_Rc1099.R_Appreciation = 0D
		End If

		If IsNumeric(txtR_Other.Text) Then
			mo_Rc1099.R_Other = CDec(txtR_Other.Text)
		Else
			mo_Rc1099.R_Other = 0D
		End If

		If IsNumeric(txtR_OtherPercent.Text) Then
			mo_Rc1099.R_OtherPercent = CDec(txtR_OtherPercent.Text)
		Else
			mo_Rc1099.R_OtherPercent = 0D
		End If

		If IsNumeric(txtR_PercentOfTotal.Text) Then
			mo_Rc1099.R_PercentOfTotal = CDec(txtR_PercentOfTotal.Text)
		Else
			mo_Rc1099.R_PercentOfTotal = 0D
		End If

		If IsNumeric(txtR_TotalContribution.Text) Then
			mo_Rc1099.R_TotalContribution = CDec(txtR_TotalContribution.Text)
		Else
			mo_Rc1099.R_TotalContribution = 0D
		End If
		End If

		' Persists the record only after every field for this type has been copied in.
		mo_Rc1099.Save()
	End Sub

#End Region


	''' <summary>
	''' One handler serves every input on all four panels. When the user setting is on, Enter (13)
	''' acts like Tab.
	''' </summary>
	Private Sub chkCorrected_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
	Handles chkVoid.KeyPress, _
		chkCorrected.KeyPress, _
		chkMISC_2ndTIN.KeyPress, _
		chkMISC_DirectSales.KeyPress, _
		txtMISC_Data.KeyPress, _
		chkDIV_2ndTIN.KeyPress, _
		chkINT_2ndTIN.KeyPress, _
		txtINT_RTN.KeyPress, _
		chkR_TaxableNotDetermined.KeyPress, _
		chkR_TotalDistribution.KeyPress, _
		txtR_CapitalGain.KeyPress, _
		txtR_Contributions.KeyPress, _
		txtR_Appreciation.KeyPress, _
		txtR_Other.KeyPress, _
		txtR_OtherPercent.KeyPress, _
		txtR_PercentOfTotal.KeyPress, _
		txtR_TotalContribution.KeyPress

		' The Convert function recognizes that e.KeyChar will supply specialized
		' characters, such as TAB is ChrW(9), RETURN is ChrW(13)


		If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
			' SendKeys queues a TAB, so focus moves to the next control in tab order.
			System.Windows.Forms.SendKeys.Send("{TAB}")
			' set the handled property of the keypress preview 
			' event data to true to suppress the windows beep.
			e.Handled = True
		End If

	End Sub

	''' <summary>
	''' Reformats the six amount boxes to two decimals when they lose focus, e.g. "12.3" becomes
	''' "12.30" and "abc" becomes "0.00". e.Cancel is never set, so focus always leaves.
	''' </summary>
	Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
	txtR_CapitalGain.Validating, _
		txtR_Contributions.Validating, _
		txtR_Appreciation.Validating, _
		txtR_Other.Validating, _
		txtR_PercentOfTotal.Validating, _
		txtR_TotalContribution.Validating
		Dim o_TextBox As System.Windows.Forms.TextBox
		o_TextBox = CType(sender, System.Windows.Forms.TextBox)
		If IsNumeric(o_TextBox.Text) Then
			o_TextBox.Text = Format(CDec(o_TextBox.Text), "0.00")
		Else
			o_TextBox.Text = "0.00"
		End If

	End Sub

	''' <summary>
	''' OtherPercent keeps up to four decimals and drops trailing zeros. For example, "12.50"
	''' becomes "12.5" and "7" becomes "7", whereas Load's format shows 7 as "7.0". Non-numeric text
	''' becomes "0.0".
	''' </summary>
	Private Sub txtR_OtherPercent_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtR_OtherPercent.Validating

		If IsNumeric(txtR_OtherPercent.Text) Then
			txtR_OtherPercent.Text = Format(CDec(txtR_OtherPercent.Text), "#0.####")
		Else
			txtR_OtherPercent.Text = "0.0"
		End If

	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	'KEY f1
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

		' Marking the event handled stops F1 from also reaching a parent control's help.
		hlpevent.Handled = True
		ShowHelp()

	End Sub

	''' <summary>
	''' The Help button and F1 both open this same topic.
	''' </summary>
	Private Sub ShowHelp()
	' show HTML Help for this class
		Support.cGenB.ShowHelpTopic((fMain), "RpTX1099_Form1099_Setup")
	End Sub



End Class
