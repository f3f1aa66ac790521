' Loads one pay record (mo_Py) into an edit form's income, leave and deduction grids, shows
' per-record and year-to-date totals, and copies the edited values back when saving. FillGrids
' builds the rows and sets which cells can be edited, then calls FillData, which writes amounts
' into those rows by position and sums the totals. FillData therefore depends on FillGrids having
' added rows in the same order and with the same filters. Save runs a series of confirmation
' checks and then writes the record. The navigation methods step through mo_ToPayAL by
' mi_ToPayIndex, saving first and reacting to the PayrollSequence value that Fill returns.
#Region " Imports "

Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB

#End Region

Imports System.Drawing.Printing

#Region " frmPyMod "

Partial Public Class frmPyMod

  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Rebuilds the three grids from scratch and must run before FillData, because FillData only
  ''' writes into rows that already exist. Column 1 holds quantity or hours, column 2 the rate and
  ''' column 3 the amount. Which of these the user may edit depends on each item's calculation type.
  ''' mb_CalcOK is set only at the very end.
  ''' </summary>
  Private Sub FillGrids()

    Dim lc_Ded As clsPyDed
    Dim lc_Inc As clsPyInc
    Dim lc_Lv As clsPyLv
    Dim li_A As Integer

    PGeneral.SetRequiredColors(Me)

    txtId.Text = mo_Py.Id

    grpTech.Visible = go_Program.TechSupport

    txtPayDate.Text = Format(mo_Py.PayDate, go_Company.DateFormat)

    txtFrequency.Text = FrequencyAsString(mo_Py.Frequency)

    ' The counter starts at -1 so the first item lands in row 0, and Rows = li_A + 1 keeps the
    ' grid exactly as long as the rows added so far. For example, after the third income item li_A
    ' is 2 and Rows is 3.
    li_A = -1
    grdInc.Clear()
    For Each lc_Inc In mo_Py.IncAL

      li_A = li_A + 1
      grdInc.Rows = li_A + 1
      grdInc.Row(li_A).Cell(0).Text = lc_Inc.Title

      ' Hour and annual rows let the user type a quantity and tab on. Piece and unit rows stop
      ' after the quantity. Flat and cost rows show only a read-only amount. Reported rows make
      ' the amount typeable. Salary rows allow both hours and amount.
      Select Case lc_Inc.Calculation
        Case IncCalculation.Hour, IncCalculation.Annual
          grdInc.Row(li_A).Cell(1).EditStatus = EditStatus.Normal
          grdInc.Row(li_A).Cell(1).KeyAction = KeyAction.Tab

          grdInc.Row(li_A).Cell(2).EditStatus = EditStatus.ViewOnly
          grdInc.Row(li_A).Cell(2).KeyAction = KeyAction.Stop

          grdInc.Row(li_A).Cell(3).EditStatus = EditStatus.None
          grdInc.Row(li_A).Cell(3).KeyAction = KeyAction.None

        Case IncCalculation.Piece, IncCalculation.Unit
          grdInc.Row(li_A).Cell(1).EditStatus = EditStatus.Normal
          grdInc.Row(li_A).Cell(1).KeyAction = KeyAction.Stop

          grdInc.Row(li_A).Cell(2).EditStatus = EditStatus.ViewOnly
          grdInc.Row(li_A).Cell(2).KeyAction = KeyAction.Stop

          grdInc.Row(li_A).Cell(3).EditStatus = EditStatus.None
          grdInc.Row(li_A).Cell(3).KeyAction = KeyAction.None

        Case IncCalculation.Flat, IncCalculation.Cost
          grdInc.Row(li_A).Cell(1).EditStatus = EditStatus.None
          grdInc.Row(li_A).Cell(1).KeyAction = KeyAction.None

          grdInc.Row(li_A).Cell(2).EditStatus = EditStatus.None
          grdInc.Row(li_A).Cell(2).KeyAction = KeyAction.None

          grdInc.Row(li_A).Cell(3).EditStatus = EditStatus.ViewOnly
          grdInc.Row(li_A).Cell(3).KeyAction = KeyAction.Stop

        Case IncCalculation.Reported
          grdInc.Row(li_A).Cell(1).EditStatus = EditStatus.None
          grdInc.Row(li_A).Cell(1).KeyAction = KeyAction.None

          grdInc.Row(li_A).Cell(2).EditStatus = EditStatus.None
          grdInc.Row(li_A).Cell(2).KeyAction = KeyAction.None

          grdInc.Row(li_A).Cell(3).EditStatus = EditStatus.Normal
          grdInc.Row(li_A).Cell(3).KeyAction = KeyAction.Stop

        Case IncCalculation.Salary
          grdInc.Row(li_A).Cell(1).EditStatus = EditStatus.Normal
          grdInc.Row(li_A).Cell(1).KeyAction = KeyAction.Tab

          grdInc.Row(li_A).Cell(2).EditStatus = EditStatus.None
          grdInc.Row(li_A).Cell(2).KeyAction = KeyAction.None

          grdInc.Row(li_A).Cell(3).EditStatus = EditStatus.Normal
          grdInc.Row(li_A).Cell(3).KeyAction = KeyAction.Stop
      End Select

      grdInc.Row(li_A).Cell(4).Text = lc_Inc.Index
    Next

    ' The Add row comes after every item row, so FillData's index walk over IncAL never reaches
    ' it. All of its cells are uneditable, and only the button in column 0 acts.
    If mb_AddInc And mb_AddIncOK Then
      li_A = li_A + 1
      grdInc.Rows = li_A + 1
      grdInc.Row(li_A).Cell(0).EditStatus = cEnumB.EditStatus.None
      grdInc.Row(li_A).Cell(1).EditStatus = cEnumB.EditStatus.None
      grdInc.Row(li_A).Cell(2).EditStatus = cEnumB.EditStatus.None
      grdInc.Row(li_A).Cell(3).EditStatus = cEnumB.EditStatus.None
      grdInc.ShowButton(li_A, 0, "Add")
    End If

    li_A = -1
    grdLv.Clear()
    ' With no leave entries the leave grid and lnkLeave are disabled and no Add row is added. With
    ' entries, an Add row is always appended after them.
    If mo_Py.LvAL.Count > 0 Then
      For Each lc_Lv In mo_Py.LvAL

        li_A = li_A + 1
        grdLv.Rows = li_A + 1
        grdLv.Row(li_A).Cell(0).Text = lc_Lv.Title

        ' Earned rows show plain text. Used rows also get an Edit button in column 1 and a button
        ' flag on the amount cell.
        Select Case lc_Lv.UseEarn
          Case LvUseEarn.Earn
            grdLv.Row(li_A).Cell(1).Text = "Earned"

          Case LvUseEarn.Used
            grdLv.Row(li_A).Cell(1).Text = "Used"
            grdLv.ShowButton(li_A, 1, "Edit")

            grdLv.Row(li_A).Cell(2).ShowButton = True
        End Select

        grdLv.Row(li_A).Cell(2).Text = Format(lc_Lv.Amount, "0.00####")

        ' Amounts can be typed in after-the-fact mode; otherwise they are view-only.
        If mb_AfterTheFactFlag Then
          grdLv.Row(li_A).Cell(2).EditStatus = cEnumB.EditStatus.Normal
        Else
          grdLv.Row(li_A).Cell(2).EditStatus = cEnumB.EditStatus.ViewOnly
        End If

        grdLv.Row(li_A).Cell(3).Text = lc_Lv.Index
      Next

      li_A = li_A + 1
      grdLv.Rows = li_A + 1
      grdLv.Row(li_A).Cell(0).EditStatus = cEnumB.EditStatus.None
      grdLv.Row(li_A).Cell(1).EditStatus = cEnumB.EditStatus.None
      grdLv.Row(li_A).Cell(2).EditStatus = cEnumB.EditStatus.None
      grdLv.Row(li_A).Cell(3).EditStatus = cEnumB.EditStatus.None
      grdLv.ShowButton(li_A, 0, "Add")

      grdLv.Enabled = True
      lnkLeave.Enabled = True
    Else
      grdLv.Enabled = False
      lnkLeave.Enabled = False
    End If

    li_A = -1
    grdDed.Clear()
    For Each lc_Ded In mo_Py.DedAL
      ' Shows every employee-paid item plus any item marked TaxDed.Company. FillData's filter has
      ' to advance its row counter for exactly these items, in this order, or values land in the
      ' wrong rows.
      If lc_Ded.Payer = DedPayer.Employee Or lc_Ded.TaxDed = TaxDed.Company Then
        li_A = li_A + 1
        grdDed.Rows = li_A + 1
        grdDed.Row(li_A).Cell(0).Text = lc_Ded.Title
        grdDed.Row(li_A).Cell(1).Text = Format(lc_Ded.Amount, "0.00")

        ' In after-the-fact mode every amount is editable. Otherwise only items with the Reported
        ' calculation are.
        If mb_AfterTheFactFlag Then
          grdDed.Row(li_A).Cell(1).EditStatus = cEnumB.EditStatus.Normal
        Else
          Select Case lc_Ded.Calculation
            Case DedCalculation.Reported
              grdDed.Row(li_A).Cell(1).EditStatus = cEnumB.EditStatus.Normal
            Case Else
              grdDed.Row(li_A).Cell(1).EditStatus = cEnumB.EditStatus.ViewOnly
          End Select
        End If

        grdDed.Row(li_A).Cell(2).Text = lc_Ded.Index
      End If
    Next

    ' One Add row serves both taxes and deductions, so either permission adds it.
    If mb_AddTax Or mb_AddDed Then
      li_A = li_A + 1
      grdDed.Rows = li_A + 1
      grdDed.Row(li_A).Cell(0).EditStatus = cEnumB.EditStatus.None
      grdDed.Row(li_A).Cell(1).EditStatus = cEnumB.EditStatus.None
      grdDed.ShowButton(li_A, 0, "Add")
    End If

    FillData()

    grdInc.EnterAtBottom = False
    grdLv.EnterAtBottom = False
    grdDed.EnterAtBottom = False

    ' Initial focus goes to the job-costing button for pay-by-job records, and to the top of the
    ' income grid otherwise.
    If mo_Py.PayByJob = True Then
      btnJobCosting.Focus()
    Else
      grdInc.SetTop()
    End If

    mb_CalcOK = True

  End Sub

  ''' <summary>
  ''' Walks IncAL, LvAL and DedAL in the same order FillGrids used and overwrites the display cells
  ''' of existing rows. While doing so it sums this record's hours, pieces, leave, taxes, deductions
  ''' and company amounts. Each summary label then shows this record's value, plus the prior
  ''' year-to-date total held in the mc_Total fields for the YTD labels.
  ''' </summary>
  Private Sub FillData()

    Dim lc_Ded As clsPyDed
    Dim lc_Inc As clsPyInc
    Dim lc_Lv As clsPyLv
    Dim li_A As Integer
    Dim ls_A As String

    Dim lcDedAfterNet As Decimal
    Dim lcTaxAfterNet As Decimal
    Dim lcCoNet As Decimal
    Dim lcIncHours As Decimal
    Dim lcLvEarned As Decimal
    Dim lcLvUsed As Decimal
    Dim lcPieces As Decimal

    li_A = -1
    For Each lc_Inc In mo_Py.IncAL
      li_A = li_A + 1

      ' This changes the rate on the item itself, not only its display. For example, a rate of
      ' 0.0000004 is stored back as 0.
      If Math.Abs(lc_Inc.Rate) < 0.000001D Then lc_Inc.Rate = 0

      Select Case lc_Inc.Calculation
        Case IncCalculation.Hour
          ' The "0.00####" format keeps at least two and at most six decimals: 7.5 shows as "7.50"
          ' and 1.234567 stays "1.234567".
          grdInc.Row(li_A).Cell(1).Text = Format(lc_Inc.Hours, "0.00####")
          ' A rate of -9999 is shown as the text "Job Rates" instead of as a number.
          If lc_Inc.Rate = -9999 Then
            ls_A = "Job Rates"
          Else
            ls_A = Format(lc_Inc.Rate, "0.00####")
          End If
          grdInc.Row(li_A).Cell(2).Text = ls_A
          grdInc.Row(li_A).Cell(3).Text = Format(lc_Inc.Amount, "0.00")
          ' Hour and salary quantities add to lcIncHours, and piece quantities add to lcPieces.
          ' Annual and unit quantities go into neither total.
          lcIncHours = lcIncHours + lc_Inc.Hours

        Case IncCalculation.Piece
          grdInc.Row(li_A).Cell(1).Text = Format(lc_Inc.Hours, "0.00####")
          If lc_Inc.Rate = -9999 Then
            ls_A = "Job Rates"
          Else
            ls_A = Format(lc_Inc.Rate, "0.00####")
          End If
          grdInc.Row(li_A).Cell(2).Text = ls_A
          grdInc.Row(li_A).Cell(3).Text = Format(lc_Inc.Amount, "0.00")
          lcPieces += lc_Inc.Hours

        Case IncCalculation.Annual, IncCalculation.Unit
          grdInc.Row(li_A).Cell(1).Text = Format(lc_Inc.Hours, "0.00####")
          If lc_Inc.Rate = -9999 Then
            ls_A = "Job Rates"
          Else
            ls_A = Format(lc_Inc.Rate, "0.00####")
          End If
          grdInc.Row(li_A).Cell(2).Text = ls_A
          grdInc.Row(li_A).Cell(3).Text = Format(lc_Inc.Amount, "0.00")

        ' These calculation types have no quantity or rate, so those cells are blanked and only
        ' the amount shows.
        Case IncCalculation.Reported, IncCalculation.Flat, IncCalculation.Cost
          grdInc.Row(li_A).Cell(1).Text = ""
          grdInc.Row(li_A).Cell(2).Text = ""
          grdInc.Row(li_A).Cell(3).Text = Format(lc_Inc.Amount, "0.00")

        Case IncCalculation.Salary
          grdInc.Row(li_A).Cell(1).Text = Format(lc_Inc.Hours, "0.00####")
          grdInc.Row(li_A).Cell(2).Text = ""
          grdInc.Row(li_A).Cell(3).Text = Format(lc_Inc.Amount, "0.00")
          lcIncHours = lcIncHours + lc_Inc.Hours

      End Select
    Next
    grdInc.Refresh()

    li_A = -1
    For Each lc_Lv In mo_Py.LvAL
      li_A = li_A + 1

      ' A calculation value above 1000 colours the amount blue and sets mb_LvChanged. Nothing in
      ' this code sets that flag back to False.
      If lc_Lv.Calculation > 1000 Then
        grdLv.Row(li_A).Cell(2).ForeColor = Color.Blue
        mb_LvChanged = True
      Else
        grdLv.Row(li_A).Cell(2).ForeColor = System.Drawing.SystemColors.ControlText
      End If

      grdLv.Row(li_A).Cell(2).Text = Format(lc_Lv.Amount, "0.00####")

      Select Case lc_Lv.UseEarn
        Case LvUseEarn.Earn
          lcLvEarned = lcLvEarned + lc_Lv.Amount

        Case LvUseEarn.Used
          lcLvUsed = lcLvUsed + lc_Lv.Amount

      End Select
    Next
    grdLv.Refresh()

    li_A = -1
    For Each lc_Ded In mo_Py.DedAL

      ' The row counter advances for employee-paid items and for employer items marked Company,
      ' matching the rows FillGrids created. Employee items split into tax and other deductions,
      ' and employer company items add to lcCoNet.
      If lc_Ded.Payer = DedPayer.Employee Then
        li_A = li_A + 1

        grdDed.Row(li_A).Cell(1).Text = Format(lc_Ded.Amount, "0.00####")

        ' A blue amount sets mb_DedChanged, which later triggers the "Modified Calculation" prompt
        ' in Save. Employer company items are coloured too, but they never set the flag.
        If lc_Ded.Calculation > 1000 Then
          grdDed.Row(li_A).Cell(1).ForeColor = Color.Blue
          mb_DedChanged = True
        Else
          grdDed.Row(li_A).Cell(1).ForeColor = System.Drawing.SystemColors.ControlText
        End If

        If lc_Ded.TaxDed = TaxDed.Tax Then
          lcTaxAfterNet = lcTaxAfterNet + lc_Ded.Amount
        Else
          lcDedAfterNet = lcDedAfterNet + lc_Ded.Amount
        End If

      ElseIf lc_Ded.Payer = DedPayer.Employer AndAlso lc_Ded.TaxDed = TaxDed.Company Then
        li_A = li_A + 1

        grdDed.Row(li_A).Cell(1).Text = Format(lc_Ded.Amount, "0.00####")

        If lc_Ded.Calculation > 1000 Then
          grdDed.Row(li_A).Cell(1).ForeColor = Color.Blue
        Else
          grdDed.Row(li_A).Cell(1).ForeColor = System.Drawing.SystemColors.ControlText
        End If

        lcCoNet = lcCoNet + lc_Ded.Amount

      End If

    Next
    grdDed.Refresh()

    ' Gross and net come from the record itself, while tax and deductions come from the sums built
    ' above.
    lblSumIncRec.Text = Format(mo_Py.GrossPay, "0.00")
    lblSumIncYTD.Text = Format(mc_TotalGrossYTD + mo_Py.GrossPay, "0.00")

    lblSumTaxRec.Text = Format(lcTaxAfterNet, "0.00")
    lblSumTaxYTD.Text = Format(mc_TotalEmTaxYTD + lcTaxAfterNet, "0.00")

    lblSumDedRec.Text = Format(lcDedAfterNet, "0.00")
    lblSumDedYTD.Text = Format(mc_TotalEmDedYTD + lcDedAfterNet, "0.00")

    lblSumNetRec.Text = Format(mo_Py.NetPay, "0.00")
    ' Net YTD is rebuilt from the prior gross, tax and deduction totals. For example, with gross
    ' YTD 1000, tax YTD 150, deductions YTD 50 and a net pay of 400, it shows 1000 - 150 - 50 +
    ' 400 = 1200.00.
    lblSumNetYTD.Text = Format(mc_TotalGrossYTD - mc_TotalEmTaxYTD - mc_TotalEmDedYTD + mo_Py.NetPay, "0.00")

    ' Shows hours and pieces together. For example, 40 hours and 12 pieces appear as
    ' "40.00/12.00".
    lblSumHoursRec.Text = Format(lcIncHours, "0.00") & "/" & Format(lcPieces, "0.00")
    lblSumHoursYTD.Text = Format(mc_TotalHoursYTD + lcIncHours, "0.00") & "/" & Format(mc_TotalPiecesYTD + lcPieces, "0.00")


    lblSumLvEarnedRec.Text = Format(lcLvEarned, "0.00")
    lblSumLvEarnedYTD.Text = Format(mc_TotalLvEarnedYTD + lcLvEarned, "0.00")

    lblSumLvUsedRec.Text = Format(lcLvUsed, "0.00")
    lblSumLvUsedYTD.Text = Format(mc_TotalLvUsedYTD + lcLvUsed, "0.00")

    lblSumCoRec.Text = Format(lcCoNet, "0.00")
    lblSumCoYTD.Text = Format(mc_TotalCoDedYTD + lcCoNet, "0.00")

  End Sub

  ''' <summary>
  ''' Blanks the header fields, all three grids and every summary label. The pay record mo_Py itself
  ''' is left untouched.
  ''' </summary>
  Private Sub ClearData()

    txtEmployee.Text = ""
    txtPayDate.Text = ""
    txtFrequency.Text = ""
    txtCheckNumber.Text = ""
    chkCleared.Checked = False
    dtpBeginDate.Value = #1/1/1753#
    dtpEndDate.Value = #1/1/1753#
    txtWeeks.Text = ""

    grdInc.Clear()

    grdLv.Clear()

    grdDed.Clear()

    lblSumIncRec.Text = ""
    lblSumIncYTD.Text = ""
    lblSumTaxRec.Text = ""
    lblSumTaxYTD.Text = ""
    lblSumDedRec.Text = ""
    lblSumDedYTD.Text = ""
    lblSumNetRec.Text = ""
    lblSumNetYTD.Text = ""
    lblSumHoursRec.Text = ""
    lblSumHoursYTD.Text = ""
    lblSumLvEarnedRec.Text = ""
    lblSumLvEarnedYTD.Text = ""
    lblSumLvUsedRec.Text = ""
    lblSumLvUsedYTD.Text = ""
    lblSumCoRec.Text = ""
    lblSumCoYTD.Text = ""

  End Sub

  ''' <summary>
  ''' Runs the checks in a fixed order. Declining the modified-calculation prompt returns at once,
  ''' before any form value reaches mo_Py. The later checks only clear lb_A, so every remaining
  ''' prompt still appears. With ab_WriteToDB False nothing is written and the modified-calculation
  ''' prompt is skipped, but the other checks still run. The result then works as a validation
  ''' answer.
  ''' </summary>
  Private Function Save(Optional ByVal ab_WriteToDB As Boolean = True) As Boolean

    Dim ls_Msg As String
    Dim lb_A As Boolean

    ' The modified-calculation warning appears only for a real write outside after-the-fact mode,
    ' and only once FillData has seen a blue deduction.
    If mb_DedChanged And ab_WriteToDB And Not mb_AfterTheFactFlag Then
      ls_Msg = "You have changed the amount of a tax or deduction that is normally " & _
        "calculated by the system." & vbCrLf
      ls_Msg = ls_Msg & "The modified amounts are displayed in blue.  You can:" & _
        vbCrLf & vbCrLf
      ls_Msg = ls_Msg & "1. Click 'Yes' to save the current data." & vbCrLf & vbCrLf
      ls_Msg = ls_Msg & "2. Click 'No' and the use the Recalc button to recompute all " & _
        "taxes and deductions."

      If MessageBox.Show(ls_Msg, "Modified Calculation", _
        MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
        MessageBoxDefaultButton.Button1) = DialogResult.No Then

        Return False

      End If

    End If

    ' Form values are copied into mo_Py before the net-pay checks, so a refused save still leaves
    ' the edited values in mo_Py.
    SaveCheckNumber()

    mo_Py.Cleared = chkCleared.Checked
    mo_Py.BeginDate = dtpBeginDate.Value
    mo_Py.EndDate = dtpEndDate.Value
    ' A weeks entry that is not numeric is stored as 0.
    If IsNumeric(txtWeeks.Text) Then
      mo_Py.Weeks = CDec(txtWeeks.Text)
    Else
      mo_Py.Weeks = 0
    End If

    ' With no department selected, the pay keeps its own.
    If cboDp.SelectedItem IsNot Nothing Then
      mo_Py.IdDp = CType(cboDp.SelectedItem, cListItem).Id
    End If

    lb_A = True

    ' When mb_ZeroNetFlag is set, zero net pay is accepted without asking. The prompt defaults to
    ' No.
    If Not mb_ZeroNetFlag AndAlso mo_Py.NetPay = 0 Then

      ls_Msg = "The net pay for this record is zero!" & vbCrLf & vbCrLf
      ls_Msg = ls_Msg & "You can:" & vbCrLf
      ls_Msg = ls_Msg & "1.  Click 'Yes' to save the data anyway." & vbCrLf
      ls_Msg = ls_Msg & "2.  Click 'No' and then increase the amount of income." & vbCrLf
      ls_Msg = ls_Msg & "3.  Click 'No' and then decrease the amount of taxes and deductions." & vbCrLf
      ls_Msg = ls_Msg & "4.  Click 'No', return to the company setup, and change the setting to allow zero net pay."

      If MessageBox.Show(ls_Msg, "Zero Net Pay", MessageBoxButtons.YesNo, _
        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then

        lb_A = False

      End If

    End If

    If Not mb_NegativeNetFlag AndAlso mo_Py.NetPay < 0 Then

      ls_Msg = "The net pay for this record is negative!" & vbCrLf & vbCrLf
      ls_Msg = ls_Msg & "You can:" & vbCrLf
      ls_Msg = ls_Msg & "1.  Click 'Yes' to save the data anyway. (not recommended)" & vbCrLf
      ls_Msg = ls_Msg & "2.  Click 'No' and then increase the amount of income." & vbCrLf
      ls_Msg = ls_Msg & "3.  Click 'No' and then decrease the amount of taxes and deductions." & vbCrLf
      ls_Msg = ls_Msg & "4.  Click 'No', return to the company setup, and change the setting to allow negative net pay."

      If MessageBox.Show(ls_Msg, "Negative Net Pay", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then
        lb_A = False
      End If
    End If

    ' The required pay is regular hours at mc_MinWage plus overtime hours at 1.5 times that rate,
    ' rounded to the cent. For example, 45 hours with 5 overtime at 8.25 gives 40 × 8.25 = 330
    ' plus 5 × 12.375 = 61.875, about 391.88, which is then compared with mo_Py.MinWage.
    If mb_MinWageFlag AndAlso (mo_Py.MinWage <> 0 And mo_Py.Hours > 0) Then

      Dim ldc_MinWage As Decimal
      Dim lsf_Format As String
      lsf_Format = "$#,###.####"

      ldc_MinWage = (mo_Py.Hours - mo_Py.OTHours) * mc_MinWage
      ldc_MinWage = ldc_MinWage + (mo_Py.OTHours * mc_MinWage * 1.5D)
      ldc_MinWage = cGen.Round(ldc_MinWage, cEnum.Round.Nearest_Cent)

      If mo_Py.MinWage < ldc_MinWage Then
        ls_Msg = "This payroll does not appear to meet the minimum wage requirement of" & vbCrLf
        ls_Msg = _
          ls_Msg & Format(mc_MinWage, lsf_Format) & " per hour (" & _
          Format(mc_MinWage * 1.5, lsf_Format) & " per hour for overtime)." & vbCrLf & vbCrLf
        ls_Msg = ls_Msg & "To meet the minimum wage the employee must receive and addtional " & _
            Format(ldc_MinWage - mo_Py.MinWage, "$#,##0.00") & "." & vbCrLf & vbCrLf
        ls_Msg = ls_Msg & "Do you want to save it anyway?"
        If MessageBox.Show(ls_Msg, "Minimum Wage Check", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
            MessageBoxDefaultButton.Button2) = DialogResult.No Then
          lb_A = False
        End If
      End If
    End If

    ' For a pay-by-job record with no job entries, Yes turns it into an ordinary record and keeps
    ' the save going, while No blocks the save.
    If mo_Py.PayByJob = True And mo_Py.JbAL.Count = 0 Then

      ls_Msg = "This payroll is marked to be entered using job costing but no job costing " & _
        "data has been entered.  Do you want to save this record as a non-job costing " & _
        "payroll record?"

      If MessageBox.Show(ls_Msg, "No Job Costing Data", MessageBoxButtons.YesNo, _
        MessageBoxIcon.Question) = DialogResult.Yes Then

        mo_Py.PayByJob = False
      Else
        lb_A = False
      End If
    End If

    ' The record is written only when every check passed and a write was requested. After writing,
    ' the list entry at mi_ToPayIndex gets the record's Id and status, and Cancel is renamed to
    ' Close.
    If lb_A = True And ab_WriteToDB Then
      Cursor.Current = Cursors.WaitCursor

      mo_Py.Save()
      btnCancel.Text = "Close"

      CType(mo_ToPayAL.Item(mi_ToPayIndex), cListItem).IdAux = mo_Py.Id
      CType(mo_ToPayAL.Item(mi_ToPayIndex), cListItem).Status = mo_Py.Status

      PGeneral.PlayWav()

      Cursor.Current = Cursors.Default
    End If

    If lb_A Then
      Return True
    Else
      Return False
    End If

  End Function

  ''' <summary>
  ''' A check number that is not numeric is stored as -1.
  ''' </summary>
  Private Sub SaveCheckNumber()

    If IsNumeric(txtCheckNumber.Text) Then
      mo_Py.CheckNumber = CType(txtCheckNumber.Text, Integer)
    Else
      mo_Py.CheckNumber = -1
    End If
  End Sub

  ''' <summary>
  ''' If Save fails or is declined, the form stays on the current record.
  ''' </summary>
  Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

    If Save() = True Then
      MoveForward()
    End If

  End Sub

  ''' <summary>
  ''' Starts at the first entry. The value Fill returns decides whether the form closes, steps back
  ''' or moves on. The back buttons are disabled at index 0.
  ''' </summary>
  Public Sub FirstTry()
    mi_ToPayIndex = 0
    Dim ll_A As PayrollSequence = Fill()

    Select Case ll_A
      Case PayrollSequence.Close
        Me.Close()

      Case PayrollSequence.Back
        MoveBack()

      Case PayrollSequence.Forward
        MoveForward()
    End Select

    btnBack.Enabled = Not mi_ToPayIndex = 0
    btnSkipBack.Enabled = Not mi_ToPayIndex = 0
  End Sub

  ''' <summary>
  ''' Advancing past the last entry closes the form. For example, with three entries at index 2 the
  ''' next index is 3, which is beyond Count - 1 = 2. A Forward result calls this method again, so
  ''' consecutive entries for which Fill returns Forward are passed over until one stays or the list
  ''' ends.
  ''' </summary>
  Private Sub MoveForward()
    Dim li_ToPayIndex As Integer = mi_ToPayIndex

    li_ToPayIndex = li_ToPayIndex + 1
    If li_ToPayIndex <= mo_ToPayAL.Count - 1 Then

      mi_ToPayIndex = li_ToPayIndex

      Dim ll_A As PayrollSequence = Fill()

      Select Case ll_A
        Case PayrollSequence.Close
          Me.Close()

        Case PayrollSequence.Back
          MoveBack()

        Case PayrollSequence.Forward
          MoveForward()
      End Select

      btnBack.Enabled = Not mi_ToPayIndex = 0
      btnSkipBack.Enabled = Not mi_ToPayIndex = 0
    Else
      Me.Close()
    End If

  End Sub

  ''' <summary>
  ''' Works like Next: the form moves back only after a successful Save.
  ''' </summary>
  Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

    If Save() = True Then
      MoveBack()
    End If

  End Sub

End Class

#End Region
