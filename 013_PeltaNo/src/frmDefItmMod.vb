' Edits one default invoice item through this MDI child form. The constructor loads the item's
' fields into the controls. Choosing a calculation in cmbCalc enables, hides and resets the
' dependent controls. Save checks the numeric boxes, copies the controls back into the item and
' persists it through go_Program.Connection. A dirty flag is set by every edit handler and by the
' combo handler, and frm_Closing uses it to decide whether to prompt. After a completed save, No
' at the prompt, or Cancel on a clean form, the form closes and, when clsCMain.ClearAllForms
' returns True, this form is pushed onto go_FormStack and a new frmDefaultInvSetup is shown.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB

Public Class frmDefItmMod : Inherits System.Windows.Forms.Form

#Region " Data Declarations "
  ''' <summary>
  ''' The item being edited. Display and Fill read it, and only a Save that passes every check
  ''' writes the controls back into it before calling its own Save.
  ''' </summary>
  Private mo_DefInvItm As clsDefInvItm
  Private WithEvents erp As New ErrorProvider
  Private mb_ValidationOn As Boolean = True
  ''' <summary>
  ''' Set by frm_TextChanged and by cmbCalc_SelectedIndexChanged, so picking a different calculation
  ''' counts as a change even when no value is edited.
  ''' </summary>
  Private mb_frmDirty As Boolean = False      'After a change, options are for Save, Don't Save and Cancel
#End Region

#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' Display fills and selects the combo, which raises the combo handler and the change handlers,
  ''' and each of those sets the dirty flag; clearing it afterwards lets an unchanged form close
  ''' without the save prompt.
  ''' </summary>
  Public Sub New(ByVal ao_DefInvItm As clsDefInvItm)
    MyBase.New()
    InitializeComponent()
    MdiParent = fMain
    mo_DefInvItm = ao_DefInvItm
    Display()
    mb_frmDirty = False
  End Sub

#End Region

#Region " Form Control "

#Region " Form Routine "

  'The KeyPress event handler for all controls on the form
  Private Sub AddressKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
  Handles txtAmount.KeyPress, txtTitle.KeyPress, chkPrintZero.KeyPress, chkPrintRate.KeyPress, chkPrintCount.KeyPress, _
  chkApplyNeg.KeyPress, chkEditTitle.KeyPress, cmbCalc.KeyPress, chkUseFixedAmt.KeyPress, txtFixedCount.KeyPress, _
  txtRate.KeyPress, chkNoEffect.KeyPress
    ' Character code 13 is Enter. When the user setting is on it becomes a Tab to the next
    ' control, and marking the key handled keeps the Enter itself from reaching the control.
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter = True Then
      System.Windows.Forms.SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

#End Region


#Region " Form Events "

  ''' <summary>
  ''' Prompts only when dirty. The flag is cleared before acting, so the Close calls made by Save or
  ''' by the No branch re-enter this handler without prompting a second time.
  ''' </summary>
  Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    If mb_frmDirty Then
      Dim li_Response As DialogResult = MessageBox.Show("Would you like to save changes?", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
      mb_frmDirty = False
      If li_Response = DialogResult.Yes Then
        Save()
        ' Save sets DialogResult to OK only on its last steps. Any early exit, such as No at the
        ' zero-value prompt or an out-of-range value, leaves it unset, so the close is cancelled
        ' and the form stays dirty.
        If Me.DialogResult <> DialogResult.OK Then
          mb_frmDirty = True
          e.Cancel = True
        End If
      ElseIf li_Response = DialogResult.No Then
        ' Discards the edits, because the item is never written, and then reopens the setup form
        ' just as btnCancel does for a clean form.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
        If clsCMain.ClearAllForms() Then
          Dim lo_Frm As New PeltaNo.frmDefaultInvSetup
          go_FormStack.Push(Me)
          lo_Frm.Show()
        End If
      Else
        ' Cancel at the prompt restores the flag, so the next attempt to close asks again.
        mb_frmDirty = True
        e.Cancel = True
      End If
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' A dirty form was already handled by frm_Closing: No reopened the setup form, Yes saved
    ' (Save reopens it), Cancel or a failed save kept this form open.
    Dim lb_WasDirty As Boolean = mb_frmDirty
    Me.DialogResult = DialogResult.Cancel
    Me.Close()

    ' For a clean form frm_Closing does nothing, so this is the only place the setup form is
    ' reopened on that path.
    If Not lb_WasDirty AndAlso clsCMain.ClearAllForms() Then
      Dim lo_Frm As New PeltaNo.frmDefaultInvSetup
      go_FormStack.Push(Me)
      lo_Frm.Show()
    End If
  End Sub
  ''' <summary>
  ''' Builds the calculation list, copies the item's fields into the controls, then calls Fill to
  ''' select the calculation and format the value boxes. The list is appended to, not replaced, so
  ''' it relies on being called once from the constructor.
  ''' </summary>
  Private Sub Display()
    mb_frmDirty = False
    ' The combo shows each cListItem's Display text and uses its Id, an InvCalc value, to match
    ' the item's Calc in Fill and to set it in Save.
    With cmbCalc
      .DisplayMember = "Display"
      .ValueMember = "Id"
      .Items.Add(New cListItem("Invoice Period:", InvCalc.Selection))
      .Items.Add(New cListItem("Period Beginning Date: ", InvCalc.PeriodBegin))
      .Items.Add(New cListItem("Period Ending Date: ", InvCalc.PeriodEnd))
      .Items.Add(New cListItem("Variable Amount", InvCalc.Variable))
      .Items.Add(New cListItem("Fixed Amount", InvCalc.FixedAmt))
      .Items.Add(New cListItem("Hourly Rate", InvCalc.HourlyRate))
      .Items.Add(New cListItem("Manual Quantity/Hours Entry", InvCalc.Units))
      .Items.Add(New cListItem("Fixed Quantity/Hours Entry", InvCalc.UnitsFixed))
      .Items.Add(New cListItem("None: Blank Line", InvCalc.None))
      .Items.Add(New cListItem("None: Title Only", InvCalc.TitleOnly))
      .Items.Add(New cListItem("Amount Per Payroll Record", InvCalc.PayrollRecord))
      .Items.Add(New cListItem("Amount Per Payroll Check Printed", InvCalc.PayrollCheck))
      .Items.Add(New cListItem("Amount Per Payroll Direct Deposit", InvCalc.PayrollDirectDeposit))
      .Items.Add(New cListItem("Amount Per Form 1099 Record", InvCalc.Form1099Record))
      .Items.Add(New cListItem("Amount Per Form 1099 Check Printed", InvCalc.Form1099Check))
      .Items.Add(New cListItem("Amount Per Form 1099 Direct Deposit", InvCalc.Form1099DirectDeposit))
      .Items.Add(New cListItem("Previous Balance: Selected Invoice", InvCalc.PrevBalSelInv))
      .Items.Add(New cListItem("Previous Balance: Adjustment-Debit", InvCalc.PrevBalAdjD))
      .Items.Add(New cListItem("Previous Balance: Adjustment-Credit", InvCalc.PrevBalAdjC))
      .Items.Add(New cListItem("Previous Balance: Adjusted-Total", InvCalc.PrevBalAdjTot))
    End With
    ' Copied unformatted; Fill then overwrites txtAmount and txtRate with text formatted for the
    ' chosen calculation. Each assignment also fires the change handlers.
    Me.txtTitle.Text = mo_DefInvItm.Title
    Me.txtAmount.Text = mo_DefInvItm.Amount
    Me.txtRate.Text = mo_DefInvItm.Amount
    Me.chkPrintZero.Checked = mo_DefInvItm.PrintZero
    Me.chkPrintRate.Checked = mo_DefInvItm.PrintRate
    Me.chkPrintCount.Checked = mo_DefInvItm.PrintCount
    Me.chkApplyNeg.Checked = mo_DefInvItm.ApplyNeg
    Me.chkEditTitle.Checked = mo_DefInvItm.EditTitle
    Me.chkUseFixedAmt.Checked = mo_DefInvItm.UseFixedAmt
    Me.txtFixedCount.Text = mo_DefInvItm.FixedCount
    Me.chkNoEffect.Checked = mo_DefInvItm.NoEffectTtl
    ' 320 is the compact layout. Only Fixed Quantity/Hours Entry uses 344, to show the fixed-count
    ' row.
    Me.Height = 320
    Fill()
  End Sub
  ''' <summary>
  ''' Selects the combo entry whose Id equals the item's Calc. Setting SelectedIndex raises
  ''' cmbCalc_SelectedIndexChanged, which can uncheck options (None clears every print flag) before
  ''' the Select below formats the boxes. If no Id matches, nothing is selected and the handler
  ''' never runs.
  ''' </summary>
  Private Sub Fill()

    Dim li_Index As Integer
    Dim lo_Item As cListItem

    'First look and see if the default item's calc is enabled.
    '-------------------------------------------------------
    For li_Index = 0 To cmbCalc.Items.Count - 1
      lo_Item = cmbCalc.Items(li_Index)
      If lo_Item.Id = mo_DefInvItm.Calc Then
        cmbCalc.SelectedIndex = li_Index
        Exit For
      End If
    Next

    ' "0.00" gives two decimals and "0.00####" gives two to six, e.g. 12.5 gives "12.50" and
    ' 1.2345678 gives "1.234568". In the rate modes the rate goes into txtAmount, because that is
    ' the box the combo handler relabels "Rate:", and Save moves it back to txtRate.
    Select Case mo_DefInvItm.Calc

      Case InvCalc.TitleOnly, InvCalc.None, InvCalc.Selection, InvCalc.PeriodBegin
        Me.txtAmount.Text = Format(0, "0.00")
        Me.txtRate.Text = Format(0, "0.00####")
      Case InvCalc.FixedAmt, InvCalc.Variable, InvCalc.PrevBalAdjC, InvCalc.PrevBalAdjD
        Me.txtAmount.Text = Format(mo_DefInvItm.Amount, "0.00")
        Me.txtRate.Text = Format(0, "0.00####")
      ' Relies on Display having loaded chkUseFixedAmt from the item before calling Fill.
      Case InvCalc.UnitsFixed
        If Me.chkUseFixedAmt.Checked Then
          Me.txtAmount.Text = Format(mo_DefInvItm.Amount, "0.00")
          Me.txtRate.Text = Format(0, "0.00####")
        Else
          Me.txtRate.Text = Format(mo_DefInvItm.Rate, "0.00####")
          Me.txtAmount.Text = Format(mo_DefInvItm.Rate, "0.00####")
        End If
      Case InvCalc.PrevBalSelInv
        Me.txtAmount.Text = Format(0, "0.00")
        Me.txtRate.Text = Format(0, "0.00####")
      Case InvCalc.PrevBalAdjTot
        Me.txtAmount.Text = Format(0, "0.00")
        Me.txtRate.Text = Format(0, "0.00####")
      Case Else
        Me.txtRate.Text = Format(mo_DefInvItm.Rate, "0.00####")
        Me.txtAmount.Text = Format(mo_DefInvItm.Rate, "0.00####")
    End Select

  End Sub

  ''' <summary>
  ''' Save closes the form itself, and only when every check passes.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Save()
  End Sub

  ''' <summary>
  ''' Each case sets which controls apply and unchecks the options that don't, so Save writes False
  ''' for them. It runs during Fill as well as on user changes, and it always ends by marking the
  ''' form dirty.
  ''' </summary>
  Private Sub cmbCalc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCalc.SelectedIndexChanged
    Select Case CType(Me.cmbCalc.SelectedItem, cListItem).Id

      ' Date and period modes carry no value. The amount is zeroed and every print option is
      ' cleared and locked.
      Case InvCalc.None, InvCalc.PeriodBegin, InvCalc.PeriodEnd, InvCalc.Selection
        Me.txtAmount.Enabled = False
        Me.chkPrintZero.Enabled = False
        Me.chkPrintRate.Enabled = False
        Me.chkPrintCount.Enabled = False
        Me.chkApplyNeg.Enabled = False
        Me.chkEditTitle.Enabled = False

        Me.chkPrintZero.Checked = False
        Me.chkPrintRate.Checked = False
        Me.chkPrintCount.Checked = False
        Me.chkApplyNeg.Checked = False
        Me.chkEditTitle.Checked = False

        Me.lblFixedCount.Visible = False
        Me.txtFixedCount.Visible = False
        Me.txtAmount.Text = Format(0, "0.00")
        Me.chkUseFixedAmt.Checked = False
        Me.chkUseFixedAmt.Visible = False
        Me.chkNoEffect.Checked = False
        Me.chkNoEffect.Enabled = False
        Me.Height = 320

      ' Title-only lines keep Edit Title available along with its current check, while the amount
      ' and print options are zeroed and locked.
      Case InvCalc.TitleOnly
        Me.txtAmount.Enabled = False
        Me.chkPrintZero.Enabled = False
        Me.chkPrintRate.Enabled = False
        Me.chkPrintCount.Enabled = False
        Me.chkApplyNeg.Enabled = False
        Me.chkEditTitle.Enabled = True

        Me.chkPrintZero.Checked = False
        Me.chkPrintRate.Checked = False
        Me.chkPrintCount.Checked = False
        Me.chkApplyNeg.Checked = False

        Me.lblFixedCount.Visible = False
        Me.txtFixedCount.Visible = False
        Me.txtAmount.Text = Format(0, "0.00")
        Me.chkUseFixedAmt.Checked = False
        Me.chkUseFixedAmt.Visible = False
        Me.chkNoEffect.Checked = False
        Me.chkNoEffect.Enabled = False
      ' The amount is locked at zero; only Print Zero and No Effect remain the user's choice.
      Case InvCalc.PrevBalSelInv
        Me.txtAmount.Enabled = False
        Me.chkPrintZero.Enabled = True
        Me.chkPrintRate.Enabled = False
        Me.chkPrintCount.Enabled = False
        Me.chkApplyNeg.Enabled = False
        Me.chkEditTitle.Enabled = False

        Me.chkPrintRate.Checked = False
        Me.chkPrintCount.Checked = False
        Me.chkApplyNeg.Checked = False
        Me.chkEditTitle.Checked = False

        Me.lblFixedCount.Visible = False
        Me.txtFixedCount.Visible = False
        Me.txtAmount.Text = Format(0, "0.00")
        Me.chkUseFixedAmt.Checked = False
        Me.chkUseFixedAmt.Visible = False
        Me.chkNoEffect.Enabled = True
        Me.Height = 320

      ' Adjustments take a typed amount, and No Effect is forced on and locked, so Save stores it
      ' as True.
      Case InvCalc.PrevBalAdjD, InvCalc.PrevBalAdjC
        Me.txtAmount.Enabled = True
        Me.chkPrintZero.Enabled = True
        Me.chkPrintRate.Enabled = False
        Me.chkPrintCount.Enabled = False
        Me.chkApplyNeg.Enabled = False
        Me.chkEditTitle.Enabled = True

        Me.chkPrintRate.Checked = False
        Me.chkPrintCount.Checked = False
        Me.chkApplyNeg.Checked = False

        Me.lblFixedCount.Visible = False
        Me.txtFixedCount.Visible = False
        Me.txtAmount.Text = Format(0, "0.00")
        Me.chkUseFixedAmt.Checked = False
        Me.chkUseFixedAmt.Visible = False
        Me.chkNoEffect.Checked = True
        Me.chkNoEffect.Enabled = False
        Me.Height = 320
      Case InvCalc.PrevBalAdjTot
        Me.txtAmount.Enabled = False
        Me.chkPrintZero.Enabled = True
        Me.chkPrintRate.Enabled = False
        Me.chkPrintCount.Enabled = False
        Me.chkApplyNeg.Enabled = False
        Me.chkEditTitle.Enabled = False

        Me.chkPrintRate.Checked = False
        Me.chkPrintCount.Checked = False
        Me.chkApplyNeg.Checked = False
        Me.chkEditTitle.Checked = False

        Me.lblFixedCount.Visible = False
        Me.txtFixedCount.Visible = False
        Me.txtAmount.Text = Format(0, "0.00")
        Me.chkUseFixedAmt.Checked = False
        Me.chkUseFixedAmt.Visible = False
        Me.chkNoEffect.Enabled = True
        Me.Height = 320

      ' Rate and count printing do not apply here. The amount text is not zeroed, so switching
      ' between Variable and Fixed keeps what was typed.
      Case InvCalc.Variable, InvCalc.FixedAmt
        Me.lblAmount.Text = "Amount:"
        Me.txtAmount.Enabled = True
        Me.chkPrintZero.Enabled = True
        Me.chkPrintRate.Enabled = False
        Me.chkPrintCount.Enabled = False
        Me.chkPrintRate.Checked = False
        Me.chkPrintCount.Checked = False
        Me.chkApplyNeg.Enabled = True
        Me.chkEditTitle.Enabled = True

        Me.lblFixedCount.Visible = False
        Me.txtFixedCount.Visible = False
        Me.chkUseFixedAmt.Checked = False
        Me.chkUseFixedAmt.Visible = False
        Me.chkNoEffect.Enabled = True
        Me.Height = 320

      ' Shows the fixed-count row and the fixed-amount checkbox. The label and print-rate state
      ' depend on that checkbox, and later toggles are handled by chkUseFixedAmt_CheckedChanged.
      Case InvCalc.UnitsFixed

        Me.txtAmount.Enabled = True
        Me.chkPrintZero.Enabled = True
        Me.chkApplyNeg.Enabled = True
        Me.chkEditTitle.Enabled = True
        Me.lblFixedCount.Visible = True
        Me.txtFixedCount.Visible = True
        Me.chkUseFixedAmt.Visible = True
        Me.chkNoEffect.Enabled = True

        If Me.chkUseFixedAmt.Checked Then
          Me.lblAmount.Text = "Amount:"
          Me.chkPrintRate.Enabled = False
          Me.chkPrintRate.Checked = False
          Me.chkPrintCount.Enabled = True
          Me.chkNoEffect.Enabled = True
        Else
          Me.lblAmount.Text = "Rate:"
          Me.chkPrintRate.Enabled = True
          Me.chkPrintCount.Enabled = True
        End If
        Me.Height = 344

      ' The remaining entries, such as Hourly Rate, Manual Quantity/Hours and the payroll and 1099
      ' per-record amounts, are rate-based. The label's trailing space is removed by the Trim
      ' calls in Save.
      Case Else
        Me.lblAmount.Text = "Rate: "
        Me.txtAmount.Enabled = True
        Me.chkPrintZero.Enabled = True
        Me.chkPrintRate.Enabled = True
        Me.chkPrintCount.Enabled = True
        Me.chkApplyNeg.Enabled = True
        Me.chkEditTitle.Enabled = True

        Me.lblFixedCount.Visible = False
        Me.txtFixedCount.Visible = False
        Me.chkUseFixedAmt.Checked = False
        Me.chkUseFixedAmt.Visible = False
        Me.chkNoEffect.Enabled = True
        Me.Height = 320
    End Select
    ' Set even when Fill triggered this handler; the constructor clears it afterwards.
    mb_frmDirty = True
  End Sub

  Private Sub txtRate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRate.TextChanged
  End Sub

  ''' <summary>
  ''' Acts only for Fixed Quantity/Hours Entry, or while nothing is selected yet, as when Display
  ''' loads this checkbox before Fill. Checking it switches to a fixed amount with no rate or count
  ''' printing; unchecking it turns rate and count printing back on, checked.
  ''' </summary>
  Private Sub chkUseFixedAmt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseFixedAmt.CheckedChanged
    If Me.cmbCalc.SelectedItem IsNot Nothing AndAlso CType(Me.cmbCalc.SelectedItem, cListItem).Id <> InvCalc.UnitsFixed Then Exit Sub
    If Me.chkUseFixedAmt.Checked Then
      lblAmount.Text = "Amount:"
      Me.chkPrintRate.Checked = False
      Me.chkPrintRate.Enabled = False
      Me.chkPrintCount.Checked = False
      Me.chkPrintCount.Enabled = False
    Else
      lblAmount.Text = "Rate:"
      Me.chkPrintRate.Checked = True
      Me.chkPrintRate.Enabled = True
      Me.chkPrintCount.Checked = True
      Me.chkPrintCount.Enabled = True
    End If
  End Sub

  Private Sub txtFixedCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFixedCount.TextChanged
  End Sub

#End Region

#Region " Save "

  ''' <summary>
  ''' Runs in order: a non-numeric check that offers to substitute zero, a range check chosen by the
  ''' label, a per-mode copy into the item, then persist, clear the dirty flag, close and reopen the
  ''' setup form. Every early exit leaves DialogResult unset, which frm_Closing reads.
  ''' </summary>
  Private Sub Save()
    Dim ls_Msg As String
    Dim ls_Title As String

    ' IsNumeric treats an empty box as non-numeric, so a blank amount or count also leads to the
    ' zero offer. The message names whichever boxes failed, e.g. txtAmount "abc" with count "5"
    ' gives the amount or rate message.
    If Not IsNumeric(txtAmount.Text) Or Not IsNumeric(Me.txtFixedCount.Text) Then
      If Not IsNumeric(txtAmount.Text) And IsNumeric(txtFixedCount.Text) Then
        ' Compared after trimming, because the rate modes set the label to "Rate: " with a
        ' trailing space.
        If CType(lblAmount.Text.Trim, String) = "Amount:" Then
          ls_Msg = "The amount must be a numeric value. It will be given the value of zero. " & vbCrLf
        Else
          ls_Msg = "The rate must be a numeric value. It will be given the value of zero. " & vbCrLf
        End If
      End If

      If Not IsNumeric(Me.txtFixedCount.Text) And IsNumeric(txtAmount.Text) Then
        ls_Msg = "The quanty/count must be a numeric value. It will be given the value of zero. " & vbCrLf
      End If

      If Not IsNumeric(Me.txtFixedCount.Text) And Not IsNumeric(txtAmount.Text) Then
        If lblAmount.Text = "Amount:" Then
          ls_Msg = "Amount and quantity/count must be numeric values. Each will be given the value of zero. " & vbCrLf
        Else
          ls_Msg = "Rate and quantity/count must be numeric values. Each will be given the value of zero. " & vbCrLf
        End If
      End If

      ls_Msg = ls_Msg & "Is this what you want?"
      ls_Title = "Numeric Value"

      ' No leaves the boxes as typed and returns without saving.
      If MessageBox.Show(ls_Msg, ls_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

      ' Replaces only the boxes that failed, matching the message that was shown.
      If Not IsNumeric(txtAmount.Text) And IsNumeric(Me.txtFixedCount.Text) Then
        txtAmount.Text = "0"
      ElseIf Not IsNumeric(Me.txtFixedCount.Text) And IsNumeric(txtAmount.Text) Then
        Me.txtFixedCount.Text = "0"
      Else
        txtAmount.Text = "0"
        Me.txtFixedCount.Text = "0"
      End If
    End If
    ' The label picks the limit: "Amount:" caps txtAmount at 10,000,000,000 as a Decimal, and
    ' "Rate:" caps it at 1,000,000. Because this is an ElseIf chain, the fixed count is checked on
    ' every path that did not already exit, e.g. "Rate:" with 2000000 shows the rate message. The
    ' decimal-place notes are only text.
    ls_Title = "Value Out of Range"
    If CStr(lblAmount.Text.Trim) = "Amount:" AndAlso CDec(txtAmount.Text) > 10000000000D Then
      ls_Msg = "The amount can not be greater than $10,000,000,000. " & vbCrLf & vbCrLf
      ls_Msg = ls_Msg & "Decimals can be carried out 2 places."
      MessageBox.Show(ls_Msg, ls_Title)
      Exit Sub
    ElseIf CStr(lblAmount.Text.Trim) = "Rate:" AndAlso CDbl(txtAmount.Text) > 1000000 Then
      ls_Msg = "The rate can not be greater than 1,000,000. " & vbCrLf & vbCrLf
      ls_Msg = ls_Msg & "Decimals can be carried out 6 places (ie 999999.999999). "
      MessageBox.Show(ls_Msg, ls_Title)
      Exit Sub
    ElseIf CDbl(txtFixedCount.Text) > 100000000 Then
      ls_Msg = "Fixed Count can not be greater than 100,000,000. " & vbCrLf & vbCrLf
      ls_Msg = ls_Msg & "Decimals can be carried out 4 places. "
      MessageBox.Show(ls_Msg, ls_Title)
      Exit Sub
    End If
    ' The calculation comes from the combo's current selection, not from the item's stored value.
    mo_DefInvItm.Calc = CType(Me.cmbCalc.SelectedItem, cListItem).Id

    ' None-like modes zero both boxes. Rate modes move the typed value from txtAmount into txtRate
    ' and zero the amount, e.g. Hourly Rate with "45.5" saves Amount 0 and Rate 45.5.
    Select Case mo_DefInvItm.Calc
      Case InvCalc.TitleOnly, InvCalc.None, InvCalc.Selection, InvCalc.PeriodBegin, InvCalc.PeriodEnd
        Me.txtAmount.Text = Format(0, "0.00")
        Me.txtRate.Text = Format(0, "0.00####")
        mo_DefInvItm.Amount = CDec(Me.txtAmount.Text)
        mo_DefInvItm.Rate = CDbl(Me.txtRate.Text)
      Case InvCalc.Variable, InvCalc.FixedAmt
        mo_DefInvItm.Amount = CDec(Me.txtAmount.Text)
        mo_DefInvItm.Rate = CDbl(Me.txtRate.Text)
      Case InvCalc.PrevBalSelInv
        mo_DefInvItm.Amount = CDec(Me.txtAmount.Text)
        mo_DefInvItm.Rate = CDbl(Me.txtRate.Text)
      Case InvCalc.PrevBalAdjD, InvCalc.PrevBalAdjC
        mo_DefInvItm.Amount = CDec(Me.txtAmount.Text)
        mo_DefInvItm.Rate = CDbl(Me.txtRate.Text)
      Case InvCalc.PrevBalAdjTot
        mo_DefInvItm.Amount = CDec(Me.txtAmount.Text)
        mo_DefInvItm.Rate = CDbl(Me.txtRate.Text)
      Case InvCalc.UnitsFixed
        If Not Me.chkUseFixedAmt.Checked Then
          ' In rate mode the quantity comes from txtFixedCount, and the typed value becomes the
          ' rate.
          Me.txtRate.Text = txtAmount.Text
          txtAmount.Text = Format(0, "0.00")
        End If
        mo_DefInvItm.Amount = CDec(Me.txtAmount.Text)
        mo_DefInvItm.Rate = CDbl(Me.txtRate.Text)
      Case Else
        Me.txtRate.Text = Me.txtAmount.Text
        Me.txtAmount.Text = "0.00"
        mo_DefInvItm.Amount = CDec(Me.txtAmount.Text)
        mo_DefInvItm.Rate = CDbl(Me.txtRate.Text)
    End Select
    ' The final copy from the boxes decides what is stored, so the values are whatever the Select
    ' above left in them. The numeric check earlier guarantees that CDbl on the fixed count
    ' succeeds.
    mo_DefInvItm.Amount = CDec(Me.txtAmount.Text)
    mo_DefInvItm.Rate = CDbl(Me.txtRate.Text)
    mo_DefInvItm.PrintZero = Me.chkPrintZero.Checked
    mo_DefInvItm.PrintRate = Me.chkPrintRate.Checked
    mo_DefInvItm.PrintCount = Me.chkPrintCount.Checked
    mo_DefInvItm.ApplyNeg = Me.chkApplyNeg.Checked
    mo_DefInvItm.EditTitle = Me.chkEditTitle.Checked
    mo_DefInvItm.UseFixedAmt = Me.chkUseFixedAmt.Checked
    mo_DefInvItm.FixedCount = CDbl(Me.txtFixedCount.Text)
    mo_DefInvItm.NoEffectTtl = Me.chkNoEffect.Checked
    ' Persisted before the dirty flag and DialogResult change, so those are set only after this
    ' call returns.
    mo_DefInvItm.Save(go_Program.Connection)
    ' Cleared after the boxes were rewritten above, so the Close below does not trigger the save
    ' prompt in frm_Closing.
    mb_frmDirty = False
    ' OK is what frm_Closing checks to tell that a save started from its prompt completed.
    Me.DialogResult = DialogResult.OK
    Me.Close()

    ' Same reopen sequence as the No and Cancel paths: push this form onto go_FormStack, then show
    ' a new setup form, but only when ClearAllForms returns True.
    If clsCMain.ClearAllForms() Then
      Dim lo_Frm As New PeltaNo.frmDefaultInvSetup

      go_FormStack.Push(Me)
      lo_Frm.Show()
    End If
  End Sub

#End Region

#Region " Hint "

  ''' <summary>
  ''' Any edit to a listed control marks the form dirty. The combo is not listed because its own
  ''' handler sets the flag.
  ''' </summary>
  Private Sub frm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
  Handles chkPrintZero.CheckedChanged, txtAmount.TextChanged, _
  chkNoEffect.CheckedChanged, txtTitle.TextChanged, _
  chkPrintRate.CheckedChanged, txtFixedCount.TextChanged, _
  chkPrintCount.CheckedChanged, chkApplyNeg.CheckedChanged, chkEditTitle.CheckedChanged
    mb_frmDirty = True
  End Sub

#End Region

#Region " Help "

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  ''' <summary>
  ''' Marking the event handled stops F1 help from also passing to the parent form, so only this
  ''' topic opens.
  ''' </summary>
  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  ''' <summary>
  ''' The Help button and F1 both open the same topic, with fMain as the owner.
  ''' </summary>
  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "InvItemConfigure")
  End Sub

#End Region

#End Region

End Class
