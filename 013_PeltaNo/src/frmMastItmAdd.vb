Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB

''' <summary>
''' Adds a master billing item (an item with Id 0) or modifies one of aMasterBillItem: its title, key
''' word, calculation, rate or amount, fixed count and print choices. OK writes it to the common database;
''' closing returns to the master billing items list.
''' </summary>
Public Class frmMastItmAdd
    Inherits System.Windows.Forms.Form

    Private mo_MasInvItm As clsMasInvItm

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblKeyWord As System.Windows.Forms.Label
    Friend WithEvents txtKeyWord As System.Windows.Forms.TextBox
    Friend WithEvents lblCalculation As System.Windows.Forms.Label
    Friend WithEvents cmbCalc As System.Windows.Forms.ComboBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblFixedCount As System.Windows.Forms.Label
    Friend WithEvents txtFixedCount As System.Windows.Forms.TextBox
    Friend WithEvents chkUseFixedAmt As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintCount As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkApplyNeg As System.Windows.Forms.CheckBox
    Friend WithEvents chkEditTitle As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoEffect As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New(ByVal ao_MasInvItm As clsMasInvItm)
        MyBase.New()
        InitializeComponent()
        Me.MdiParent = fMain
        mo_MasInvItm = ao_MasInvItm
    End Sub

    Private Sub InitializeComponent()
        Dim li_Y As Integer
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblKeyWord = New System.Windows.Forms.Label
        Me.txtKeyWord = New System.Windows.Forms.TextBox
        Me.lblCalculation = New System.Windows.Forms.Label
        Me.cmbCalc = New System.Windows.Forms.ComboBox
        Me.lblRate = New System.Windows.Forms.Label
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.lblFixedCount = New System.Windows.Forms.Label
        Me.txtFixedCount = New System.Windows.Forms.TextBox
        Me.chkUseFixedAmt = New System.Windows.Forms.CheckBox
        Me.chkPrintZero = New System.Windows.Forms.CheckBox
        Me.chkPrintCount = New System.Windows.Forms.CheckBox
        Me.chkPrintRate = New System.Windows.Forms.CheckBox
        Me.chkApplyNeg = New System.Windows.Forms.CheckBox
        Me.chkEditTitle = New System.Windows.Forms.CheckBox
        Me.chkNoEffect = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        li_Y = 12
        For Each lo_Pair As Object() In New Object()() { _
                New Object() {Me.lblTitle, "Title:", Me.txtTitle}, _
                New Object() {Me.lblKeyWord, "Key Word:", Me.txtKeyWord}, _
                New Object() {Me.lblCalculation, "Calculation:", Me.cmbCalc}, _
                New Object() {Me.lblRate, "Rate:", Me.txtRate}, _
                New Object() {Me.lblAmount, "Amount:", Me.txtAmount}, _
                New Object() {Me.lblFixedCount, "Quantity/Count:", Me.txtFixedCount}}
            CType(lo_Pair(0), System.Windows.Forms.Label).Text = CStr(lo_Pair(1))
            CType(lo_Pair(0), System.Windows.Forms.Label).Location = New System.Drawing.Point(12, li_Y + 3)
            CType(lo_Pair(0), System.Windows.Forms.Label).Size = New System.Drawing.Size(100, 20)
            CType(lo_Pair(2), System.Windows.Forms.Control).Location = New System.Drawing.Point(115, li_Y)
            CType(lo_Pair(2), System.Windows.Forms.Control).Size = New System.Drawing.Size(260, 20)
            Me.Controls.Add(CType(lo_Pair(0), System.Windows.Forms.Control))
            Me.Controls.Add(CType(lo_Pair(2), System.Windows.Forms.Control))
            li_Y += 28
        Next
        Me.cmbCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        For Each lo_Chk As Object() In New Object()() { _
                New Object() {Me.chkUseFixedAmt, "Use the amount as a fixed amount"}, _
                New Object() {Me.chkPrintZero, "Print when zero"}, _
                New Object() {Me.chkPrintCount, "Print the quantity/count"}, _
                New Object() {Me.chkPrintRate, "Print the rate"}, _
                New Object() {Me.chkApplyNeg, "Apply as a credit (negative)"}, _
                New Object() {Me.chkEditTitle, "Title can be edited on the invoice"}, _
                New Object() {Me.chkNoEffect, "No effect on the invoice total"}}
            CType(lo_Chk(0), System.Windows.Forms.CheckBox).Text = CStr(lo_Chk(1))
            CType(lo_Chk(0), System.Windows.Forms.CheckBox).Location = New System.Drawing.Point(115, li_Y)
            CType(lo_Chk(0), System.Windows.Forms.CheckBox).Size = New System.Drawing.Size(260, 20)
            Me.Controls.Add(CType(lo_Chk(0), System.Windows.Forms.Control))
            li_Y += 22
        Next
        Me.btnOK.Location = New System.Drawing.Point(115, li_Y + 10)
        Me.btnOK.Size = New System.Drawing.Size(80, 25)
        Me.btnOK.Text = "&OK"
        Me.btnCancel.Location = New System.Drawing.Point(205, li_Y + 10)
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.Text = "&Cancel"
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.ClientSize = New System.Drawing.Size(390, li_Y + 50)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Text = "Master Billing Item"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmMastItmAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With cmbCalc
            .DisplayMember = "Display"
            .ValueMember = "Id"
            .Items.Add(New cListItem("Invoice Period:", InvCalc.InvPeriod))
            .Items.Add(New cListItem("Period Beginning Date: ", InvCalc.PeriodBegDate))
            .Items.Add(New cListItem("Period Ending Date: ", InvCalc.PeriodEndDate))
            .Items.Add(New cListItem("Variable Amount", InvCalc.Variable))
            .Items.Add(New cListItem("Fixed Amount", InvCalc.Fixed))
            .Items.Add(New cListItem("Hourly Rate", InvCalc.Hourly))
            .Items.Add(New cListItem("Manual Quantity/Hours Entry", InvCalc.ManualCount))
            .Items.Add(New cListItem("Fixed Quantity/Hours Entry", InvCalc.FixedCount))
            .Items.Add(New cListItem("None: Blank Line", InvCalc.BlkLine))
            .Items.Add(New cListItem("None: Title Only", InvCalc.TitleOnly))
            .Items.Add(New cListItem("Amount Per Payroll Record", InvCalc.AmtPerPayRec))
            .Items.Add(New cListItem("Amount Per Payroll Check Printed", InvCalc.AmtPerPayChkPnt))
            .Items.Add(New cListItem("Amount Per Payroll Direct Deposit", InvCalc.AmtPerPayDD))
            .Items.Add(New cListItem("Amount Per Form 1099 Record", InvCalc.AmtPer1099Rec))
            .Items.Add(New cListItem("Amount Per Form 1099 Check Printed", InvCalc.AmtPer1099ChkPnt))
            .Items.Add(New cListItem("Amount Per Form 1099 Direct Deposit", InvCalc.AmtPer1099DD))
            .Items.Add(New cListItem("Previous Balance: Selected Invoice", InvCalc.BalForward))
            .Items.Add(New cListItem("Previous Balance: Adjustment-Debit", InvCalc.PreBalAdj))
            .Items.Add(New cListItem("Previous Balance: Adjustment-Credit", InvCalc.PreBalCredit))
            .Items.Add(New cListItem("Previous Balance: Adjusted-Total", InvCalc.PreBalRemainder))
            .SelectedIndex = 3
            For li_I As Integer = 0 To .Items.Count - 1
                If CType(.Items(li_I), cListItem).Id = mo_MasInvItm.Calc Then .SelectedIndex = li_I
            Next
        End With
        If mo_MasInvItm.Id = 0 Then Text = "Add Master Billing Item" Else Text = "Modify Master Billing Item"
        txtTitle.Text = mo_MasInvItm.Title
        txtKeyWord.Text = mo_MasInvItm.KeyWord
        txtRate.Text = Format(mo_MasInvItm.Rate, "0.00####")
        txtAmount.Text = Format(mo_MasInvItm.Amount, "0.00")
        txtFixedCount.Text = Format(mo_MasInvItm.FixedCount, "0.####")
        chkUseFixedAmt.Checked = mo_MasInvItm.UseFixedAmt
        chkPrintZero.Checked = mo_MasInvItm.PrintZero
        chkPrintCount.Checked = mo_MasInvItm.PrintCount
        chkPrintRate.Checked = mo_MasInvItm.PrintRate
        chkApplyNeg.Checked = mo_MasInvItm.ApplyNeg
        chkEditTitle.Checked = mo_MasInvItm.EditTitle
        chkNoEffect.Checked = mo_MasInvItm.NoEffectTtl
    End Sub

    ''' <summary>
    ''' Writes the item. A new item goes to the end of the list and is active; a title is required and the
    ''' figures must be numbers.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Max As Object

        If txtTitle.Text.Trim = "" Then
            MessageBox.Show("The item needs a title.", "Master Billing Item", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Not (IsNumeric(txtRate.Text) And IsNumeric(txtAmount.Text) And IsNumeric(txtFixedCount.Text)) Then
            MessageBox.Show("Rate, amount and quantity/count must be numbers.", "Master Billing Item", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        mo_MasInvItm.Title = txtTitle.Text.Trim
        mo_MasInvItm.KeyWord = txtKeyWord.Text.Trim
        mo_MasInvItm.Calc = CType(cmbCalc.SelectedItem, cListItem).Id
        mo_MasInvItm.Rate = CDec(txtRate.Text)
        mo_MasInvItm.Amount = CDec(txtAmount.Text)
        mo_MasInvItm.FixedCount = CDec(txtFixedCount.Text)
        mo_MasInvItm.UseFixedAmt = chkUseFixedAmt.Checked
        mo_MasInvItm.PrintZero = chkPrintZero.Checked
        mo_MasInvItm.PrintCount = chkPrintCount.Checked
        mo_MasInvItm.PrintRate = chkPrintRate.Checked
        mo_MasInvItm.ApplyNeg = chkApplyNeg.Checked
        mo_MasInvItm.EditTitle = chkEditTitle.Checked
        mo_MasInvItm.NoEffectTtl = chkNoEffect.Checked
        If mo_MasInvItm.Id = 0 Then
            mo_MasInvItm.Status = cEnum.Status.Active
            lo_Cmd = New System.Data.OleDb.OleDbCommand("SELECT MAX(ListPosition) FROM aMasterBillItem", go_Program.Connection)
            go_Program.Connection.Open()
            lo_Max = lo_Cmd.ExecuteScalar()
            go_Program.Connection.Close()
            If lo_Max Is Nothing OrElse IsDBNull(lo_Max) Then lo_Max = 0
            mo_MasInvItm.ListPosition = CInt(lo_Max) + 1
        End If
        mo_MasInvItm.Save(go_Program.Connection)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Back to the master billing items list, read anew so it shows the change.
    ''' </summary>
    Private Sub frmMastItmAdd_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dim lo_Frm As New frmMastBillItmSetup
        go_FormStack.PopWithoutShow()
        lo_Frm.Show()
    End Sub

End Class
