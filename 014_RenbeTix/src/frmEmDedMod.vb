' Lets a user view and change one employee's tax or deduction record (clsEmDed): its calculation
' method, rate or amount, the deduction it is based on, a cutoff, and its exemption flags. It can
' also copy chosen parts of that setup to every other employee holding the same company deduction.
' The constructor stores the record and the list of sibling records, then calls Display, which
' builds the calculation choices and the Other combo and ends by calling Fill to select the
' record's current values. Selecting a calculation runs cboCalculation_SelectedIndexChanged, which
' writes the choice to the record and reshapes the rate and Other fields, while chkAdvanced
' reveals the cutoff, apply and exemption controls. On OK, Save validates the entries, copies the
' controls back into the shared record and, when rdoAll is checked, loads and saves each matching
' aEmDed row; the dialog closes with OK only when Save returns True.
Imports RenbeTix.Support

Public Class frmEmDedMod
  Inherits System.Windows.Forms.Form

#Region " Class Fields "

  ''' <summary>
  ''' Set by the caller. Fill copies it into btnOK.Enabled, so when it is False the form only
  ''' displays the record and Save can never be reached.
  ''' </summary>
  Private mb_CanModify As Boolean
  ''' <summary>
  ''' The record being edited, held by reference to the caller's object. Values written here by the
  ''' calculation handler and by Save are therefore visible to the caller, and this form never calls
  ''' the record's own Save.
  ''' </summary>
  Private mo_EmDed As clsEmDed
  ''' <summary>
  ''' Records listed in the Other combo and the exemption list. The entry for mo_EmDed itself is
  ''' left out of the combo but not out of the list.
  ''' </summary>
  Private mo_EmDedAL As ArrayList

#End Region

  Friend Sub New(ByVal as_EmName As String, ByVal ao_EmDed As clsEmDed, ByVal ao_EmDedAL As ArrayList, _
  ByVal ab_CanModify As Boolean)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call.
    mb_CanModify = ab_CanModify
    ' Both fields must be set before Display runs, because Display reads the record and the list
    ' to build the combos.
    mo_EmDed = ao_EmDed
    mo_EmDedAL = ao_EmDedAL
    Me.txtEmployee.Text = as_EmName
    ' Display ends by calling Fill, so the form is fully loaded when the constructor returns.
    Me.Display()
  End Sub

#Region " Private Class Methods "

  Private Sub Display()
    Dim lo_EmDed As clsEmDed

    ' The form opens offset 100 pixels down and to the right of the main form.
    Me.Top = FMain.Top + 100
    Me.Left = FMain.Left + 100

    ' Compact size with the advanced controls hidden. chkAdvanced_CheckedChanged later switches
    ' between 560x200 and 560x460.
    Me.Size = New Size(430, 200)

    With Me.cboCalculation
      .DisplayMember = "Display"
      ' These eight calculations are offered for every record, whatever its anchor or the user.
      .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.RateOfGross), cEnum.DedCalculation.RateOfGross))
      .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.AfterTax), cEnum.DedCalculation.AfterTax))
      .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PctOfOther), cEnum.DedCalculation.PctOfOther))
      .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.Amount), cEnum.DedCalculation.Amount))
      .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.Factor), cEnum.DedCalculation.Factor))
      .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.Match), cEnum.DedCalculation.Match))
      .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.LocalResearch), cEnum.DedCalculation.LocalResearch))
      .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.AdjustBase), cEnum.DedCalculation.AdjustBase))

      ' For the listed anchors, the extra calculations are offered only to tech support users, and
      ' Hourly is never offered. For every other anchor they are always offered, together with
      ' Hourly.
      Select Case mo_EmDed.Anchor
        Case cEnum.DedAnchor.W4, cEnum.DedAnchor.W2, cEnum.DedAnchor.ColoradoW4, cEnum.DedAnchor.NYCityResidentW4, cEnum.DedAnchor.SDIPreTaxEmployeeRate, _
             cEnum.DedAnchor.SDIPreTaxEmployerRate, cEnum.DedAnchor.SDIPostTaxEmployeeRate, cEnum.DedAnchor.SDIPostTaxEmployerRate, cEnum.DedAnchor.ETTEmployeePeru, _
             cEnum.DedAnchor.ETTEmployerPeru, cEnum.DedAnchor.ETTEmployeePhilippines, cEnum.DedAnchor.ETTEmployerPhilippines, cEnum.DedAnchor.EESpouse, _
             cEnum.DedAnchor.SCDependents
          If go_Program.TechSupport Then
            .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PctOfTax), cEnum.DedCalculation.PctOfTax))
            .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.XRate), cEnum.DedCalculation.XRate))
            .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.FITW), cEnum.DedCalculation.FITW))
            .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PositiveGross), cEnum.DedCalculation.PositiveGross))
            .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.AdjustGross), cEnum.DedCalculation.AdjustGross))
            .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.VacationHours), cEnum.DedCalculation.VacationHours))
            .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.SickHours), cEnum.DedCalculation.SickHours))
          End If
        Case Else
          .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PctOfTax), cEnum.DedCalculation.PctOfTax))
          .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.XRate), cEnum.DedCalculation.XRate))
          .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.Hourly), cEnum.DedCalculation.Hourly))
          .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.FITW), cEnum.DedCalculation.FITW))
          .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PositiveGross), cEnum.DedCalculation.PositiveGross))
          .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.AdjustGross), cEnum.DedCalculation.AdjustGross))
          .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.VacationHours), cEnum.DedCalculation.VacationHours))
          .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.SickHours), cEnum.DedCalculation.SickHours))
      End Select
      ' Purchase-rate calculations appear when the CurrentIntegration feature is on or the user is
      ' tech support. Their rates are not typed here; the calculation handler shows where each one
      ' is set instead.
      If go_Program.Feature(cEnumB.ProgramFeature.CurrentIntegration) Or go_Program.TechSupport Then
        .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PurchaseRate), cEnum.DedCalculation.PurchaseRate))
        .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PurchaseRateMultiply), cEnum.DedCalculation.PurchaseRateMultiply))
        .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PurchaseRateDivide), cEnum.DedCalculation.PurchaseRateDivide))
        .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PurchaseRateAdd), cEnum.DedCalculation.PurchaseRateAdd))
        .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PurchaseRateSubtract), cEnum.DedCalculation.PurchaseRateSubtract))
        .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PurchaseRateSubtractDivide), cEnum.DedCalculation.PurchaseRateSubtractDivide))
        .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.PurchaseRateAddDivide), cEnum.DedCalculation.PurchaseRateAddDivide))
        .Items.Add(New cListItem(cGenB.DedCalculationAsString(cEnum.DedCalculation.RateTimesGrossSubtractPurchaseRate), cEnum.DedCalculation.RateTimesGrossSubtractPurchaseRate))
      End If
    End With

    'Setup the window according to whether this record is a tax or deduction.
    If mo_EmDed.TaxDed = cEnum.TaxDed.Tax Then
      'This is a tax.  Make sure all the window labels are worded appropriately.
      Me.Text = " Modify Tax"
      Me.lblTitle.Text = "Tax:"

      'If we are not a tech then the group box does not apply any more so get rid of it.
      If Not go_Program.TechSupport Then
        ' For a tax shown to a non-tech user, chkAdvanced_CheckedChanged never shows grpCutoff, so
        ' grpApply is moved into its place.
        Me.grpApply.Location = Me.grpCutoff.Location
      End If
    Else
      'This is a deduction.  Make sure all the window labels are worded appropriately.
      Me.Text = " Modify Deduction"
      Me.lblTitle.Text = "Deduction:"
    End If

    Me.txtTitle.Text = mo_EmDed.Title

    'Load the Other combo up.
    With Me.cboOther
      .DisplayMember = "Display"
      For Each lo_EmDed In mo_EmDedAL
        ' The record's own company deduction is skipped, so a PctOfOther basis can never point at
        ' itself. Each item's Id is an IdCoDed, which Save stores in Basis.
        If lo_EmDed.IdCoDed <> mo_EmDed.IdCoDed Then
          .Items.Add(New cListItem(lo_EmDed.Title, lo_EmDed.IdCoDed))
        End If
      Next lo_EmDed
    End With

    ' Fill must run after the combos are populated, because it selects items by matching their
    ' Ids.
    Me.Fill()


  End Sub

  Private Sub Fill()
    Dim li_Index As Integer
    Dim lo_EmDed As clsEmDed

    ' OK is the only path to Save, so this line alone decides whether the dialog can change
    ' anything.
    Me.btnOK.Enabled = mb_CanModify

    'calculation
    For li_Index = 0 To cboCalculation.Items.Count - 1
      ' Setting SelectedIndex here raises cboCalculation_SelectedIndexChanged, which lays out the
      ' rate and Other fields from the record, so no separate layout call is needed.
      If (CType(cboCalculation.Items.Item(li_Index), cListItem)).Id = mo_EmDed.Calculation Then
        cboCalculation.SelectedIndex = li_Index
        Exit For
      End If
    Next

    'Just in case we do not have this item in the list.  
    ' This happens when we are trying to display a predefined item in the Plan System that they do not have access to.
    If cboCalculation.SelectedIndex = -1 Then
      ' A calculation missing from the offered choices is appended so the record's value is still
      ' shown and selected. Examples are PctOfYTD or PctOfQTD, which Display never adds, or a
      ' choice filtered out by anchor or feature.
      cboCalculation.Items.Add(New cListItem(cGenB.DedCalculationAsString(mo_EmDed.Calculation), mo_EmDed.Calculation))
      cboCalculation.SelectedIndex = cboCalculation.Items.Count - 1
    End If

    For li_Index = 0 To Me.cboOther.Items.Count - 1
      ' For PctOfOther, Basis holds the IdCoDed of the base deduction. When Basis matches no
      ' listed Id, the combo stays at -1, and Save then rejects PctOfOther until a deduction is
      ' chosen.
      If CType(Me.cboOther.Items.Item(li_Index), cListItem).Id = mo_EmDed.Basis Then
        Me.cboOther.SelectedIndex = li_Index
        Exit For
      End If
    Next

    Me.chkCutoff.Checked = mo_EmDed.UseCutoff
    ' Shown with two decimals. Save reads it back and stores 0 when the text is not numeric.
    Me.txtCutoff.Text = Format(mo_EmDed.Cutoff, "0.00")
    Me.chkCarryForward.Checked = mo_EmDed.CarryForward

    'ineligible list
    With Me.lst
      .DisplayMember = "Display"
      For Each lo_EmDed In mo_EmDedAL
        ' Only active deductions are listed. Inactive ones keep whatever they already hold in
        ' Flags, because Save only touches positions for listed items.
        If lo_EmDed.Status = cEnum.Status.Active Then
          ' Each item is checked when cGen.BitCheck reports the position for its IdCoDed set in
          ' the Flags string. Save writes the same positions back from the check states.
          If cGen.BitCheck(mo_EmDed.Flags, lo_EmDed.IdCoDed) Then
            .Items.Add(New cListItem(lo_EmDed.Title, lo_EmDed.IdCoDed), True)
          Else
            .Items.Add(New cListItem(lo_EmDed.Title, lo_EmDed.IdCoDed), False)
          End If
        End If
      Next lo_EmDed
    End With

  End Sub

  ''' <summary>
  ''' Runs when Fill selects the record's calculation and again whenever the user picks another one.
  ''' It stores the choice on the record straight away. It then shows the rate box in one of four
  ''' ways: as an editable rate, an editable amount, a read-only notice, or hidden. The Other combo
  ''' is shown only for PctOfOther.
  ''' </summary>
  Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles cboCalculation.SelectedIndexChanged
    'Store the selected calculation.
    mo_EmDed.Calculation = CType(CType(Me.cboCalculation.SelectedItem, cListItem).Id, cEnum.DedCalculation)
    'Show the proper labels and data entry fields.
    Select Case mo_EmDed.Calculation
      'Calculations that require something in the rate position.
      Case cEnum.DedCalculation.Factor, cEnum.DedCalculation.RateOfGross, cEnum.DedCalculation.AfterTax, cEnum.DedCalculation.Match, _
           cEnum.DedCalculation.PctOfYTD, cEnum.DedCalculation.PctOfQTD
        Me.lblRate.Text = "Rate:"
        Me.lblRate.Visible = True
        Me.txtRate.Visible = True
        Me.txtRate.ReadOnly = False
        Me.txtRate.Enabled = True
        Me.txtRate.TabStop = True
        Me.txtRate.Width = 52
        ' A rate whose magnitude is under 0.000001 is reset to 0 on the record itself, not just in
        ' the text; for example, 0.0000004 becomes 0.
        If Math.Abs(mo_EmDed.Rate) < CDec(0.000001) Then
          mo_EmDed.Rate = 0
        End If
        ' The "0.00####" format shows two to six decimals; for example, 0.075 shows as 0.075 and 5
        ' shows as 5.00.
        Me.txtRate.Text = Format(mo_EmDed.Rate, "0.00####")
        'Make sure nothing gets in the Other comobobox.
        Me.lblOther.Visible = False
        Me.cboOther.Visible = False
      Case cEnum.DedCalculation.PctOfOther
        'Only pctOfOther requires the option to enter both a rate and something in the other combobox.
        Me.lblRate.Text = "Rate:"
        Me.lblRate.Visible = True
        Me.txtRate.Visible = True
        Me.txtRate.ReadOnly = False
        Me.txtRate.Enabled = True
        Me.txtRate.TabStop = True
        Me.txtRate.Width = 52
        If Math.Abs(mo_EmDed.Rate) < CDec(0.000001) Then
          mo_EmDed.Rate = 0
        End If
        Me.txtRate.Text = Format(mo_EmDed.Rate, "0.00####")
        Me.lblOther.Visible = True
        Me.cboOther.Visible = True
        ' Widened to 560 to make room for the Other combo. No other case narrows the form back.
        Me.Width = 560
      Case cEnum.DedCalculation.LocalResearch, cEnum.DedCalculation.Percent, cEnum.DedCalculation.Amount
        Me.lblRate.Text = "Amount:"
        Me.lblRate.Visible = True
        Me.txtRate.ReadOnly = False
        Me.txtRate.Enabled = True
        Me.txtRate.TabStop = True
        Me.txtRate.Visible = True
        Me.txtRate.Width = 52
        ' For these calculations the box shows Basis, not Rate. Save's Case Else writes the
        ' entered amount back into Basis.
        Me.txtRate.Text = Format(mo_EmDed.Basis, "0.00")
        'Make sure nothing gets in the Other comobobox.
        Me.lblOther.Visible = False
        Me.cboOther.Visible = False
      Case cEnum.DedCalculation.PurchaseRate, cEnum.DedCalculation.PurchaseRateSubtract
        Me.lblRate.Text = "Rate:"
        Me.lblRate.Visible = True
        ' Purchase-rate calculations take no rate here: the box is read-only, skipped by Tab, and
        ' widened to show where the rate is set. Save stores Rate and Basis as 0 for all of them.
        Me.txtRate.ReadOnly = True
        Me.txtRate.Enabled = True
        Me.txtRate.TabStop = False
        Me.txtRate.Width = 196
        Me.txtRate.Visible = True
        Me.txtRate.Text = "Set in Department Setup"
        'Make sure nothing gets in the Other comobobox.
        Me.lblOther.Visible = False
        Me.cboOther.Visible = False
      Case cEnum.DedCalculation.PurchaseRateMultiply, cEnum.DedCalculation.PurchaseRateSubtractDivide
        Me.lblRate.Text = "Rate:"
        Me.lblRate.Visible = True
        Me.txtRate.ReadOnly = True
        Me.txtRate.Enabled = True
        Me.txtRate.TabStop = False
        Me.txtRate.Width = 196
        Me.txtRate.Visible = True
        Me.txtRate.Text = "Set in Job Code Setup"
        'Make sure nothing gets in the Other comobobox.
        Me.lblOther.Visible = False
        Me.cboOther.Visible = False
      Case cEnum.DedCalculation.PurchaseRateDivide, cEnum.DedCalculation.PurchaseRateAddDivide
        Me.lblRate.Text = "Rate:"
        Me.lblRate.Visible = True
        Me.txtRate.ReadOnly = True
        Me.txtRate.Enabled = True
        Me.txtRate.TabStop = False
        Me.txtRate.Width = 196
        Me.txtRate.Visible = True
        Me.txtRate.Text = "Set in Job Class Setup"
        'Make sure nothing gets in the Other comobobox.
        Me.lblOther.Visible = False
        Me.cboOther.Visible = False
      Case cEnum.DedCalculation.PurchaseRateAdd, cEnum.DedCalculation.RateTimesGrossSubtractPurchaseRate
        Me.lblRate.Text = "Rate:"
        Me.lblRate.Visible = True
        Me.txtRate.ReadOnly = True
        Me.txtRate.Enabled = True
        Me.txtRate.TabStop = False
        Me.txtRate.Width = 196
        Me.txtRate.Visible = True
        Me.txtRate.Text = "Set in Job Category Setup"
        'Make sure nothing gets in the Other comobobox.
        Me.lblOther.Visible = False
        Me.cboOther.Visible = False
      ' Calculations not named above take no rate or basis entry on this form.
      Case Else
        'Hide all the stuff above.
        Me.lblRate.Visible = False
        Me.txtRate.Visible = False

        'Make sure nothing gets in the Other combobox.
        Me.lblOther.Visible = False
        Me.cboOther.Visible = False
    End Select

    ' For the listed anchors, named or given by number, only tech support users may change the
    ' calculation, rate, cutoff, apply options, exemptions and Other; everyone else sees these
    ' greyed out. This runs after every calculation change, so it overrides the Enabled settings
    ' made above.
    Select Case mo_EmDed.Anchor
      Case cEnum.DedAnchor.W4Total, cEnum.DedAnchor.NJWorkforce, cEnum.DedAnchor.NJUCSplit, cEnum.DedAnchor.NYCityBusEmployees, cEnum.DedAnchor.NYStateEIFSplitEMP, _
           cEnum.DedAnchor.InsurancePBTStructure, cEnum.DedAnchor.NHCostEmployer, cEnum.DedAnchor.NHCostEmployee, cEnum.DedAnchor.IARetirement, cEnum.DedAnchor.AKLaborJob, _
           cEnum.DedAnchor.NYStateEIFSplitER, cEnum.DedAnchor.InsurancePBTEmployer, cEnum.DedAnchor.IARetirementEmployer, _
           130, 141, 140, 200, 210, 211, 212, 290, 291, 330, 360, 410, 425, 426, 421, 422, 420, 423, 424, 400, _
           440, 441, 443, 442, 445, 447, 446, 470, 471, 472, 473, 474, 480, 492, 490, 491, 500, 501, 502, 510, 520, 530, 593
        'Not exactly sure why this item is here.
        Me.lblCalculation.Enabled = go_Program.TechSupport
        Me.cboCalculation.Enabled = go_Program.TechSupport
        Me.lblRate.Enabled = go_Program.TechSupport
        Me.txtRate.Enabled = go_Program.TechSupport
        Me.grpApply.Enabled = go_Program.TechSupport
        Me.grpCutoff.Enabled = go_Program.TechSupport
        Me.lblExempt.Enabled = go_Program.TechSupport
        Me.lst.Enabled = go_Program.TechSupport
        Me.lblOther.Enabled = go_Program.TechSupport
        Me.cboOther.Enabled = go_Program.TechSupport
    End Select

  End Sub

  Private Sub chkAdvanced_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles chkAdvanced.CheckedChanged
    ' Advanced enlarges the form to 560x460 and shows the apply and exemption controls, plus the
    ' cutoff group except for a non-tech tax. Collapsing hides them again, but hidden controls
    ' keep their values and Save still reads them.
    If Me.chkAdvanced.Checked = True Then
      chkAdvanced.Text = "Advanced <<"
      Me.grpApply.Visible = True
      If mo_EmDed.TaxDed = cEnum.TaxDed.Tax Then
        If go_Program.TechSupport Then
          ' Tech users editing a tax see the cutoff group as an employee-level wage base. Carry
          ' forward is cleared and hidden, so Save stores CarryForward as False.
          Me.grpCutoff.Text = "Wagebase:"
          Me.chkCutoff.Text = "Use an employee level wage base:"
          Me.chkCarryForward.Checked = False
          Me.chkCarryForward.Visible = False
          Me.grpCutoff.Visible = True
        Else
          ' Non-tech users never see the cutoff for a tax, which is why Display moved grpApply
          ' into this group's place.
          Me.grpCutoff.Visible = False
        End If
      Else
        Me.grpCutoff.Visible = True
      End If
      Me.lblExempt.Visible = True
      Me.lst.Visible = True
      Me.Size = New Size(560, 460)
    Else
      chkAdvanced.Text = "Advanced >>"
      Me.grpCutoff.Visible = False
      Me.grpApply.Visible = False
      Me.lblExempt.Visible = False
      Me.lst.Visible = False
      Me.Size = New Size(560, 200)
    End If
  End Sub

#End Region

  Private Sub chkCutoff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCutoff.CheckedChanged
    ' The cutoff amount and carry forward can be edited only while the cutoff is in use. Save
    ' still stores their values when it is not.
    Me.lblCutoff.Enabled = Me.chkCutoff.Checked
    Me.txtCutoff.Enabled = Me.chkCutoff.Checked
    Me.chkCarryForward.Enabled = Me.chkCutoff.Checked
  End Sub

  Private Sub rdoAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged
    ' These four boxes choose which parts Save copies to other employees, and Save looks at them
    ' only when rdoAll is checked.
    Me.chkAllCalculation.Enabled = Me.rdoAll.Checked
    Me.chkAllRate.Enabled = Me.rdoAll.Checked
    Me.chkAllConfiguration.Enabled = Me.rdoAll.Checked
    Me.chkAllCutoff.Enabled = Me.rdoAll.Checked
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' The dialog closes with OK only after Save succeeds; on failure the form stays open for
    ' correction.
    If Me.Save Then
      Me.DialogResult = DialogResult.OK
      Me.Close()
    End If
  End Sub

  ''' <summary>
  ''' Returns False and keeps the form open when validation fails. Fields are copied into mo_EmDed
  ''' as the method goes, so a late failure such as the AfterTax check still leaves the earlier
  ''' fields changed on the record. Only the other employees' records are saved here.
  ''' </summary>
  Private Function Save() As Boolean

    'Get the calculation.
    mo_EmDed.Calculation = CType(CType(Me.cboCalculation.SelectedItem, cListItem).Id, cEnum.DedCalculation)

    ' PctOfOther needs a base deduction. This check runs before anything except Calculation is
    ' written to the record.
    If mo_EmDed.Calculation = cEnum.DedCalculation.PctOfOther AndAlso Me.cboOther.SelectedIndex = -1 Then
      MessageBox.Show("If this deduction is to be calculated as a percentage of another deduction then you must specify which deduction it is to be base on.", _
      "Invalid Setup", MessageBoxButtons.OK, MessageBoxIcon.Warning)

      Return False

    Else

      'Get the Rate, Cutoff & Carry Forward.
      '   If any of the following calculations are present then we have to have a rate. 
      Select Case mo_EmDed.Calculation
        Case cEnum.DedCalculation.Factor, cEnum.DedCalculation.RateOfGross, cEnum.DedCalculation.AfterTax, cEnum.DedCalculation.Match
          Dim ls_Error As String

          'This value should be numeric.
          ls_Error = Me.txtRate.Text
          ' IsNumeric guards the CDec conversion below, which would throw on non-numeric text.
          If Not IsNumeric(ls_Error) Then
            'Not numeric.  This should not happen because we are not allowing any characters other than numbers.
            Me.erp.SetError(txtRate, "Invalid Entry")
            ls_Error = "Please enter a simple numeric value for the rate.  Do not include percent signs, commas, " & _
            "or the dollar sign."
            MessageBox.Show(ls_Error, "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtRate.Focus()
            Return False
          End If
          mo_EmDed.Rate = CDec(ls_Error)
        Case cEnum.DedCalculation.PctOfTax
          ' PctOfTax stores no rate, and Basis is left as it was.
          mo_EmDed.Rate = 0
        Case cEnum.DedCalculation.PctOfOther
          'This value should be numeric.
          Dim ls_Error As String
          ls_Error = Me.txtRate.Text
          'This value should be numeric.
          If Not IsNumeric(ls_Error) Then
            'Not numeric.  This should not happen because we are not allowing any characters other than numbers.
            Me.erp.SetError(txtRate, "Invalid Entry")
            ls_Error = "Please enter a simple numeric value for the rate.  Do not include percent signs, commas, " & _
            "or the dollar sign."
            MessageBox.Show(ls_Error, "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtRate.Focus()
            Return False
          End If
          mo_EmDed.Rate = CDec(Me.txtRate.Text)
          ' Stores the chosen base deduction's IdCoDed; the check at the top guarantees a
          ' selection exists.
          mo_EmDed.Basis = CType(Me.cboOther.SelectedItem, cListItem).Id
        Case cEnum.DedCalculation.PurchaseRate, cEnum.DedCalculation.PurchaseRateMultiply, cEnum.DedCalculation.PurchaseRateDivide, cEnum.DedCalculation.PurchaseRateAdd, _
             cEnum.DedCalculation.PurchaseRateSubtract, cEnum.DedCalculation.PurchaseRateSubtractDivide, cEnum.DedCalculation.PurchaseRateAddDivide, cEnum.DedCalculation.RateTimesGrossSubtractPurchaseRate
          ' Purchase-rate calculations, like AdjustBase below, keep neither a rate nor a basis on
          ' the employee record, so both are zeroed.
          mo_EmDed.Rate = 0
          mo_EmDed.Basis = 0
        Case cEnum.DedCalculation.AdjustBase
          mo_EmDed.Rate = 0
          mo_EmDed.Basis = 0
        Case cEnum.DedCalculation.PctOfQTD, cEnum.DedCalculation.PctOfYTD
          ' PctOfQTD and PctOfYTD treat a missing or non-numeric rate as 0 without showing an
          ' error.
          If IsNumeric(Me.txtRate.Text) Then
            mo_EmDed.Rate = CDec(Me.txtRate.Text)
          Else
            mo_EmDed.Rate = 0
          End If
          mo_EmDed.Basis = 0
        ' The remaining calculations, including Amount, keep their figure in Basis, and Rate is
        ' left unchanged. Non-numeric text gives a Basis of 0.
        Case Else
          'Make sure that they have entered something that is numeric.
          If IsNumeric(Me.txtRate.Text) Then
            mo_EmDed.Basis = CDec(Me.txtRate.Text)
          Else
            mo_EmDed.Basis = 0
          End If
      End Select

      'Get whether to use a cutoff and what the cutoff amount is.
      mo_EmDed.UseCutoff = Me.chkCutoff.Checked
      ' A blank or non-numeric cutoff is stored as 0 rather than rejected.
      If IsNumeric(Me.txtCutoff.Text) Then
        mo_EmDed.Cutoff = CDec(Me.txtCutoff.Text)
      Else
        mo_EmDed.Cutoff = 0
      End If
      mo_EmDed.CarryForward = Me.chkCarryForward.Checked

      'Get the information from the Eligible CheckBox list.
      Dim lc_Flags As String
      Dim li_IdCoDed As Integer
      Dim li_Index As Integer

      'Get the flags.
      lc_Flags = mo_EmDed.Flags
      ' lc_Flags starts from the record's existing flags, so positions for unlisted deductions are
      ' kept. Each listed item then sets or clears the position for its IdCoDed according to its
      ' check state.
      For li_Index = 0 To Me.lst.Items.Count - 1
        li_IdCoDed = (CType(Me.lst.Items.Item(li_Index), cListItem)).Id
        If Me.lst.GetItemCheckState(li_Index) = CheckState.Checked Then
          lc_Flags = cGen.BitSet(lc_Flags, li_IdCoDed)
        Else
          lc_Flags = cGen.BitReset(lc_Flags, li_IdCoDed)
        End If
      Next

      mo_EmDed.Flags = lc_Flags


      ' AfterTax is accepted only when Flags equals exactly seventy "0" characters; the message
      ' treats anything else as an exemption being marked. Because the fields above are already
      ' written, returning here leaves mo_EmDed updated but skips the copy to other employees.
      If mo_EmDed.Calculation = cEnum.DedCalculation.AfterTax AndAlso Not mo_EmDed.Flags = New String(CChar("0"), 70) Then
        MessageBox.Show("You cannot mark this item as exempt from any tax or deduction and use the Percent after Tax " & _
            "calculation method.", "Invalid Calculation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
      End If

      'Update the other employee records if they have selected that all employees are to be changed.
      If Me.rdoAll.Checked Then
        ' Applies the chosen parts of this setup to every other employee who has the same company
        ' deduction.
        Dim lc_SQL As String
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Da As OleDb.OleDbDataAdapter
        Dim lo_Dt As DataTable
        Dim lo_Dr As DataRow

        Cursor.Current = Cursors.WaitCursor

        'Get the data.
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' OleDb binds ? markers by position, so the parameters must be added in this order; their
        ' names play no part in matching.
        lc_SQL = "SELECT Id FROM aEmDed WHERE IdCoDed = ? AND IdEm <> ?"
        lo_Cmd.CommandText = lc_SQL
        lo_Cmd.Parameters.AddWithValue("@IdCoDed", mo_EmDed.IdCoDed)
        lo_Cmd.Parameters.AddWithValue("@IdEm", mo_EmDed.IdEm)
        lo_Da = New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd

        lo_Dt = New DataTable
        lo_Da.Fill(lo_Dt)

        For Each lo_Dr In lo_Dt.Rows
          ' Each matching row is opened as its own clsEmDed by Id. Only the parts whose boxes are
          ' checked are overwritten before it is saved.
          Dim lo_EmDed As New clsEmDed(CType(lo_Dr("Id"), Integer))

          If Me.chkAllCalculation.Checked Then
            ' When PctOfOther is copied, its base deduction in Basis goes with it, since that
            ' calculation needs one.
            lo_EmDed.Calculation = mo_EmDed.Calculation

            'Update the basis if we have to.
            If mo_EmDed.Calculation = cEnum.DedCalculation.PctOfOther Then
              lo_EmDed.Basis = mo_EmDed.Basis
            End If
          End If
          'Change the rate and basis if we have to.
          If Me.chkAllRate.Checked Then
            lo_EmDed.Rate = mo_EmDed.Rate
            ' Rate and Basis are copied together because, depending on the calculation, the
            ' entered figure lives in one or the other.
            lo_EmDed.Basis = mo_EmDed.Basis
          End If
          'Change the flags if we have to.
          If Me.chkAllConfiguration.Checked Then
            lo_EmDed.Flags = mo_EmDed.Flags
          End If
          'Changet he cutoff information if we hvae to.
          If Me.chkAllCutoff.Checked Then
            lo_EmDed.UseCutoff = mo_EmDed.UseCutoff
            lo_EmDed.Cutoff = mo_EmDed.Cutoff
            lo_EmDed.CarryForward = mo_EmDed.CarryForward
          End If

          'Save the record to the database.
          lo_EmDed.Save()
        Next lo_Dr
      End If
      ' Restores the normal pointer after the batch. The validation paths above return before the
      ' wait cursor is set.
      Cursor.Current = Cursors.Default

      Return True

    End If

  End Function

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles btnCancel.Click
    ' Closes without calling Save. For a modally shown form, DialogResult is then Cancel, so a
    ' caller testing for OK can tell the edit was abandoned.
    Me.Close()
  End Sub

#Region " Form Help "

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    Me.ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
  Handles MyBase.HelpRequested
    ' Marks F1 as handled so the default help handling does not also run; ShowHelp picks the
    ' topic.
    hlpevent.Handled = True
    Me.ShowHelp()
  End Sub

  Private Sub ShowHelp()

    ' Tax and Deduction records get separate help topics; any other TaxDed value shows no help.
    Select Case mo_EmDed.TaxDed
      Case cEnum.TaxDed.Tax
        cGenB.ShowHelpTopic(FMain, "EmTaxMod")
      Case cEnum.TaxDed.Deduction
        cGenB.ShowHelpTopic(FMain, "EmDedMod")
    End Select

  End Sub

#End Region

  Private Sub txtRate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRate.TextChanged
    ' Clears the error that Save set on the rate box as soon as the user edits the text.
    Me.erp.SetError(Me.txtRate, "")
  End Sub
End Class
