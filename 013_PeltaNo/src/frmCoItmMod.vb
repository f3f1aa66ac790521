' Edits one invoice item object passed to the constructor. The form fills a calculation-method
' combo, text boxes and check boxes from the item, and changes which controls are enabled or
' visible whenever the method changes. On save it checks the numbers, copies the control values
' back to the item and stores it through the company connection. A dirty flag, set by the change
' handlers and cleared after loading or saving, decides whether closing asks to save. The amount
' box holds either money or a rate, told apart only by its label's caption, which Save reads.
' After OK, Cancel or a "No" at the close prompt, the form closes and, if clsCMain.ClearAllForms
' returns True, pushes itself onto go_FormStack and shows the invoice setup form.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Partial Public Class frmCoItmMod

    ''' <summary>
    ''' The item being edited: Display and Fill read from it, and Save writes every field back and
    ''' then calls its Save.
    ''' </summary>
    Private mo_CoInvItm As clsCoInvItm
    Private mb_ValidationOn As Boolean = True
    Private WithEvents erp As System.Windows.Forms.ErrorProvider = New System.Windows.Forms.ErrorProvider
    Private NoRtn As Integer = 0

    ''' <summary>
    ''' Display must follow InitializeComponent because it fills the controls created there, and it
    ''' ends by clearing the dirty flag so the loaded values do not count as edits.
    ''' </summary>
    Public Sub New(ByVal ao_CoInvItm As clsCoInvItm)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        MdiParent = fMain
        mo_CoInvItm = ao_CoInvItm
        Display()
    End Sub

    Private Sub AddressKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRate.KeyPress, txtTitle.KeyPress, txtAmount.KeyPress, txtFixedCount.KeyPress, cmbCalc.KeyPress, chkUseFixedAmt.KeyPress, chkPrintZero.KeyPress, chkPrintRate.KeyPress, chkPrintCount.KeyPress, chkNoEffect.KeyPress, chkEditTitle.KeyPress, chkApplyNeg.KeyPress
        ' When the user's tab-on-Enter setting is on, Enter moves focus to the next control.
        ' Marking the key handled stops the Enter character from being processed further. And (not
        ' AndAlso) evaluates both sides.
        If (Convert.ToInt32(e.KeyChar) = System.Windows.Forms.Keys.Enter And go_User.Setting_TabOnEnter = True) Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Prompts only when something changed. The flag is cleared before acting so that the Close
    ''' calls made by Save, or by the No branch, re-enter this handler without asking again.
    ''' </summary>
    Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mb_frmDirty = True Then
            Dim fInvInit As frmCoInvSetup
            Dim lo_Prt As MsgBoxResult = MsgBox("Would you like to save changes?", MsgBoxStyle.YesNoCancel, "Save")
            mb_frmDirty = False
            If lo_Prt = MsgBoxResult.Yes Then
                Save()
                ' Save sets DialogResult to OK only after the item is stored. If it exits early on
                ' a declined prompt or an out-of-range value, the close is cancelled and the form
                ' stays dirty.
                If Me.DialogResult <> DialogResult.OK Then
                    mb_frmDirty = True
                    e.Cancel = True
                End If
            ElseIf lo_Prt = MsgBoxResult.No Then
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                If clsCMain.ClearAllForms() = True Then
                    fInvInit = New frmCoInvSetup(InvFrmRtn.ItmMnt)
                    go_FormStack.Push(Me)
                    fInvInit.Show()
                End If
            Else
                ' Cancel on the prompt keeps the form open with its edits and the dirty flag
                ' restored.
                mb_frmDirty = True
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set by frm_TextChanged, cmbCalc_SelectedIndexChanged and chkUseFixedAmt_CheckedChanged;
    ''' cleared at the end of Display, by Save and by Cancel.
    ''' </summary>
    Private mb_frmDirty As Boolean = False
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The dirty flag is cleared before Close so the closing handler does not ask to save
        ' changes that are being discarded.
        mb_ValidationOn = False
        Me.DialogResult = DialogResult.Cancel
        mb_frmDirty = False
        Me.Close()
        If clsCMain.ClearAllForms() = True Then
            Dim fInvInit As New frmCoInvSetup(InvFrmRtn.ItmMnt)
            go_FormStack.Push(Me)
            fInvInit.Show()
        End If
    End Sub

    ''' <summary>
    ''' Loads the calculation methods into the combo in a fixed order, each as a cListItem shown by
    ''' Display and keyed by Id. It then copies the item's fields into the controls and lets Fill
    ''' pick the method and format the numbers.
    ''' </summary>
    Private Sub Display()
        With cmbCalc
            .DisplayMember = "Display"
            .ValueMember = "Id"
            .Items.Add(New cListItem("Invoice Period:", InvCalc.InvoicePeriod))
            .Items.Add(New cListItem("Period Beginning Date: ", InvCalc.BeginDate))
            .Items.Add(New cListItem("Period Ending Date: ", InvCalc.EndingDate))
            .Items.Add(New cListItem("Variable Amount", InvCalc.Variable))
            .Items.Add(New cListItem("Fixed Amount", InvCalc.Fixed))
            .Items.Add(New cListItem("Hourly Rate", InvCalc.Hourly))
            .Items.Add(New cListItem("Manual Quantity/Hours Entry", InvCalc.Manual))
            .Items.Add(New cListItem("Fixed Quantity/Hours Entry", InvCalc.Fix))
            .Items.Add(New cListItem("None: Blank Line", InvCalc.Blank))
            .Items.Add(New cListItem("None: Title Only", InvCalc.Title))
            .Items.Add(New cListItem("Amount Per Payroll Record", InvCalc.PerPayrollRecord))
            .Items.Add(New cListItem("Amount Per Payroll Check Printed", InvCalc.PerPayrollCheckPrinted))
            .Items.Add(New cListItem("Amount Per Payroll Direct Deposit", InvCalc.PerPayrollDirectDeposit))
            .Items.Add(New cListItem("Amount Per Form 1099 Record", InvCalc.PerForm1099Record))
            .Items.Add(New cListItem("Amount Per Form 1099 Check Printed", InvCalc.PerForm1099CheckPrinted))
            .Items.Add(New cListItem("Amount Per Form 1099 Direct Deposit", InvCalc.PerForm1099DirectDeposit))
            .Items.Add(New cListItem("Previous Balance: Selected Invoice", InvCalc.PreInvoice))
            .Items.Add(New cListItem("Previous Balance: Adjustment-Debit", InvCalc.PreAdjDebit))
            .Items.Add(New cListItem("Previous Balance: Adjustment-Credit", InvCalc.PreAdjCredit))
            .Items.Add(New cListItem("Previous Balance: Adjusted-Total", InvCalc.PreAdjTotal))
        End With

        ' The amount and rate boxes set here are rewritten by Fill, which decides per method which
        ' stored value each box shows.
        txtTitle.Text = mo_CoInvItm.Title
        txtAmount.Text = mo_CoInvItm.Amount
        txtRate.Text = mo_CoInvItm.Amount
        chkPrintZero.Checked = mo_CoInvItm.PrintZero
        chkPrintRate.Checked = mo_CoInvItm.PrintRate
        chkPrintCount.Checked = mo_CoInvItm.PrintCount
        chkApplyNeg.Checked = mo_CoInvItm.ApplyNeg
        chkEditTitle.Checked = mo_CoInvItm.EditTitle
        chkUseFixedAmt.Checked = mo_CoInvItm.UseFixedAmt
        txtFixedCount.Text = mo_CoInvItm.FixedCount
        chkNoEffect.Checked = mo_CoInvItm.NoEffectTtl

        ' 320 is the normal height; only the Fix method grows the form to 344 to show the fixed
        ' count controls.
        Me.Height = 320
        ' Fill runs after the check boxes are set because its Fix branch reads
        ' chkUseFixedAmt.Checked.
        Fill()
        ' Setting the controls above fires the change handlers, which mark the form dirty;
        ' clearing here makes a freshly loaded form clean.
        mb_frmDirty = False
    End Sub

    Private Sub Fill()

        ' Selecting the matching entry raises cmbCalc_SelectedIndexChanged, which sets the enabled
        ' states and the label caption. If no Id matches, nothing is selected and that handler
        ' does not run.
        For liIndex As Integer = 0 To Me.cmbCalc.Items.Count - 1
            If CType(Me.cmbCalc.Items(liIndex), cListItem).Id = mo_CoInvItm.Calc Then
                Me.cmbCalc.SelectedIndex = liIndex
                Exit For
            End If
        Next

        ' Runs after the selection because the combo handler zeroes the amount box for several
        ' methods; the values written here win. Money uses "0.00" and rates "0.00####", e.g. rate
        ' 12.5 shows "12.50" and 0.1234567 shows "0.123457".
        Select Case mo_CoInvItm.Calc
            Case InvCalc.BeginDate, InvCalc.EndingDate, InvCalc.InvoicePeriod, InvCalc.Blank, InvCalc.Title
                txtAmount.Text = Format(0, "0.00")
                txtRate.Text = Format(0, "0.00####")
            Case InvCalc.Fixed, InvCalc.Variable, InvCalc.PreAdjCredit, InvCalc.PreAdjDebit
                txtAmount.Text = Format(mo_CoInvItm.Amount, "0.00")
                txtRate.Text = Format(0, "0.00####")
            Case InvCalc.Fix
                ' With a fixed amount the box holds money. Otherwise it holds the per-unit rate
                ' with up to six decimals, matching the "Rate:" caption the combo handler sets.
                If chkUseFixedAmt.Checked = True Then
                    txtAmount.Text = Format(mo_CoInvItm.Amount, "0.00")
                    txtRate.Text = Format(0, "0.00####")
                Else
                    txtRate.Text = Format(mo_CoInvItm.Rate, "0.00####")
                    txtAmount.Text = Format(mo_CoInvItm.Rate, "0.00####")
                End If
            Case InvCalc.PreInvoice
                txtAmount.Text = Format(0, "0.00")
                txtRate.Text = Format(0, "0.00####")
            Case InvCalc.PreAdjTotal
                txtAmount.Text = Format(0, "0.00")
                txtRate.Text = Format(0, "0.00####")
            ' Per-unit methods (hourly, manual entry, per payroll or 1099 record and similar) show
            ' their rate in the amount box, since that box is the one the user edits.
            Case Else
                'is by a rate
                txtRate.Text = Format(mo_CoInvItm.Rate, "0.00####")
                txtAmount.Text = Format(mo_CoInvItm.Rate, "0.00####")
        End Select

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Save()
    End Sub

    ''' <summary>
    ''' Configures the form for the chosen method: which print and option boxes are usable, which
    ''' are forced on or off, whether the fixed count is shown, and the amount label's caption. Save
    ''' relies on that caption to choose its range check.
    ''' </summary>
    Private Sub cmbCalc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCalc.SelectedIndexChanged
        Select Case CType(cmbCalc.SelectedItem, cListItem).Id
            ' Date and blank lines carry no money: every option is cleared and locked, and the
            ' amount is forced to zero.
            Case InvCalc.Blank, InvCalc.BeginDate, InvCalc.InvoicePeriod, InvCalc.EndingDate
                txtAmount.Enabled = False
                chkPrintZero.Enabled = False
                chkPrintRate.Enabled = False
                chkPrintCount.Enabled = False
                chkApplyNeg.Enabled = False
                chkEditTitle.Enabled = False
                chkPrintZero.Checked = False
                chkPrintRate.Checked = False
                chkPrintCount.Checked = False
                chkApplyNeg.Checked = False
                chkEditTitle.Checked = False
                lblFixedCount.Visible = False
                txtFixedCount.Visible = False
                txtAmount.Text = Format(0, "0.00")
                chkUseFixedAmt.Checked = False
                chkUseFixedAmt.Visible = False
                chkNoEffect.Checked = False
                chkNoEffect.Enabled = False
                Me.Height = 320
            ' A title line may still set the edit-title option, so that box is enabled and keeps
            ' its current check state.
            Case InvCalc.Title
                txtAmount.Enabled = False
                chkPrintZero.Enabled = False
                chkPrintRate.Enabled = False
                chkPrintCount.Enabled = False
                chkApplyNeg.Enabled = False
                chkEditTitle.Enabled = True
                chkPrintZero.Checked = False
                chkPrintRate.Checked = False
                chkPrintCount.Checked = False
                chkApplyNeg.Checked = False
                lblFixedCount.Visible = False
                txtFixedCount.Visible = False
                txtAmount.Text = Format(0, "0.00")
                chkUseFixedAmt.Checked = False
                chkUseFixedAmt.Visible = False
                chkNoEffect.Checked = False
                chkNoEffect.Enabled = False
            ' A previous-invoice line has no entered amount, but print-zero and no-effect stay
            ' available.
            Case InvCalc.PreInvoice
                txtAmount.Enabled = False
                chkPrintZero.Enabled = True
                chkPrintRate.Enabled = False
                chkPrintCount.Enabled = False
                chkApplyNeg.Enabled = False
                chkEditTitle.Enabled = False
                chkPrintRate.Checked = False
                chkPrintCount.Checked = False
                chkApplyNeg.Checked = False
                chkEditTitle.Checked = False
                lblFixedCount.Visible = False
                txtFixedCount.Visible = False
                txtAmount.Text = Format(0, "0.00")
                chkUseFixedAmt.Checked = False
                chkUseFixedAmt.Visible = False
                chkNoEffect.Enabled = True
                Me.Height = 320
            ' Adjustment lines take a typed amount, and no-effect is forced on and locked. The
            ' amount box is zeroed here; during loading Fill writes the stored amount back
            ' afterwards.
            Case InvCalc.PreAdjDebit, InvCalc.PreAdjCredit
                txtAmount.Enabled = True
                chkPrintZero.Enabled = True
                chkPrintRate.Enabled = False
                chkPrintCount.Enabled = False
                chkApplyNeg.Enabled = False
                chkEditTitle.Enabled = True
                chkPrintRate.Checked = False
                chkPrintCount.Checked = False
                chkApplyNeg.Checked = False
                lblFixedCount.Visible = False
                txtFixedCount.Visible = False
                txtAmount.Text = Format(0, "0.00")
                chkUseFixedAmt.Checked = False
                chkUseFixedAmt.Visible = False
                chkNoEffect.Checked = True
                chkNoEffect.Enabled = False
                Me.Height = 320
            Case InvCalc.PreAdjTotal
                txtAmount.Enabled = False
                chkPrintZero.Enabled = True
                chkPrintRate.Enabled = False
                chkPrintCount.Enabled = False
                chkApplyNeg.Enabled = False
                chkEditTitle.Enabled = False
                chkPrintRate.Checked = False
                chkPrintCount.Checked = False
                chkApplyNeg.Checked = False
                chkEditTitle.Checked = False
                lblFixedCount.Visible = False
                txtFixedCount.Visible = False
                txtAmount.Text = Format(0, "0.00")
                chkUseFixedAmt.Checked = False
                chkUseFixedAmt.Visible = False
                chkNoEffect.Enabled = True
                Me.Height = 320
            ' Fixed and variable amounts are money, so there is no rate or count to print.
            Case InvCalc.Fixed, InvCalc.Variable
                lblAmount.Text = "Amount:"
                txtAmount.Enabled = True
                chkPrintZero.Enabled = True
                chkPrintRate.Enabled = False
                chkPrintCount.Enabled = False
                chkPrintRate.Checked = False
                chkPrintCount.Checked = False
                chkApplyNeg.Enabled = True
                chkEditTitle.Enabled = True
                lblFixedCount.Visible = False
                txtFixedCount.Visible = False
                chkUseFixedAmt.Checked = False
                chkUseFixedAmt.Visible = False
                chkNoEffect.Enabled = True
                Me.Height = 320
            ' Fix is the only method showing the fixed count and the use-fixed-amount box. The
            ' caption follows that box: "Amount:" when checked, "Rate:" when not.
            Case InvCalc.Fix
                txtAmount.Enabled = True
                chkPrintZero.Enabled = True
                chkApplyNeg.Enabled = True
                chkEditTitle.Enabled = True
                lblFixedCount.Visible = True
                txtFixedCount.Visible = True
                chkUseFixedAmt.Visible = True
                chkNoEffect.Enabled = True
                If chkUseFixedAmt.Checked = True Then
                    lblAmount.Text = "Amount:"
                    chkPrintRate.Enabled = False
                    chkPrintRate.Checked = False
                    chkPrintCount.Enabled = True
                    chkNoEffect.Enabled = True
                Else
                    lblAmount.Text = "Rate:"
                    chkPrintRate.Enabled = True
                    chkPrintCount.Enabled = True
                End If
                Me.Height = 344
            ' The caption "Rate: " has a trailing space; Save trims it before comparing, so it is
            ' still treated as a rate.
            Case Else
                'is by a rate
                lblAmount.Text = "Rate: "
                txtAmount.Enabled = True
                chkPrintZero.Enabled = True
                chkPrintRate.Enabled = True
                chkPrintCount.Enabled = True
                chkApplyNeg.Enabled = True
                chkEditTitle.Enabled = True
                lblFixedCount.Visible = False
                txtFixedCount.Visible = False
                chkUseFixedAmt.Checked = False
                chkUseFixedAmt.Visible = False
                chkNoEffect.Enabled = True
                Me.Height = 320
        End Select

        ' Also set while Display loads the combo; Display clears it afterwards.
        mb_frmDirty = True
    End Sub

    Private Sub chkUseFixedAmt_CheckedChanged( _
        ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles chkUseFixedAmt.CheckedChanged
        ' Checking switches the box to a money amount and turns off rate and count printing.
        ' Unchecking returns to rate mode, with both print options on, only when the method is
        ' Fix.
        If chkUseFixedAmt.Checked = True Then

            lblAmount.Text = "Amount:"
            chkPrintRate.Checked = False
            chkPrintRate.Enabled = False
            chkPrintCount.Checked = False
            chkPrintCount.Enabled = False
        ElseIf CType(cmbCalc.SelectedItem, cListItem).Id = InvCalc.Fix Then
            lblAmount.Text = "Rate:"
            chkPrintRate.Checked = True
            chkPrintRate.Enabled = True
            chkPrintCount.Checked = True
            chkPrintCount.Enabled = True
        End If

        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' Checks the amount and fixed count, applies range limits chosen by the label's caption,
    ''' copies the controls into the item and saves it. Then it closes the form and reopens the
    ''' invoice setup form, as Cancel does.
    ''' </summary>
    Private Sub Save()
        Dim fInvInit As frmCoInvSetup
        Dim ls_Title1 As String
        Dim ls_Prompt1 As String = Nothing

        ' The fixed count is checked for every method, not only Fix. Example: amount "abc" with
        ' count "5" gives the amount or rate message, and Yes turns the amount into "0".
        If (IsNumeric(txtAmount.Text) = False Or IsNumeric(txtFixedCount.Text) = False) Then

            If (IsNumeric(txtAmount.Text) = False And IsNumeric(txtFixedCount.Text) = True) Then
                If lblAmount.Text.Trim = "Amount:" Then
                    ls_Prompt1 = "The amount must be a numeric value. It will be given the value of zero. " & vbCrLf
                Else
                    ls_Prompt1 = "The rate must be a numeric value. It will be given the value of zero. " & vbCrLf
                End If
            End If

            If (IsNumeric(txtFixedCount.Text) = False And IsNumeric(txtAmount.Text) = True) Then
                ls_Prompt1 = "The quanty/count must be a numeric value. It will be given the value of zero. " & vbCrLf
            End If

            If (IsNumeric(txtFixedCount.Text) = False And IsNumeric(txtAmount.Text) = False) Then
                If lblAmount.Text = "Amount:" Then
                    ls_Prompt1 = "Amount and quantity/count must be numeric values. Each will be given the value of zero. " & vbCrLf
                Else
                    ls_Prompt1 = "Rate and quantity/count must be numeric values. Each will be given the value of zero. " & vbCrLf
                End If
            End If

            ' Answering No leaves DialogResult unchanged, so a save started from the closing
            ' handler cancels the close.
            ls_Prompt1 = ls_Prompt1 & "Is this what you want?"
            ls_Title1 = "Numeric Value"

            If (MessageBox.Show(ls_Prompt1, ls_Title1, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No) Then
                Exit Sub
            Else

                If (IsNumeric(txtAmount.Text) = False And IsNumeric(txtFixedCount.Text) = True) Then
                    txtAmount.Text = "0"
                ElseIf (IsNumeric(txtFixedCount.Text) = False And IsNumeric(txtAmount.Text) = True) Then
                    txtFixedCount.Text = "0"
                Else
                    txtAmount.Text = "0"
                    txtFixedCount.Text = "0"
                End If

            End If
        End If

        ' Limits depend on the caption: money up to 10,000,000,000, rate up to 1,000,000, fixed
        ' count up to 100,000,000. Only upper limits are tested, so a negative value passes
        ' through.
        ls_Title1 = "Value Out of Range"
        If lblAmount.Text.Trim = "Amount:" Then
            If CDec(txtAmount.Text) > 10000000000D Then
                ls_Prompt1 = "The amount can not be greater than $10,000,000,000. " & vbCrLf & vbCrLf
                ls_Prompt1 = ls_Prompt1 & "Decimals can be carried out 2 places."
                MessageBox.Show(ls_Prompt1, ls_Title1)

                Exit Sub
            End If
        End If

        If lblAmount.Text.Trim = "Rate:" Then
            If CDbl(txtAmount.Text) > 1000000 Then
                ls_Prompt1 = "The rate can not be greater than 1,000,000. " & vbCrLf & vbCrLf
                ls_Prompt1 = ls_Prompt1 & "Decimals can be carried out 6 places (ie 999999.999999). "
                MessageBox.Show(ls_Prompt1, ls_Title1)

                Exit Sub
            End If
        End If

        If CDbl(txtFixedCount.Text) > 100000000 Then
            ls_Prompt1 = "Fixed Count can not be greater than 100,000,000. " & vbCrLf & vbCrLf
            ls_Prompt1 = ls_Prompt1 & "Decimals can be carried out 4 places. "
            MessageBox.Show(ls_Prompt1, ls_Title1)

            Exit Sub
        End If

        ' The method is always taken from the combo selection, so it must not be empty here.
        mo_CoInvItm.Calc = CType(CType(cmbCalc.SelectedItem, cListItem).Id, InvCalc)

        ' Moves each value into the box the item expects. For per-unit methods the typed rate goes
        ' to the rate box and the amount becomes zero: Hourly with "25.5" stores Rate 25.5 and
        ' Amount 0.
        Select Case mo_CoInvItm.Calc
            Case InvCalc.BeginDate, InvCalc.EndingDate, InvCalc.InvoicePeriod, InvCalc.Blank, InvCalc.Title
                txtAmount.Text = Format(0, "0.00")
                txtRate.Text = Format(0, "0.00####")
                mo_CoInvItm.Amount = CDec(txtAmount.Text)
                mo_CoInvItm.Rate = CDbl(txtRate.Text)
            Case InvCalc.PreInvoice
                mo_CoInvItm.Amount = CDec(txtAmount.Text)
                mo_CoInvItm.Rate = CDbl(txtRate.Text)
            Case InvCalc.PreAdjDebit
                mo_CoInvItm.Amount = CDec(txtAmount.Text)
                mo_CoInvItm.Rate = CDbl(txtRate.Text)
            Case InvCalc.PreAdjCredit
                mo_CoInvItm.Amount = CDec(txtAmount.Text)
                mo_CoInvItm.Rate = CDbl(txtRate.Text)
            Case InvCalc.PreAdjTotal
                mo_CoInvItm.Amount = CDec(txtAmount.Text)
                mo_CoInvItm.Rate = CDbl(txtRate.Text)
            Case InvCalc.Fixed, InvCalc.Variable
                mo_CoInvItm.Amount = CDec(txtAmount.Text)
                mo_CoInvItm.Rate = CDbl(txtRate.Text)
            ' Without a fixed amount Fix behaves like a rate method. With one, the amount stays
            ' and the rate comes from the rate box, which Fill set to zero.
            Case InvCalc.Fix
                If chkUseFixedAmt.Checked = False Then
                    txtRate.Text = txtAmount.Text
                    txtAmount.Text = Format(0, "0.00")
                End If
                mo_CoInvItm.Amount = CDec(txtAmount.Text)
                mo_CoInvItm.Rate = CDbl(txtRate.Text)
            Case Else
                'by rate
                txtRate.Text = txtAmount.Text
                txtAmount.Text = Format(0, "0.00")
                mo_CoInvItm.Amount = CDec(txtAmount.Text)
                mo_CoInvItm.Rate = CDbl(txtRate.Text)
        End Select
        ' Reads the boxes as the Select left them, so these match the values assigned in the
        ' branches.
        mo_CoInvItm.Amount = CDec(txtAmount.Text)
        mo_CoInvItm.Rate = CDbl(txtRate.Text)
        mo_CoInvItm.PrintZero = chkPrintZero.Checked
        mo_CoInvItm.PrintRate = chkPrintRate.Checked
        mo_CoInvItm.PrintCount = chkPrintCount.Checked
        mo_CoInvItm.ApplyNeg = chkApplyNeg.Checked
        mo_CoInvItm.EditTitle = chkEditTitle.Checked
        mo_CoInvItm.UseFixedAmt = chkUseFixedAmt.Checked
        mo_CoInvItm.FixedCount = CDbl(txtFixedCount.Text)
        mo_CoInvItm.NoEffectTtl = chkNoEffect.Checked
        ' DialogResult and the dirty flag are set before Close so the closing handler lets the
        ' form go without prompting.
        mo_CoInvItm.Save(go_Company.Connection)
        Me.DialogResult = DialogResult.OK
        mb_frmDirty = False
        Me.Close()
        If clsCMain.ClearAllForms() = True Then
            fInvInit = New frmCoInvSetup(InvFrmRtn.ItmMnt)
            go_FormStack.Push(Me)
            fInvInit.Show()
        End If
    End Sub

    ''' <summary>
    ''' Any edit marks the form dirty. The combo and chkUseFixedAmt set the flag in their own
    ''' handlers, and the rate box is not listed.
    ''' </summary>
    Private Sub frm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, txtAmount.TextChanged, txtFixedCount.TextChanged, chkPrintZero.CheckedChanged, chkPrintRate.CheckedChanged, chkPrintCount.CheckedChanged, chkNoEffect.CheckedChanged, chkEditTitle.CheckedChanged, chkApplyNeg.CheckedChanged
        mb_frmDirty = True
    End Sub

#Region " Help "
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    ''' <summary>
    ''' Marking the F1 request handled stops it here, so it opens the same topic as the Help button.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        ' Both help paths pass fMain and the "InvItemConfigure" topic key to cGenB.ShowHelpTopic.
        cGenB.ShowHelpTopic(fMain, "InvItemConfigure")
    End Sub

#End Region

End Class
