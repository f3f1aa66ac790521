' Edits one company income record held in a clsCoInc object that the caller passes in. The
' constructor stores the object and calls Display, which fills the combo boxes and the deduction
' list from the aCoLv and aCoDed tables, copies the record into the controls, and decides which
' controls may be edited. Change handlers set a shared dirty flag, and the report-code check boxes
' keep txtReportCode in step bit by bit. Save copies the controls back into the object and
' rebuilds the deduction bit string. It then calls FlagCheck to enforce the paired and add-on
' deduction rules before persisting the record. The Closing handler uses the dirty flag to offer
' saving, and the Id property exposes the record's id after a save.
Imports RenbeTix.Support

Public Class frmCoIncMod
	Inherits System.Windows.Forms.Form

#Region "Private Declarations"
	''' <summary>
	''' Copied from the object at construction and refreshed after each successful Save, so a caller
	''' reads Id after the dialog closes to get the record's id as it stands after mo_CoInc.Save.
	''' </summary>
	Private mi_Id As Integer
	''' <summary>
	''' Read from the user's permissions in Display; it alone governs btnOK and chkW2OtherBox, even
	''' when the other fields are locked.
	''' </summary>
	Private mb_CanModify As Boolean
	''' <summary>
	''' Set by every change handler and cleared only at the end of Display and after a successful
	''' Save; Closing asks about saving only while it is True.
	''' </summary>
	Private mb_DirtyForm As Boolean
	''' <summary>
	''' The caller's object; Save writes the edited values straight into it before FlagCheck runs.
	''' </summary>
	Private mo_CoInc As clsCoInc
#End Region

#Region "Initialization"
	Public Sub New (ao_CoInc as clsCoInc)
		MyBase.New()
		
		'==========================================================
		' This call is required by the Windows Form Designer.
		'==========================================================
		InitializeComponent()
		'==========================================================

		mo_CoInc = ao_CoInc
		mi_Id = mo_CoInc.Id
		Call Display()
	End Sub
		
	''' <summary>
	''' Must run after InitializeComponent, because it fills controls the designer creates; it is
	''' called once from the constructor.
	''' </summary>
	Public Function Display() As Integer
		Dim loCmd As New OleDb.OleDbCommand
		Dim lo_Rd As OleDb.OleDbDataReader
		Dim lbX As Integer
		Dim li_rc As Integer
		Dim lbEnabled As Boolean
		Dim ls_Msg As String
		
		' Permission is taken at display time, so both the enable rules below and btnOK use this
		' snapshot.
		mb_CanModify = go_Permissions.Checked( cEnumB.UserPermission.CanModify )
		
		' Height 200 is the collapsed layout, the same size btnAdvanced_CheckedChanged restores
		' when Advanced is unchecked.
		Me.Size = New Size (512, 200)
		' An Id of 0 marks a record not yet stored, so the caption switches to the add wording.
		If mo_CoInc.Id = 0 Then
			Me.Text = " Add a New Income"
		Else
			Me.Text = " Modify an Income"
		End If
		
		' Each item carries its IncCalculation value as Id, so the loop below can select the
		' stored calculation by value rather than by position.
		With cboCalculation
			.DisplayMember = "Display"
			.ValueMember = "Id"
			.Items.Add (New cListItem ("Hourly Rate", cEnum.IncCalculation.Hourly_Rate))
			.Items.Add (New cListItem ("Piece Rate", cEnum.IncCalculation.Piece_Rate))
			.Items.Add (New cListItem ("Annual Salary", cEnum.IncCalculation.Annual_Salary))
			.Items.Add (New cListItem ("Variable Amount", cEnum.IncCalculation.Variable_Amount))
			.Items.Add (New cListItem ("Fixed Amount", cEnum.IncCalculation.Fixed_Amount))
			.Items.Add (New cListItem ("Percentage of Sales", cEnum.IncCalculation.Percent_Sales))
			.Items.Add (New cListItem ("Hourly Rate, Hours Not Counted", cEnum.IncCalculation.Hourly_NoHours))
			.Items.Add (New cListItem ("Hours and Amount", cEnum.IncCalculation.Hours_Amount))
		End With
		
		loCmd = New OleDb.OleDbCommand
		loCmd.Connection = go_Company.Connection
		' Only active leave rows are offered; the enum is concatenated into the SQL as its integer
		' value.
		loCmd.CommandText = "SELECT Id, Title FROM aCoLv WHERE Status =" & cEnum.Status.Active
		
		lo_Rd = loCmd.ExecuteReader () 
		With cboLeave
			Do While lo_Rd.Read
				.Items.Add (New cListItem (CType (lo_Rd ("Title"), String), CType (lo_Rd ("Id"), Integer)))
			Loop
		End With
		lo_Rd.Close ()
		
		txtTitle.Text = mo_CoInc.Title
		txtAbbreviation.Text = mo_CoInc.Abbreviation
		
		' Setting SelectedIndex raises cboCalculation_SelectedIndexChanged, which sets lblRate's
		' caption. If no item matches the stored calculation, nothing is selected.
		For lbX = 0 To cboCalculation.Items.Count - 1
			If CType (cboCalculation.Items (lbX), cListItem).Id = mo_CoInc.Calculation Then
				cboCalculation.SelectedIndex = lbX
				Exit For
			End If
		Next
		
		' Rate-based calculations show Rate with 2 to 6 decimals, and the rest show Basis with 2.
		' For example, a Rate of 12.5 shows "12.50" and a Rate of 0.1234567 shows "0.123457".
		Select Case mo_CoInc.Calculation
			Case cEnum.IncCalculation.Hourly_Rate, _
				cEnum.IncCalculation.Hourly_NoHours, _
				cEnum.IncCalculation.Percent_Sales, _
				cEnum.IncCalculation.Piece_Rate
				' Magnitudes below 0.000001 are snapped to exactly zero in the object itself, not
				' only on screen, so a later Save stores 0.
				If Math.Abs (mo_CoInc.Rate) < 0.000001D Then mo_CoInc.Rate = 0D
				txtRate.Text = Format (mo_CoInc.Rate, "0.00####")
			Case Else
				txtRate.Text = Format (mo_CoInc.Basis,"0.00")
		End Select
		
		With mo_CoInc
			' Raw numeric values go into the technical text boxes, and Save parses each one back
			' with CType.
			txtId.Text = CType (.Id, String)
			txtStatus.Text = CType (.Status, String)
			txtRecordType.Text = CType (.RecordType, String)
			txtAnchor.Text = CType (.Anchor, String)
			txtSAnchor.Text = CType (.SAnchor, String)
			txtPattern.Text = CType (.Pattern, String)
			txtReportCode.Text = CType (.ReportCode, String)
		
			' A box is ticked only when every bit of its mask is set in ReportCode. Setting
			' Checked here raises the CheckedChanged handlers, which rewrite txtReportCode with
			' the same value.
			chkMinWage.Checked = (CType (.ReportCode, Integer) And cEnum.ReportCode.Min_Wage) = cEnum.ReportCode.Min_Wage
			chkNonMonetary.Checked = (CType (.ReportCode, Integer) And cEnum.ReportCode.Non_Monetary) = cEnum.ReportCode.Non_Monetary
			chkOvertime.Checked = (CType (.ReportCode, Integer) And cEnum.ReportCode.Overtime) = cEnum.ReportCode.Overtime
			chkTips.Checked = (CType (.ReportCode, Integer) And cEnum.ReportCode.Tips) = cEnum.ReportCode.Tips
			chkFringe.Checked = (CType (.ReportCode, Integer) And cEnum.ReportCode.W2D) = cEnum.ReportCode.W2D
			chkReimbursement.Checked = (CType (.ReportCode, Integer) And cEnum.ReportCode.Reimbursement) = cEnum.ReportCode.Reimbursement
			chkW2OtherBox.Checked = (CType (.ReportCode, Integer) And cEnum.ReportCode.Other_W2D_Setup) = cEnum.ReportCode.Other_W2D_Setup
			
			txtW2Code.Text = .W2Code.Trim
		
			' If no leave item matches IdCoLv, nothing is selected, and Save then leaves IdCoLv
			' unchanged.
			cboLeave.DisplayMember = "Display"
			For lbX = 0 To cboLeave.Items.Count - 1
				If CType (cboLeave.Items (lbX), cListItem).Id = .IdCoLv Then
					cboLeave.SelectedIndex = lbX 
					Exit For
				End If
			Next
		
			' Reuses the command and connection from the leave query; deductions appear in
			' ListPosition order.
			loCmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
			lo_Rd = loCmd.ExecuteReader
			With lst
				.DisplayMember = "Display"
				.ValueMember = "Id"
				Do While lo_Rd.Read
					' Flags is a bit string indexed by deduction Id, so an item starts checked
					' when the bit numbered by its Id is set.
					If cGen.BitCheck (mo_CoInc.Flags, CType (lo_Rd ("Id"), Integer)) Then
						lst.Items.Add (New cListItem (CType (lo_Rd ("Title"), String), CType (lo_Rd ("Id"), Integer)), True) 
					Else
						lst.Items.Add (New cListItem (CType (lo_Rd ("Title"), String), CType (lo_Rd ("Id"), Integer)), False) 
					End If
				Loop
			End With
			lo_Rd.Close ()
		End With
		
		' Runs inside the constructor, so this warning about pre-defined anchors appears before
		' the form is shown. Free-form records and tech-support sessions skip it.
		If mo_CoInc.RecordType <> cEnum.RecordType.Free_Form And Not go_Program.TechSupport Then
			Select Case mo_CoInc.Anchor 
				Case cEnum.IncAnchor.Data_Entry_Hours, _
					cEnum.IncAnchor.Overtime, _
					cEnum.IncAnchor.Tips, _
					cEnum.IncAnchor.Reimbursement, _
					cEnum.IncAnchor.STMod, _
					cEnum.IncAnchor.ComboMod, _
					cEnum.IncAnchor.ComboModTips, _
					cEnum.IncAnchor.Hours, _
					cEnum.IncAnchor.Ee_LifeInsurance, _
					cEnum.IncAnchor.Fringe, _
					cEnum.IncAnchor.Ee_Bonus, _
					cEnum.IncAnchor.Sick_Leave, _
					cEnum.IncAnchor.Salary, _
					cEnum.IncAnchor.Intern, _
					cEnum.IncAnchor.Er_LifeInsurance, _
					cEnum.IncAnchor.AdHoc, _
					cEnum.IncAnchor.Er_Bonus
					
					ls_Msg = "Pre-defined incomes incomes cannot be modified.  While you can view the setup for this income, " & _
						"you can only modify incomes that you have created." & vbCrLf & vbCrLf
						
					ls_Msg = ls_Msg & "You can change the setup for this income for an individual employee in the Employee Setup window."
					li_rc = MessageBox.Show (ls_Msg, "Item Cannot Be Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)			 
			End Select
		End If
		
		' Only free-form records, or any record in a tech-support session, are editable, and then
		' only with modify permission; otherwise every field below is locked.
		If mo_CoInc.RecordType = cEnum.RecordType.Free_Form Or go_Program.TechSupport Then
			lbEnabled = mb_CanModify
		Else
			lbEnabled = False
		End If
		lblTitle.Enabled = lbEnabled
		txtTitle.Enabled = lbEnabled
		lblAbbreviation.Enabled = lbEnabled
		txtAbbreviation.Enabled = lbEnabled
		lblCalculation.Enabled = lbEnabled
		cboCalculation.Enabled = lbEnabled
		lblRate.Enabled = lbEnabled
		txtRate.Enabled = lbEnabled
		lblList.Enabled = lbEnabled
		lst.Enabled = lbEnabled
		chkMinWage.Enabled = lbEnabled
		chkNonMonetary.Enabled = lbEnabled
		chkOvertime.Enabled = lbEnabled
		chkTips.Enabled = lbEnabled
		chkFringe.Enabled = lbEnabled
		chkReimbursement.Enabled = lbEnabled
		lblW2Code.Enabled = lbEnabled
		txtW2Code.Enabled = lbEnabled
		' This check box and btnOK follow permission alone, so a permitted user can still change
		' and save the W-2 other-box bit on a pre-defined income.
		chkW2OtherBox.Enabled = mb_CanModify
		lblLeave.Enabled = lbEnabled
		cboLeave.Enabled = lbEnabled
		
		btnOK.Enabled = mb_CanModify

		' Must come last, because populating the controls above fired the change handlers and set
		' the flag.
		mb_DirtyForm = False
		
		Me.Location = New Point (fMain.Left + 100, fMain.Top + 100)
	End Function	
#End Region  
	
#Region "Controls"
	''' <summary>
	''' Does nothing unless the form is dirty. Yes saves and keeps the form open if Save fails,
	''' because Save has already shown its message. No closes without saving, and Cancel keeps the
	''' form open.
	''' </summary>
	Private Sub frmCoIncMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim liRc As Integer
		
		If mb_DirtyForm Then
			liRc = MessageBox.Show ("Do you wnt to save the changes?", "Company Income Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
			If liRc = DialogResult.Yes Then
				If Save Then
					Me.DialogResult = DialogResult.OK
					e.Cancel = False
				Else
					e.Cancel = True
				End If
			
			ElseIf liRc = DialogResult.No Then
				e.Cancel = False
			
			ElseIf liRc = DialogResult.Cancel Then
				e.Cancel = True
			End If
		End If
	End Sub
	
	''' <summary>
	''' The form closes only after Save succeeds; Save has cleared the dirty flag, so Closing does
	''' not prompt again.
	''' </summary>
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		If Save Then
			Me.Close ()
			Me.DialogResult = DialogResult.OK
		End If
	End Sub
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		' Setting the result closes the modal form and raises Closing, with its save prompt, once.
		Me.DialogResult = DialogResult.Cancel
	End Sub
	
	''' <summary>
	''' Expanding grows the form to height 424. Only tech support also gets the wider 664 layout
	''' with grpTech, and collapsing hides every advanced control.
	''' </summary>
	Private Sub btnAdvanced_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdvanced.CheckedChanged
		If btnAdvanced.Checked Then
			If go_Program.TechSupport Then
				Me.Size = New Size (664, 424)
				grpTech.Visible = True
			
			Else
				Me.Size = New Size (512, 424)
				grpTech.Visible = False
			End If
			lblList.Visible = True
			lst.Visible = True
			grp.Visible = True
			cboLeave.Visible = True
			btnAdvanced.Text = "Advanced <<"
		Else
			Me.Size = New Size (512, 200)
			lblList.Visible = False
			lst.Visible = False
			grp.Visible = False
			cboLeave.Visible = False
			grpTech.Visible = False
			btnAdvanced.Text = "Advanced >>"
		End If
	End Sub
					
	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		Call ShowHelp ()
	End Sub
	
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops the default help processing, so the help topic opens
		' only once.
		hlpevent.Handled = True
		Call ShowHelp ()
	End Sub
	
	Private Sub ShowHelp()
		cGenB.ShowHelpTopic (fMain, "CoIncMod")
	End Sub
	
	''' <summary>
	''' Reads the current flags from txtReportCode, sets or clears this one mask, and writes the
	''' result back. For example, text "0" with a mask value m becomes m, and unchecking clears only
	''' m. The text must parse as an Integer or CType throws.
	''' </summary>
	Private Sub chkMinWage_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMinWage.CheckedChanged
		Dim liFlags As Integer
		
		liFlags = CType (txtReportCode.Text, Integer)
		If chkMinWage.Checked Then
			liFlags = liFlags Or cEnum.ReportCode.Min_Wage
		Else
			liFlags = liFlags And Not cEnum.ReportCode.Min_Wage
		End If
		txtReportCode.Text = CType (liFlags,String)
		mb_DirtyForm = True
	End Sub
	
	Private Sub chkNonMonetary_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNonMonetary.CheckedChanged
		Dim liFlags As Integer
		
		liFlags = CType (txtReportCode.Text, Integer)
		If chkNonMonetary.Checked Then
			liFlags = liFlags Or cEnum.ReportCode.Non_Monetary
		Else
			liFlags = liFlags And Not cEnum.ReportCode.Non_Monetary
		End If
		txtReportCode.Text = CType (liFlags,String)
		mb_DirtyForm = True
	End Sub
	
	Private Sub chkOvertime_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOvertime.CheckedChanged
		Dim liFlags As Integer
		
		liFlags = CType (txtReportCode.Text, Integer)
		If chkOvertime.Checked Then
			liFlags = liFlags Or cEnum.ReportCode.Overtime
		Else
			liFlags = liFlags And Not cEnum.ReportCode.Overtime
		End If
		txtReportCode.Text = CType (liFlags,String)
		mb_DirtyForm = True
	End Sub
	
	Private Sub chkTips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTips.CheckedChanged
		Dim liFlags As Integer
		
		liFlags = CType (txtReportCode.Text, Integer)
		If chkTips.Checked Then
			liFlags = liFlags Or cEnum.ReportCode.Tips
		Else
			liFlags = liFlags And Not cEnum.ReportCode.Tips
		End If
		txtReportCode.Text = CType (liFlags,String)
		mb_DirtyForm = True
	End Sub
	
	Private Sub chkFringe_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFringe.CheckedChanged
		Dim liFlags As Integer
		
		liFlags = CType (txtReportCode.Text, Integer)
		If chkFringe.Checked Then
			liFlags = liFlags Or cEnum.ReportCode.W2D
		Else
			liFlags = liFlags And Not cEnum.ReportCode.W2D
		End If
		txtReportCode.Text = CType (liFlags,String)
		mb_DirtyForm = True
	End Sub
	
	Private Sub chkReimbursement_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReimbursement.CheckedChanged
		Dim liFlags As Integer
		
		liFlags = CType (txtReportCode.Text, Integer)
		If chkReimbursement.Checked Then
			liFlags = liFlags Or cEnum.ReportCode.Reimbursement
		Else
			liFlags = liFlags And Not cEnum.ReportCode.Reimbursement
		End If
		txtReportCode.Text = CType (liFlags,String)
		mb_DirtyForm = True
	End Sub
	
	Private Sub chkW2OtherBox_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkW2OtherBox.CheckedChanged
		Dim liFlags As Integer
		
		liFlags = CType (txtReportCode.Text, Integer)
		If chkW2OtherBox.Checked Then
			liFlags = liFlags Or cEnum.ReportCode.Other_W2D_Setup
		Else
			liFlags = liFlags And Not cEnum.ReportCode.Other_W2D_Setup
		End If
		txtReportCode.Text = CType (liFlags,String)
		mb_DirtyForm = True
	End Sub
	
	''' <summary>
	''' Only relabels the field and reformats the number already typed; it converts no value. Val
	''' keeps the leading numeric part, so "12.5" becomes "12.50" either way, but "0.123456"
	''' switched to an amount becomes "0.12".
	''' </summary>
	Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
		Select Case CType (cboCalculation.SelectedItem, cListItem).Id
			Case cEnum.IncCalculation.Hourly_Rate, _
				cEnum.IncCalculation.Hourly_NoHours, _
				cEnum.IncCalculation.Percent_Sales, _
				cEnum.IncCalculation.Piece_Rate

				lblRate.text = "Rate:"
				txtRate.Text = Format (Val (txtRate.text), "0.00####")
			Case Else
				lblRate.Text = "Amount:"
				txtRate.Text = Format (Val (txtRate.Text), "0.00")
		End Select
		
		mb_DirtyForm = True
	End Sub
	
	''' <summary>
	''' Marks the form dirty for the listed controls. The check boxes and cboCalculation set the
	''' flag in their own handlers.
	''' </summary>
	Private Sub myChanged (ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, _
		txtAbbreviation.TextChanged, _
		txtRate.TextChanged, _
		txtW2Code.TextChanged, _
		txtAnchor.TextChanged, _
		txtPattern.TextChanged, _
		txtReportCode.TextChanged, _
		cboLeave.SelectedIndexChanged, _
		txtStatus.TextChanged, _
		txtRecordType.TextChanged

		mb_DirtyForm = True
	End Sub
	
	''' <summary>
	''' With auto capitals on, the title is recased when focus leaves the field.
	''' </summary>
	Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
		If go_User.Setting_AutoCapitals Then
			txtTitle.Text = cGenB.ProperNoun (txtTitle.Text)
		End If
	End Sub
	
	Private Sub txtAbbreviation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAbbreviation.Validating
		If go_User.Setting_AutoCapitals Then
			txtAbbreviation.Text = cGenB.ProperNoun (txtAbbreviation.Text)
		End If
	End Sub
	
	''' <summary>
	''' Reformats on leaving the field with the same two formats as the calculation change. Any
	''' non-numeric text becomes a number here through Val.
	''' </summary>
	Private Sub txtRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRate.Validating
		Select Case CType (cboCalculation.SelectedItem, cListItem).Id
			Case cEnum.IncCalculation.Hourly_Rate, _
				cEnum.IncCalculation.Hourly_NoHours, _
				cEnum.IncCalculation.Percent_Sales, _
				cEnum.IncCalculation.Piece_Rate
				txtRate.Text = Format (Val (txtRate.text), "0.00####")
				
			Case Else
				txtRate.Text = Format (Val (txtRate.Text), "0.00")
		End Select
	End Sub
	
	''' <summary>
	''' With the tab-on-Enter setting on, Enter moves focus to the next control, and Handled keeps
	''' the key from reaching the control.
	''' </summary>
	Private Sub myKeyPress (ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lst.KeyPress, _
		txtAbbreviation.KeyPress, _
		txtTitle.KeyPress, _
		txtW2Code.KeyPress, _
		txtAnchor.KeyPress, _
		txtPattern.KeyPress, _
		txtReportCode.KeyPress, _
		txtRate.KeyPress, _
		chkMinWage.KeyPress, _
		chkNonMonetary.KeyPress, _
		chkOvertime.KeyPress, _
		chkTips.KeyPress, _
		chkFringe.KeyPress, _
		chkReimbursement.KeyPress, _
		cboCalculation.KeyPress, _
		cboLeave.KeyPress, _
		txtStatus.KeyPress, _
		txtRecordType.KeyPress

		If Convert.ToInt32 (e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
			SendKeys.Send ("{TAB}")
			e.Handled = True
		End If
	End Sub

	
	''' <summary>
	''' Every handled sender is a TextBox, which the cast relies on; selecting all lets typing
	''' replace the old value.
	''' </summary>
	Private Sub myGotFocus (ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtAbbreviation.GotFocus, _
		txtTitle.GotFocus, _
		txtW2Code.GotFocus, _
		txtAnchor.GotFocus, _
		txtPattern.GotFocus, _
		txtReportCode.GotFocus, _
		txtRate.GotFocus

		CType (Sender, TextBox).SelectAll ()
	End Sub
#End Region
	
#Region "Functions and Sub Routines"
	''' <summary>
	''' Returns False without persisting when the title is blank or FlagCheck finds a conflict. It
	''' returns True only after mo_CoInc.Save has run and the dirty flag is cleared.
	''' </summary>
	Private Function Save () as Boolean
		Dim lsTitle As String
		Dim lsFlags As String
		Dim loX As Integer
		Dim liId As Integer
		
		lsTitle = txtTitle.Text.Trim
		
		If lsTitle = "" Then
			MessageBox.Show ("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			txtTitle.Focus ()
			Return False
		End If
		
		' The untrimmed text is stored as the title, while the default abbreviation below uses the
		' trimmed text.
		mo_CoInc.Title = txtTitle.Text
			
		If txtAbbreviation.Text.Trim = "" Then
			' A blank abbreviation defaults to the first 8 characters of the trimmed title. For
			' example, "Holiday Premium" gives "Holiday ", which keeps the trailing space.
			If lsTitle.Length <= 8 Then
				mo_CoInc.Abbreviation = lsTitle
			Else
				mo_CoInc.Abbreviation = lsTitle.Substring(0, 8)
			End If
		Else
			mo_CoInc.Abbreviation = txtAbbreviation.Text
		End If
			
		mo_CoInc.Calculation = CType (CType (cboCalculation.SelectedItem, cListItem).Id, cEnum.IncCalculation)
		
		' Only one of Rate and Basis is written, so the other keeps whatever value it already had.
		Select Case mo_CoInc.Calculation
			Case cEnum.IncCalculation.Hourly_Rate, _
				cEnum.IncCalculation.Hourly_NoHours, _
				cEnum.IncCalculation.Piece_Rate, _
				cEnum.IncCalculation.Percent_Sales 
				mo_CoInc.Rate = CType (txtRate.Text, Decimal)
			Case Else
				mo_CoInc.Basis = CType (txtRate.Text, Decimal)
		End Select
		
		If cboLeave.SelectedItem IsNot Nothing Then
			mo_CoInc.IdCoLv = CType (cboLeave.SelectedItem, cListItem).Id
		End If
		mo_CoInc.W2Code = txtW2Code.Text
		' Parses the technical fields back into enums and integers; text that is not numeric
		' raises a conversion exception here.
		mo_CoInc.Status = CType (txtStatus.Text, cEnum.Status)
		mo_CoInc.RecordType = CType (txtRecordType.Text, cEnum.RecordType)
		mo_CoInc.Anchor = CType (txtAnchor.Text, cEnum.IncAnchor)
		mo_CoInc.SAnchor = CType (txtSAnchor.Text, cEnum_Solvino.ppIncAnchor)
		mo_CoInc.Pattern = CInt (txtPattern.Text)
		mo_CoInc.ReportCode = CType (txtReportCode.Text, cEnum.ReportCode)

		' Starting from the stored Flags keeps the bits of deductions missing from the list, such
		' as inactive ones, while each listed deduction's bit is set or cleared to match its check
		' box.
		lsFlags = mo_CoInc.Flags
		For loX = 0 To lst.Items.Count - 1
			liId = CType (lst.Items (loX), cListItem).Id
			If lst.GetItemCheckState (loX) = CheckState.Checked Then
				lsFlags = cGen.BitSet (lsFlags, liId)
			Else
				lsFlags = cGen.BitReset (lsFlags, liId)
			End If
		Next
		mo_CoInc.Flags = lsFlags
				
		' The object already holds the edits at this point, so when FlagCheck fails they remain in
		' memory but are not saved.
		If FlagCheck Then
			mo_CoInc.Save ()
			mi_Id = mo_CoInc.Id
			mb_DirtyForm = False
			Return True
		End If
		Return False
	End Function
	
	''' <summary>
	''' Builds a table of active deductions indexed by hook Id, then checks hooks 1 to 280 for two
	''' rules: primary and secondary may not both be set, and an add-on needs its primary or its
	''' secondary. At the first violation it shows a message, expands the advanced panel, focuses
	''' the list and returns False. It can also clear bits in mo_CoInc.Flags directly.
	''' </summary>
	Private Function FlagCheck() As Boolean
		Dim loCmd As OleDb.OleDbCommand
		Dim lo_Rd As OleDb.OleDbDataReader
		Dim loPri As DedCheckType()
		Dim loX As Integer
		Dim lbRc As Boolean
		Dim lsStr As String
		Dim lbPri As Boolean
		Dim lbSec As Boolean
		Dim liIdDed As Integer
		Dim liIdHook As Integer
		
		' Slots 0 to 280 make 281 entries indexed by IdHook; slot 0 is never scanned.
		Redim loPri (280)
		loCmd = New OleDb.OleDbCommand
		loCmd.Connection = go_Company.Connection
		loCmd.CommandText = "SELECT Id, IdHook, IsPaired, Title FROM aCoDed WHERE Status = " & cEnum.Status.Active
		
		lo_Rd = loCmd.ExecuteReader
		Do While lo_Rd.Read
			liIdDed = CType (lo_Rd ("Id"), Integer)
			liIdHook = CType (lo_Rd ("IdHook"), Integer)
			' Paired rows form a primary and a secondary under one hook. The row whose Id equals
			' its IdHook is the primary, and the other is the secondary. An unpaired row with a
			' different IdHook is an add-on to that hook. The table starts empty, so a slot filled by
			' an earlier row is kept.
			If CType (lo_Rd ("IsPaired"), Boolean) Then
				If liIdDed = liIdHook Then
					loPri (liIdHook).IdPri = liIdDed
					loPri (liIdHook).PriStatus = True
					loPri (liIdHook).PriTitle = CType (lo_Rd ("Title"), String)
				Else
					loPri (liIdHook).IdSec = liIdDed
					loPri (liIdHook).SecStatus = True
					loPri (liIdHook).SecTitle = CType (lo_Rd ("Title"), String)
				End If
			
			Else
				If liIdDed <> liIdHook Then
					loPri (liIdHook).IdAdd = liIdDed
					loPri (liIdHook).AddStatus = True
					loPri (liIdHook).AddTitle = CType (lo_Rd ("Title"), String)
				End If
			End If
		Loop
		lo_Rd.Close
		
		lbRc = True
		For loX = 1 To 280
			If loPri (loX).IdSec <> 0 And Not (loPri (loX).SecStatus) Then
				mo_CoInc.Flags = cGen.BitReset (mo_CoInc.Flags, loPri (loX).IdSec)
			
			ElseIf loPri (loX).IdPri <> 0 And Not (loPri (loX).PriStatus) Then
				mo_CoInc.Flags = cGen.BitReset (mo_CoInc.Flags, loPri (loX).IdPri)
				
			ElseIf loPri (loX).IdPri <> 0 And loPri (loX).IdSec <> 0 Then
				If cGen.BitCheck (mo_CoInc.Flags, loPri (loX).IdPri) And _
					cGen.BitCheck (mo_CoInc.Flags, loPri (loX).IdSec) Then
					
					lsStr = "This income is set to be subject to both '" & loPri (loX).PriTitle & "' and '" & loPri (loX).SecTitle & "'." & vbCrLf & vbCrLf
					lsStr = lsStr & "You can set it subject to one or the other, BUT NOT BOTH."
					MessageBox.Show (lsStr, "Invalid Tax Configuration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				
					btnAdvanced.Checked = True
					lst.Focus ()
					lbRc = False
					Exit For
				End If
			End If
			
			' Worked case: the add-on bit is set, a primary exists with its bit clear, and there
			' is no secondary. Then lbPri and lbSec are both True and the income is rejected. If
			' the primary bit were set, lbPri would be False and the income would pass.
			If loPri (loX).IdAdd <> 0 And loPri (loX).AddStatus Then
				If cGen.BitCheck (mo_CoInc.Flags, loPri (loX).IdAdd) Then
					If loPri (loX).IdPri = 0 Then
						lbPri = True
					ElseIf Not cGen.BitCheck (mo_CoInc.Flags, loPri (loX).IdPri) Then
						lbPri = True
					Else
						lbPri = False
					End If
					If loPri (loX).IdSec = 0 Then
						lbSec = True
					ElseIf Not cGen.BitCheck (mo_CoInc.Flags, loPri (loX).IdSec) Then
						lbSec = True
					Else
						lbSec = False
					End If
					If lbPri And lbSec Then
						lsStr = "This income is set to be subject to '" & loPri (loX).AddTitle & "'. " & vbcrlf & vbcrlf
						lsStr = lsStr & "For this to be valid it must also be subject to either '" & loPri (loX).PriTitle & "' or '" & loPri (loX).SecTitle & "'." & vbCrLf & vbCrLf
						lsStr = lsStr & "It cannot be set as subject to '" & loPri (loX).AddTitle & "' alone."
						MessageBox.Show (lsStr, "Invalid Tax Configuration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						btnAdvanced.Checked = True
						lst.Focus ()
						lbRc = False
						Exit For
					End If
				End If
			End If
		Next
		
		Return lbRc	
	End Function
	
	''' <summary>
	''' One slot per hook Id, recording its primary, secondary and add-on deduction Ids with their
	''' titles; an Id of 0 means that role is absent.
	''' </summary>
	Private Structure DedCheckType
		Dim IdPri As Integer
		Dim PriStatus As Boolean
		Dim PriTitle As String
		Dim IdAdd As Integer
		Dim AddStatus As Boolean
		Dim AddTitle As String
		Dim IdSec As Integer
		Dim SecStatus As Boolean
		Dim SecTitle As String
	End Structure
#End Region

#Region "Public Properties"	
    ''' <summary>
    ''' Holds the id captured at construction, or after the last successful Save.
    ''' </summary>
    Public ReadOnly Property Id() As Integer
        Get
            Return mi_Id
        End Get
    End Property
#End Region
	
End Class
