''' <summary>
''' Collects extra payroll settings that apply to one US state and stores them in the company
''' settings under a section named after that state. The state code given to the constructor picks
''' everything: Initialize shows that state's panel and sets the caption, the Load handler fills the
''' panel's controls from stored settings, and the OK handler writes them back. Defaults apply when
''' a setting has never been saved. Cancel closes without saving. Both the Help button and F1 open
''' the same help topic.
''' </summary>
Public Class frmCoModStateAdditional
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' ms_State must be set before Initialize runs, because Initialize reads it and so do the later
	''' Load and OK handlers.
	''' </summary>
	Public Sub New(ByVal as_State As String)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

		ms_State = as_State
		Initialize()
	End Sub

	''' <summary>
	''' Only "CA", "IL", "LA", "NJ", "OH", "SC" and "TX" are matched. With any other code, no panel
	''' is shown and Load and OK neither read nor write a setting.
	''' </summary>
	Private ms_State As String

	''' <summary>
	''' Each state branch sizes the form to 368x212, makes its panel a direct child of the form, and
	''' moves the panel to (0,0) at 344x128. Only the chosen panel is made visible, so the form
	''' shows one state's controls.
	''' </summary>
	Private Sub Initialize()
		Dim lp_POINT As System.Drawing.Point = New System.Drawing.Point(0, 0)
		Dim ls_State As String

		ls_State = ms_State
		Select Case ls_State
			Case "CA"
				Me.Text = " Additional Data - California"
				Me.Size = New System.Drawing.Size(368, 212)

				' Each cListItem pairs display text with a one-letter Key. The list shows the
				' Display member, while Load and OK work with Key.
				Me.cboCA_WageCode.DisplayMember = "Display"
				Me.cboCA_WageCode.Items.Add(New cListItem("(S) State Plan for Both UI and DI", "S"))
				Me.cboCA_WageCode.Items.Add(New cListItem("(U) State Plan fro UI, Voluntary Plan for DI", "U"))
				Me.cboCA_WageCode.Items.Add(New cListItem("(J) Exempt from UI, State Plan for DI", "J"))
				Me.cboCA_WageCode.Items.Add(New cListItem("(L) Exempt from UI, Voluntary Plan for DI", "L"))
				Me.cboCA_WageCode.Items.Add(New cListItem("(R) State Plan for UI, Exempt from DI", "R"))
				Me.cboCA_WageCode.Items.Add(New cListItem("(A) State Plan for UI, Public Employees", "A"))
				Me.cboCA_WageCode.Items.Add(New cListItem("(P) Personal Income Tax Withholding Only", "P"))

				' Setting Parent to the form places the panel at the form's origin no matter where
				' it sat in the designer layout.
				Me.pnlCA.Parent = Me
				Me.pnlCA.Location = lp_POINT
				Me.pnlCA.Size = New System.Drawing.Size(344, 128)
				Me.pnlCA.Visible = True

			Case "IL"
				Me.Text = " Additional Data - Illinois"
				Me.Size = New System.Drawing.Size(368, 212)
				Me.pnlIL.Parent = Me
				Me.pnlIL.Location = lp_POINT
				Me.pnlIL.Size = New System.Drawing.Size(344, 128)
				Me.pnlIL.Visible = True

			Case "LA"
				Me.Text = " Additional Data - Louisiana"
				Me.Size = New System.Drawing.Size(368, 212)
				Me.pnlLA.Parent = Me
				Me.pnlLA.Location = lp_POINT
				Me.pnlLA.Size = New System.Drawing.Size(344, 128)
				Me.pnlLA.Visible = True

			Case "NJ"
				Me.Text = " Additional Data - New Jersey"
				Me.Size = New System.Drawing.Size(368, 212)
				Me.pnlNJ.Parent = Me
				Me.pnlNJ.Location = lp_POINT
				Me.pnlNJ.Size = New System.Drawing.Size(344, 128)
				Me.pnlNJ.Visible = True

			Case "OH"
				Me.Text = " Additional Data - Ohio"
				Me.Size = New System.Drawing.Size(368, 212)
				Me.pnlOH.Parent = Me
				Me.pnlOH.Location = lp_POINT
				Me.pnlOH.Size = New System.Drawing.Size(344, 128)
				Me.pnlOH.Visible = True

			Case "SC"
				Me.Text = " Additional Data - South Carolina"
				Me.Size = New System.Drawing.Size(368, 212)
				Me.pnlSC.Parent = Me
				Me.pnlSC.Location = lp_POINT
				Me.pnlSC.Size = New System.Drawing.Size(344, 128)
				Me.pnlSC.Visible = True

			Case "TX"
				Me.Text = " Additional Data - Texas"
				Me.Size = New System.Drawing.Size(368, 212)
				Me.pnlTX.Parent = Me
				Me.pnlTX.Location = lp_POINT
				Me.pnlTX.Size = New System.Drawing.Size(344, 128)
				Me.pnlTX.Visible = True

		End Select

	End Sub

	Private Sub frmCoModStateAdditional_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim ls_State As String
		Dim li_i As Integer
		Dim ls_Val As String

		ls_State = ms_State
		Select Case ls_State
			Case "CA"
				' When no plan has been saved, "S" is used. The loop selects the first item whose
				' Key equals the stored value. If nothing matches, the loop leaves the selection
				' as it was.
				ls_Val = go_Company.GetSetting("State Additional CA", "Wage Plan", "S")
				For li_i = 0 To cboCA_WageCode.Items.Count - 1
					If CType(cboCA_WageCode.Items(li_i), cListItem).Key = ls_Val Then
						cboCA_WageCode.SelectedIndex = li_i
						Exit For
					End If
				Next
				Me.txtCA_Branch.Text = go_Company.GetSetting("State Additional CA", "Branch", "000")

			Case "IL"
				Me.txtIL_Plant.Text = go_Company.GetSetting("State Additional IL", "Plant", "")

			Case "LA"
				' The stored value is "0" or "1", as OK writes it. CBool("1") gives True and
				' CBool("0") gives False.
				Me.chkLA_Electric.Checked = CBool(go_Company.GetSetting("State Additional LA", "Electric UI Payment", "0"))

			Case "NJ"
				Me.txtNJ_Syn.Text = go_Company.GetSetting("State Additional NJ", "Syn Code", "000000")

			Case "OH"
				Me.txtOH_Unit.Text = go_Company.GetSetting("State Additional OH", "Unit", "000")

			Case "SC"
				' The fallback date is turned into a string and then back into a date by CDate, so
				' the stored form and the default go through the same culture-dependent text
				' format.
				Me.dtpSC_Establish.Value = CDate(go_Company.GetSetting("State Additional SC", "Establish Date", CStr(#1/1/1753#)))
				Me.dtpSC_Accomplish.Value = CDate(go_Company.GetSetting("State Additional SC", "Accomplish Date", CStr(#1/1/1753#)))

			Case "TX"
				Me.txtTX_CountyCode.Text = go_Company.GetSetting("State Additional TX", "County Code", "")
				Me.txtTX_MostEmployees.Text = go_Company.GetSetting("State Additional TX", "Most Employees", "")
				Me.txtTX_NAICSCode.Text = go_Company.GetSetting("State Additional TX", "NAICS Code", "")
		End Select

	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim ls_State As String
		Dim ls_Val As String

		ls_State = ms_State
		Select Case ls_State
			Case "CA"
				' Only the Key of the selected wage plan is saved, for example "U", not its
				' description.
				go_Company.SaveSetting("State Additional CA", "Wage Plan", CType(Me.cboCA_WageCode.SelectedItem, cListItem).Key)
				go_Company.SaveSetting("State Additional CA", "Branch", Me.txtCA_Branch.Text)

			Case "IL"
				go_Company.SaveSetting("State Additional IL", "Plant", Me.txtIL_Plant.Text)

			Case "LA"
				' The check box is stored as the text "1" or "0" so that CBool in the Load handler
				' can read it back.
				If chkLA_Electric.Checked Then
					ls_Val = "1"
				Else
					ls_Val = "0"
				End If
				go_Company.SaveSetting("State Additional LA", "Electric UI Payment", ls_Val)

			Case "NJ"
				go_Company.SaveSetting("State Additional NJ", "Syn Code", Me.txtNJ_Syn.Text)

			Case "OH"
				go_Company.SaveSetting("State Additional OH", "Unit", Me.txtOH_Unit.Text)

			Case "SC"
				' Dates are stored as their string form, and the Load handler reads them back with
				' CDate.
				go_Company.SaveSetting("State Additional SC", "Establish Date", CType(Me.dtpSC_Establish.Value, String))
				go_Company.SaveSetting("State Additional SC", "Accomplish Date", CType(Me.dtpSC_Accomplish.Value, String))

			Case "TX"
				go_Company.SaveSetting("State Additional TX", "County Code", Me.txtTX_CountyCode.Text)
				go_Company.SaveSetting("State Additional TX", "Most Employees", Me.txtTX_MostEmployees.Text)
				go_Company.SaveSetting("State Additional TX", "NAICS Code", Me.txtTX_NAICSCode.Text)
		End Select

		' Only the current state's section is written, and nothing is checked before the form
		' closes.
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		Me.ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops default help handling, so F1 goes through ShowHelp the
		' same way the Help button does.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		' Both the button and F1 use this one topic name with fMain as the owner.
		Support.cGenB.ShowHelpTopic(fMain, "CoMod_StateAdditional")
	End Sub

End Class
