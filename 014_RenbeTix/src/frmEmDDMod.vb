' Dialog for viewing and editing one employee's direct-deposit record, held in the clsEmDD object
' handed to the constructor. The constructor stores that object and a modify flag, then Display
' fills the choice lists, copies the record's values into the controls, and enables fields by the
' modify and active flags. OK checks that the routing and account numbers are not blank, then
' writes every control back into the same object and closes with DialogResult OK; Cancel closes
' without writing anything. Validating handlers keep focus on a bad routing number or amount, and
' TextChanged handlers clear the matching error icon.
Imports System.Data.OleDb
Public Class frmEmDDMod

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Edited in place: the caller reads the changes back from this same object after an OK result.
    ''' </summary>
    Private mo_EmDD As clsEmDD
    ''' <summary>
    ''' When False, every input and the OK button stay disabled, so the dialog only displays the
    ''' record.
    ''' </summary>
    Private mb_CanModify As Boolean
    ''' <summary>
    ''' Shared error icon provider; each SetError with an empty string removes the icon again.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    Friend Sub New(ByVal as_EmName As String, ByVal ao_Emdd As clsEmDD, ByVal ab_CanModify As Boolean)
        MyBase.New()
        InitializeComponent()
        mo_EmDD = ao_Emdd
        mb_CanModify = ab_CanModify
        Me.txtEmployee.Text = as_EmName
        ' Runs after InitializeComponent so the controls exist before they are filled.
        Display()
    End Sub

    Private Sub Display()
        Me.Left = modMain.fMain.Left + 100
        Me.Top = modMain.fMain.Top + 200
        ' Order matters: Calculation is stored as the list index, so index 0 is Amount and 1 is
        ' Percentage of Net Pay, both when loading and when saving.
        Me.cboCalculation.Items.Add("Amount")
        Me.cboCalculation.Items.Add("Percentage of Net Pay")
        Me.cboTransactionCode.DisplayMember = "Display"
        ' Each item pairs display text with its enum value; the selection loop further down and
        ' btnOK_Click both match items by Id.
        Me.cboTransactionCode.Items.Add(New cListItem(RenbeTix.Support.cGenB.DDTrasactionCodeAsString(RenbeTix.Support.cEnum.DDTransactionCode.Checking_Deposit), RenbeTix.Support.cEnum.DDTransactionCode.Checking_Deposit))
        Me.cboTransactionCode.Items.Add(New cListItem(RenbeTix.Support.cGenB.DDTrasactionCodeAsString(RenbeTix.Support.cEnum.DDTransactionCode.Savings_Deposit), RenbeTix.Support.cEnum.DDTransactionCode.Savings_Deposit))
        Me.cboTransactionCode.Items.Add(New cListItem(RenbeTix.Support.cGenB.DDTrasactionCodeAsString(RenbeTix.Support.cEnum.DDTransactionCode.General_Ledger_Deposit), RenbeTix.Support.cEnum.DDTransactionCode.General_Ledger_Deposit))
        Me.cboTransactionCode.Items.Add(New cListItem(RenbeTix.Support.cGenB.DDTrasactionCodeAsString(RenbeTix.Support.cEnum.DDTransactionCode.Checking_Pre_Notification), RenbeTix.Support.cEnum.DDTransactionCode.Checking_Pre_Notification))
        Me.cboTransactionCode.Items.Add(New cListItem(RenbeTix.Support.cGenB.DDTrasactionCodeAsString(RenbeTix.Support.cEnum.DDTransactionCode.Savings_Pre_Notification), RenbeTix.Support.cEnum.DDTransactionCode.Savings_Pre_Notification))
        Me.cboTransactionCode.Items.Add(New cListItem(RenbeTix.Support.cGenB.DDTrasactionCodeAsString(RenbeTix.Support.cEnum.DDTransactionCode.General_Ledger_Pre_Notification), RenbeTix.Support.cEnum.DDTransactionCode.General_Ledger_Pre_Notification))

        ' Offers every routing number already used in aEmDD as a choice, so a bank can be picked
        ' instead of retyped.
        Dim lc_DataCmd As New OleDbCommand  'Retrieve all unique bank routing numbers
        lc_DataCmd.Connection = modMain.go_Company.Connection
        lc_DataCmd.CommandText = "SELECT DISTINCT BankACH FROM aEmDD ORDER BY BankACH"
        Dim lo_DataReader As OleDbDataReader = lc_DataCmd.ExecuteReader
        Do Until lo_DataReader.Read = False
            Me.cboBankACH.Items.Add(CStr(lo_DataReader.Item("BankACH")))
        Loop
        ' Closing the reader frees the shared company connection for later commands.
        lo_DataReader.Close()

        'Display the data
        Me.cboBankACH.Text = mo_EmDD.BankACH
        Me.txtAccount.Text = mo_EmDD.Account
        Me.cboCalculation.SelectedIndex = mo_EmDD.Calculation
        ' A Rate of -1 marks the balance entry and shows as BALANCE; any other rate shows with two
        ' decimals, e.g. 12.5 becomes "12.50".
        If mo_EmDD.Rate = -1 Then
            Me.txtAmount.Text = "BALANCE"
        Else
            Me.txtAmount.Text = Format(mo_EmDD.Rate, "0.00")
        End If
        ' If no item's Id matches the stored code, no transaction code is selected.
        For i As Integer = 0 To Me.cboTransactionCode.Items.Count - 1
            If CType(Me.cboTransactionCode.Items(i), cListItem).Id = mo_EmDD.TransactionCode Then
                Me.cboTransactionCode.SelectedIndex = i
                Exit For
            End If
        Next
        Me.chk.Checked = mo_EmDD.IsActive

        'Setup the control access
        Me.lblBankACH.Enabled = mb_CanModify And Me.chk.Checked
        Me.cboBankACH.Enabled = mb_CanModify And Me.chk.Checked
        Me.lblAccount.Enabled = mb_CanModify And Me.chk.Checked
        Me.txtAccount.Enabled = mb_CanModify And Me.chk.Checked
        Me.lblCalculation.Enabled = mb_CanModify And Me.chk.Checked
        Me.cboCalculation.Enabled = mb_CanModify And Me.chk.Checked
        Me.lblAmount.Enabled = mb_CanModify And Me.chk.Checked
        Me.txtAmount.Enabled = mb_CanModify And Me.chk.Checked
        Me.lblTransactionCode.Enabled = mb_CanModify And Me.chk.Checked
        Me.cboTransactionCode.Enabled = mb_CanModify And Me.chk.Checked
        Me.chk.Enabled = mb_CanModify
        Me.btnOK.Enabled = mb_CanModify

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Only the first blank field is reported, and the record is left untouched until both
        ' checks pass.
        If Me.cboBankACH.Text.Trim = "" Then
            erp.SetError(Me.cboBankACH, "Blank Routing Number")
            MessageBox.Show("The bank routing number cannot be left blank.", "Blank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Me.txtAccount.Text.Trim = "" Then
            erp.SetError(Me.txtAccount, "Blank Account Number")
            MessageBox.Show("The account number cannot be left blank.", "Blank Account Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            mo_EmDD.BankACH = Me.cboBankACH.Text
            mo_EmDD.Account = Me.txtAccount.Text
            mo_EmDD.Calculation = Me.cboCalculation.SelectedIndex
            ' Numeric text is stored as the rate, BALANCE in any case with surrounding spaces
            ' becomes -1, and anything else becomes 0; e.g. " balance " gives -1 and "abc" gives
            ' 0.
            If IsNumeric(Me.txtAmount.Text) Then
                mo_EmDD.Rate = Me.txtAmount.Text
            ElseIf Me.txtAmount.Text.ToUpper.Trim = "BALANCE" Then
                mo_EmDD.Rate = -1
            Else : mo_EmDD.Rate = 0
            End If
            mo_EmDD.TransactionCode = CType(CType(Me.cboTransactionCode.SelectedItem, cListItem).Id, RenbeTix.Support.cEnum.DDTransactionCode)
            mo_EmDD.IsActive = Me.chk.Checked
            ' Setting DialogResult before Close is what tells the caller to read the edited
            ' record.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Ctl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBankACH.KeyPress, txtAmount.KeyPress, cboCalculation.KeyPress, txtAccount.KeyPress, chk.KeyPress, cboTransactionCode.KeyPress
        ' When the user's TabOnEnter setting is on, Enter is swallowed and replaced by a Tab
        ' keystroke, moving focus to the next control.
        If Convert.ToInt32(e.KeyChar) = CType(Keys.Enter, Integer) And modMain.go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub cboBankACH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBankACH.Validating
        ' The routing number is checked with the FederalTaxID validation type; cancelling the
        ' event keeps focus in the box until the text passes.
        If Not RenbeTix.Support.cGen.IsValid(Me.cboBankACH.Text, RenbeTix.Support.cEnum.ValidateDataType.FederalTaxID, True) Then
            e.Cancel = True
            erp.SetError(Me.cboBankACH, "Invalid Bank Routing Number")
            MessageBox.Show("The bank routing number is invalid", "Invalid Bank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
        ' Index 0 (Amount) labels the value as an amount; any other index labels it as a percent.
        If Me.cboCalculation.SelectedIndex = 0 Then
            Me.lblAmount.Text = "Amount:"
        Else : Me.lblAmount.Text = "Percent:"
        End If
    End Sub

    Private Sub cboBankACH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankACH.TextChanged
        ' Any edit clears the routing-number error icon set by the blank check or by validation.
        erp.SetError(Me.cboBankACH, "")
    End Sub

    Private Sub txtAmount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAmount.Validating
        If IsNumeric(Me.txtAmount.Text) Then
            ' Only numbers below -1 are rejected, since -1 is the balance marker; e.g. "-2" is
            ' refused while "-1", "0" and "-0.5" pass, and non-numeric text such as BALANCE is not
            ' checked here.
            If CType(Me.txtAmount.Text, Decimal) < -1 Then
                e.Cancel = True
                erp.SetError(Me.txtAmount, "Invalid Amount or Percentage")
                MessageBox.Show("The amount or percent of net pay must be greater than zero", "Invalid Amount or Percentage")
            End If
        End If
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        erp.SetError(Me.txtAmount, "")
    End Sub

    Private Sub txtAccount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccount.TextChanged
        erp.SetError(Me.txtAccount, "")
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default F1 processing so only the form's own topic
    ''' opens.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Opens the EmDDMod help topic with the main form as its owner.
        RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "EmDDMod")
    End Sub

    ''' <summary>
    ''' Reapplies the active-record enable rule whenever the checkbox is toggled.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        'Setup the control access
        Me.lblBankACH.Enabled = mb_CanModify And Me.chk.Checked
        Me.cboBankACH.Enabled = mb_CanModify And Me.chk.Checked
        Me.lblAccount.Enabled = mb_CanModify And Me.chk.Checked
        Me.txtAccount.Enabled = mb_CanModify And Me.chk.Checked
        Me.lblCalculation.Enabled = mb_CanModify And Me.chk.Checked
        Me.cboCalculation.Enabled = mb_CanModify And Me.chk.Checked
        Me.lblAmount.Enabled = mb_CanModify And Me.chk.Checked
        Me.txtAmount.Enabled = mb_CanModify And Me.chk.Checked
        Me.lblTransactionCode.Enabled = mb_CanModify And Me.chk.Checked
        Me.cboTransactionCode.Enabled = mb_CanModify And Me.chk.Checked
    End Sub

End Class
