''' <summary>
''' Sets up and starts paper printing of a 1099 form through the shared go_RpController. The
''' constructor takes the form type and a print count. Load builds the output choices for that type
''' and restores the last output, position and offsets saved on the controller. Print writes those
''' choices back, saves them, then prints. Changing the output choice shows or hides the position
''' and offset panels, and Closing pops go_FormStack, so the form must be pushed there before it is
''' shown.
''' </summary>
Public Class frmRpTX_Form1099_Print
	Inherits System.Windows.Forms.Form

#Region "  Private Variables  "

	''' <summary>
	''' Decides which output list and which position panel (two-position or three-position) Load,
	''' Print and the output-change handler use.
	''' </summary>
	Private me_FormType As RenbeTix.Support.cEnum.Form1099Type
	''' <summary>
	''' Passed on to go_RpController.PrintCount when printing; a value of 1 is shown as the current
	''' item only.
	''' </summary>
	Private mi_PrintCount As Integer

#End Region

#Region "  New  "

	''' <summary>
	''' InitializeComponent runs before the fields are stored, and Load only fires later, so both
	''' fields are set before any handler reads them.
	''' </summary>
	Friend Sub New(ByVal ae_FormType As RenbeTix.Support.cEnum.Form1099Type, ByVal ai_PrintCount As Integer)
		MyBase.New()
		Me.InitializeComponent()
		Me.me_FormType = ae_FormType
		Me.mi_PrintCount = ai_PrintCount
	End Sub

#End Region

#Region "  Form Events  "

	Private Sub frmRpTX_Form1099_Print_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' Any count other than 1 shows the controller's item count, not the value passed in; for
		' example, passing 3 with 5 items shows "5".
		If Me.mi_PrintCount = 1 Then
			Me.txtCount.Text = "1 (Current)"
		Else
			Me.txtCount.Text = CStr(go_RpController.Items.Count)
		End If

		' The list shows each cListItem's Display text. Its Id is the code saved in MiscIntC: ids
		' 1 to 6 fill in existing copies, and ids 11 to 18 generate copies, which are only offered
		' when the Commercial feature is on.
		Me.cboOutput.DisplayMember = "Display"
		Select Case Me.me_FormType
			Case RenbeTix.Support.cEnum.Form1099Type.Form1099Misc
				Me.txtType.Text = "Form 1099-MISC"
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy A", 1))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy B", 2))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy C", 3))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy 1", 5))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy 2", 6))
				If go_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.Commercial) Then
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy B", 11))
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy C", 13))
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy 1", 17))
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy 2", 18))
					Me.cboOutput.Items.Add(New cListItem("Generate Copy B, Reverse", 12))
					Me.cboOutput.Items.Add(New cListItem("Generate Copy C, Reverse", 14))
				End If
				Me.pnl2Up.Visible = True
				' Moves the offsets panel to sit directly under the visible position panel.
				Me.pnlOffsets.Top = Me.pnl2Up.Top + Me.pnl2Up.Height
				' MiscIntB holds the saved position; 1 selects the bottom half and any other value
				' the top half.
				If go_RpController.MiscIntB = 1 Then
					Me.rdoBottomHalf.Checked = True
				Else
					Me.rdoTopHalf.Checked = True
				End If

			Case RenbeTix.Support.cEnum.Form1099Type.Form1099Div
				Me.txtType.Text = "Form 1099-DIV"
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy A", 1))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy B", 2))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy C", 3))
				If go_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.Commercial) Then
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy B", 11))
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy C", 13))
					Me.cboOutput.Items.Add(New cListItem("Generate Copy B, Reverse", 12))
					Me.cboOutput.Items.Add(New cListItem("Generate Copy C, Reverse", 14))
				End If
				Me.pnl2Up.Visible = True
				Me.pnlOffsets.Top = Me.pnl2Up.Top + Me.pnl2Up.Height
				If go_RpController.MiscIntB = 1 Then
					Me.rdoBottomHalf.Checked = True
				Else
					Me.rdoTopHalf.Checked = True
				End If

			Case RenbeTix.Support.cEnum.Form1099Type.Form1099Int
				Me.txtType.Text = "Form 1099-INT"
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy A", 1))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy B", 2))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy C", 3))
				If go_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.Commercial) Then
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy B", 11))
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy C", 13))
					Me.cboOutput.Items.Add(New cListItem("Generate Copy B, Reverse", 12))
					Me.cboOutput.Items.Add(New cListItem("Generate Copy C, Reverse", 14))
				End If
				' Puts the three-position panel in the two-position panel's place so the layout
				' stays the same for 1099-INT.
				Me.pnl3Up.Location = Me.pnl2Up.Location
				Me.pnl3Up.Visible = True
				Me.pnlOffsets.Top = Me.pnl3Up.Top + Me.pnl3Up.Height
				' Here 1 is middle, 2 is bottom, and any other value, including 0, is top.
				If go_RpController.MiscIntB = 1 Then
					Me.rdoMiddle.Checked = True
				ElseIf go_RpController.MiscIntB = 2 Then
					Me.rdoBottom.Checked = True
				Else
					Me.rdoTop.Checked = True
				End If

			Case RenbeTix.Support.cEnum.Form1099Type.Form1099R
				Me.txtType.Text = "Form 1099-R"
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy A", 1))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy B", 2))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy C", 3))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy D", 4))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy 1", 5))
				Me.cboOutput.Items.Add(New cListItem("Fill-in the blanks of an existing Copy 2", 6))
				If go_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.Commercial) Then
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy B", 11))
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy C", 13))
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy D", 15))
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy 1", 17))
					Me.cboOutput.Items.Add(New cListItem("Generate and fill-in Copy 2", 18))
					Me.cboOutput.Items.Add(New cListItem("Generate Copy B, Reverse", 12))
					Me.cboOutput.Items.Add(New cListItem("Generate Copy C, Reverse", 14))
					Me.cboOutput.Items.Add(New cListItem("Generate Copy D, Reverse", 16))
				End If
				Me.pnl2Up.Visible = True
				Me.pnlOffsets.Top = Me.pnl2Up.Top + Me.pnl2Up.Height
				If go_RpController.MiscIntB = 1 Then
					Me.rdoBottomHalf.Checked = True
				Else
					Me.rdoTopHalf.Checked = True
				End If

		End Select

		For i_Counter As Integer = 0 To Me.cboOutput.Items.Count - 1
			If DirectCast(Me.cboOutput.Items(i_Counter), cListItem).Id = go_RpController.MiscIntC Then
				Me.cboOutput.SelectedIndex = i_Counter
				Exit For
			End If
		Next
		If Me.cboOutput.SelectedIndex < 0 Then Me.cboOutput.SelectedIndex = 0

		' NumericUpDown throws if the stored value is outside the control's Minimum to Maximum
		' range.
		Me.nupUpDown.Value = go_RpController.UpDown
		Me.nupLeftRight.Value = go_RpController.LeftRight
	End Sub

	Private Sub frmRpTX_Form1099_Print_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Balances the push done by whoever opened this form; this runs on every close, including
		' Cancel.
		go_FormStack.Pop()
	End Sub

	Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
		' The chosen output id is stored first, so the next Load selects it again.
		go_RpController.MiscIntC = DirectCast(Me.cboOutput.SelectedItem, cListItem).Id
		Select Case Me.me_FormType
			Case RenbeTix.Support.cEnum.Form1099Type.Form1099Misc, _
					RenbeTix.Support.cEnum.Form1099Type.Form1099Div, _
					RenbeTix.Support.cEnum.Form1099Type.Form1099R
				If Me.rdoTopHalf.Checked Then
					go_RpController.MiscIntB = 0
				Else
					go_RpController.MiscIntB = 1
				End If
			' Covers 1099-INT and any other type, using the three positions: 0 top, 1 middle, 2
			' bottom, matching how Load reads them.
			Case Else
				If Me.rdoTop.Checked Then
					go_RpController.MiscIntB = 0
				ElseIf Me.rdoMiddle.Checked Then
					go_RpController.MiscIntB = 1
				Else
					go_RpController.MiscIntB = 2
				End If
		End Select
		' CInt rounds the decimal control values to whole numbers before they are stored.
		go_RpController.UpDown = CInt(Me.nupUpDown.Value)
		go_RpController.LeftRight = CInt(Me.nupLeftRight.Value)
		' Settings are saved before PrintCount is set and printing starts, so the stored choices
		' match what is printed.
		go_RpController.Save()
		go_RpController.PrintCount = Me.mi_PrintCount
		go_RpController.PrintOnPaper()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	''' <summary>
	''' For fill-in outputs (ids 1 to 6) the offsets panel is shown so the text can be lined up on
	''' preprinted paper. For generated outputs it is hidden. The position panel for the form type
	''' stays visible in both cases.
	''' </summary>
	Private Sub cboOutput_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOutput.SelectedIndexChanged
		Select Case Me.me_FormType
			Case RenbeTix.Support.cEnum.Form1099Type.Form1099Misc, _
					RenbeTix.Support.cEnum.Form1099Type.Form1099Div, _
					RenbeTix.Support.cEnum.Form1099Type.Form1099R
				Select Case DirectCast(Me.cboOutput.SelectedItem, cListItem).Id
					Case 1, 2, 3, 4, 5, 6
						Me.pnl2Up.Visible = True
						Me.pnl3Up.Visible = False
						Me.pnlOffsets.Visible = True
					Case Else
						Me.pnl2Up.Visible = True
						Me.pnl3Up.Visible = False
						Me.pnlOffsets.Visible = False
				End Select
			Case Else
				Select Case DirectCast(Me.cboOutput.SelectedItem, cListItem).Id
					Case 1, 2, 3, 4, 5, 6
						Me.pnl2Up.Visible = False
						Me.pnl3Up.Visible = True
						Me.pnlOffsets.Visible = True
					Case Else
						Me.pnl2Up.Visible = False
						Me.pnl3Up.Visible = True
						Me.pnlOffsets.Visible = False
				End Select
		End Select
	End Sub

#End Region

#Region "  Help Events  "

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		Me.ShowHelp()
	End Sub

	''' <summary>
	''' Marking the event handled stops the default help processing, so F1 only opens this form's
	''' topic.
	''' </summary>
	Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		hlpevent.Handled = True
		Me.ShowHelp()
	End Sub

	Private Sub ShowHelp()
		' Opens this dialog's help topic with fMain as the owner window.
		RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpTX1099_Form1099_Print")
	End Sub

#End Region

End Class
