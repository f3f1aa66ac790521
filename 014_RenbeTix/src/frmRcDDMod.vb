' Shows a dialog that edits one direct deposit record handed in by the caller, and changes that
' record only when OK passes its checks. The constructor stores the record and an edit permission
' flag, then Display fills the pick lists, loads routing numbers already used in the aRcDD table,
' copies the record into the controls and enables fields. btnOK_Click checks for blank entries,
' writes the control values back into the same record and returns DialogResult OK. Cancel closes
' without touching the record. Validating handlers check the routing number and amount as focus
' leaves each box.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Public Class frmRcDDMod
#Region "Form Code"
#Region "Variables"
    ''' <summary>
    ''' btnOK_Click sets this object's properties in place, so edits reach whatever object the
    ''' caller passed in, and only after every check passes.
    ''' </summary>
    Private mo_RcDD As clsRcDD
    Private WithEvents erp As New ErrorProvider
    ''' <summary>
    ''' When False, every input, the check box and btnOK stay disabled, so the dialog only shows the
    ''' record.
    ''' </summary>
    Private mb_CanModify As Boolean
#End Region
#Region "Constructor"
    Friend Sub New(ByVal as_RcName As String, ByVal ao_RcDD As clsRcDD, ByVal ab_CanModify As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        mo_RcDD = ao_RcDD
        mb_CanModify = ab_CanModify

        ' Fill in blank text boxes
        txtRecipient.Text = as_RcName

        ' Display reads mo_RcDD and mb_CanModify, so it must run after both are set.
        Display()
    End Sub
#End Region
#Region "Display"
    Private Sub Display()

        ' Places the dialog 100 pixels right of and 200 pixels below the main form's corner.
        Me.Left = fMain.Left + 100
        Me.Top = fMain.Top + 200

        ' Setup Calculations
        cboCalculation.Items.Add("Amount")
        ' The item index is the DDCalculation value. Display selects CInt(Calculation) and
        ' btnOK_Click casts SelectedIndex back, so this order must match the enum. The label
        ' switch in cboCalculation_SelectedIndexChanged also assumes index 0 is Amount.
        cboCalculation.Items.Add("Percentage of Net Pay")

        ' Setup Transactions Codes
        With cboTransactionCode
            .DisplayMember = "Display"
            ' Each item keeps the enum's integer as Id. Display finds the selection by Id and
            ' btnOK_Click casts Id back to DDTransactionCode.
            .Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(DDTransactionCode.ACHCheckingCredit), CInt(DDTransactionCode.ACHCheckingCredit)))
            .Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(DDTransactionCode.ACHSavingCredit), CInt(DDTransactionCode.ACHSavingCredit)))
            .Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(DDTransactionCode.ACHGLCredit), CInt(DDTransactionCode.ACHGLCredit)))
            .Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(DDTransactionCode.ACHCheckingZeroCredit), CInt(DDTransactionCode.ACHCheckingZeroCredit)))
            .Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(DDTransactionCode.ACHSavingZeroCredit), CInt(DDTransactionCode.ACHSavingZeroCredit)))
            .Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(DDTransactionCode.ACHGLZeroCredit), CInt(DDTransactionCode.ACHGLZeroCredit)))
        End With

        ' Load the ComboBox with bank routing numbers from existing accounts
        Dim oCmd As New OleDb.OleDbCommand
        ' Uses the company's shared connection. The reader is closed after the loop so that
        ' connection can run other commands.
        oCmd.Connection = go_Company.Connection
        oCmd.CommandText = "SELECT DISTINCT BankACH FROM aRcDD ORDER BY BankACH"
        Dim oRS As OleDb.OleDbDataReader = oCmd.ExecuteReader
        Do While oRS.Read
            ' DISTINCT keeps each routing number once. The box still accepts typed text, so a
            ' number not yet used can be entered.
            cboBankACH.Items.Add(CStr(oRS("BankACH")))
        Loop
        oRS.Close()

        ' Setting Text rather than a list index lets a routing number that is not in the list
        ' still show.
        cboBankACH.Text = mo_RcDD.BankACH
        txtAccount.Text = mo_RcDD.Account
        cboCalculation.SelectedIndex = CInt(mo_RcDD.Calculation)
        ' A Rate of -1 marks the remaining balance and appears as the word BALANCE, which
        ' btnOK_Click turns back into -1. For example, a Rate of 25 appears as 25.00.
        If mo_RcDD.Rate = -1 Then
            txtAmount.Text = "BALANCE"
        Else
            txtAmount.Text = Format(mo_RcDD.Rate, "0.00")
        End If

        ' If no item's Id matches the stored code, SelectedIndex stays -1, and btnOK_Click then
        ' refuses to save.
        For I As Integer = 0 To cboTransactionCode.Items.Count - 1
            If CType(cboTransactionCode.Items(I), cListItem).Id = CInt(mo_RcDD.TransactionCode) Then
                cboTransactionCode.SelectedIndex = I
                Exit For
            End If
        Next

        chk.Checked = CBool(mo_RcDD.IsActive)

        ' Fields are editable only when the user may modify and the record is active. The check
        ' box depends only on permission, so an inactive record can be switched back on.
        ' chk_CheckedChanged repeats this rule, so keep the two in step.
        lblBankACH.Enabled = mb_CanModify And chk.Checked
        cboBankACH.Enabled = mb_CanModify And chk.Checked
        lblAccount.Enabled = mb_CanModify And chk.Checked
        txtAccount.Enabled = mb_CanModify And chk.Checked
        lblCalculation.Enabled = mb_CanModify And chk.Checked
        cboCalculation.Enabled = mb_CanModify And chk.Checked
        lblAmount.Enabled = mb_CanModify And chk.Checked
        txtAmount.Enabled = mb_CanModify And chk.Checked
        lblTransactionCode.Enabled = mb_CanModify And chk.Checked
        cboTransactionCode.Enabled = mb_CanModify And chk.Checked
        chk.Enabled = mb_CanModify
        btnOK.Enabled = mb_CanModify
    End Sub
#End Region
#Region "Form Control Validation"
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Checks stop at the first failure. Error icons set here are cleared by the TextChanged
        ' handlers.
        If cboBankACH.Text.Trim = "" Then
            erp.SetError(cboBankACH, "Blank Routing Number")
            MessageBox.Show("The bank routing number cannot be left blank.", "Blank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf txtAccount.Text.Trim = "" Then
            erp.SetError(txtAccount, "Blank Account Number")
            MessageBox.Show("The account number cannot be left blank.", "Blank Account Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf cboTransactionCode.SelectedItem Is Nothing Then
            ' A new entry's code (Create) and any stored code outside the six listed are none the
            ' deposit file can write, so one of the six must be picked.
            MessageBox.Show("The transaction code cannot be left blank.", "Blank Transaction Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            mo_RcDD.BankACH = cboBankACH.Text
            mo_RcDD.Account = txtAccount.Text
            mo_RcDD.Calculation = CType(cboCalculation.SelectedIndex, DDCalculation)

            ' Numeric text is used as typed, so 12.5 gives 12.5 and -1 gives the balance marker.
            ' BALANCE in any case, with surrounding spaces, also gives -1, and any other text
            ' gives 0.
            If IsNumeric(txtAmount.Text) Then
                mo_RcDD.Rate = CDec(txtAmount.Text)
            Else
                'Check for string "balance"
                If txtAmount.Text.ToUpper.Trim = "BALANCE" Then
                    mo_RcDD.Rate = -1
                Else
                    'Just default 0.00 for now
                    mo_RcDD.Rate = 0D
                End If
            End If

            mo_RcDD.TransactionCode = CType(CType(cboTransactionCode.SelectedItem, cListItem).Id, DDTransactionCode)
            mo_RcDD.IsActive = chk.Checked
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub Ctl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress, txtAccount.KeyPress, cboTransactionCode.KeyPress, cboCalculation.KeyPress, cboBankACH.KeyPress, chk.KeyPress
        ' Key code 13 is Enter. When the user's setting is on, it is turned into a Tab, and
        ' Handled stops the Enter from going any further.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
    Private Sub cboBankACH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBankACH.Validating
        ' Setting Cancel keeps focus in the box until the routing number passes cGen.IsValid.
        If Not cGen.IsValid(cboBankACH.Text, ValidateDataType.IsRoutingNumber, True) Then
            e.Cancel = True
            erp.SetError(Me.cboBankACH, "Invalid Bank Routing Number")
            MessageBox.Show("The bank routing number is invalid", "Invalid Bank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
        ' Calculation
        If cboCalculation.SelectedIndex = 0 Then
            lblAmount.Text = "Amount:"
        Else
            lblAmount.Text = "Percent:"
        End If
    End Sub
    Private Sub cboBankACH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankACH.TextChanged
        ' Clears the routing number error icon as soon as the text changes.
        erp.SetError(cboBankACH, "")
    End Sub
    Private Sub txtAmount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAmount.Validating

        If IsNumeric(txtAmount.Text) Then
            ' Only values below -1 are refused, so -1 passes as the balance marker. Non-numeric
            ' text is left for btnOK_Click to handle.
            If CDec(txtAmount.Text) < -1 Then
                e.Cancel = True
                erp.SetError(Me.txtAmount, "Invalid Amount or Percentage")
                MessageBox.Show("The amount or percent of net pay must be greater than zero", "Invalid Amount or Percentage")
            End If
        End If
    End Sub
    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged

        erp.SetError(txtAmount, "")

    End Sub
    Private Sub txtAccount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccount.TextChanged
        erp.SetError(txtAccount, "")
    End Sub
#End Region
#Region "Help Code"
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops default help processing, so only ShowHelp runs.
        hlpevent.Handled = True
        ShowHelp()

    End Sub
    Private Sub ShowHelp()

        ' Opens the help topic keyed RcDDMod, with the main form as owner.
        cGenB.ShowHelpTopic(fMain, "RcDDMod")

    End Sub
#End Region
    ''' <summary>
    ''' Repeats Display's enable rule so that toggling the check box updates the fields at once. chk
    ''' and btnOK depend only on permission and are left alone here.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged

        lblBankACH.Enabled = mb_CanModify And chk.Checked
        cboBankACH.Enabled = mb_CanModify And chk.Checked
        lblAccount.Enabled = mb_CanModify And chk.Checked
        txtAccount.Enabled = mb_CanModify And chk.Checked
        lblCalculation.Enabled = mb_CanModify And chk.Checked
        cboCalculation.Enabled = mb_CanModify And chk.Checked
        lblAmount.Enabled = mb_CanModify And chk.Checked
        txtAmount.Enabled = mb_CanModify And chk.Checked
        lblTransactionCode.Enabled = mb_CanModify And chk.Checked
        cboTransactionCode.Enabled = mb_CanModify And chk.Checked

    End Sub
#End Region

End Class
