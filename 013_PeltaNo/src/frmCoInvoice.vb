Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

''' <summary>
''' One invoice of the open company: its number, date and billed period, its note, its items with their counts,
''' rates and amounts, and its totals. A new invoice (Id 0) takes the company's memo, terms and address
''' choices and the next number of the numbering system the company uses (company or global); Save writes
''' it, Print shows it in the invoice preview through go_RpController. Closing returns to the invoice list
''' in the sort it was opened with. A saved invoice opened again keeps the parts the company's options make
''' read-only.
''' </summary>
Public Class frmCoInvoice
    Inherits System.Windows.Forms.Form

    Private mo_Inv As clsInv
    Private mi_InvSort As Integer
    Private mo_CoOptions As New clsCoInOptions(go_Company.Connection)
    Private ms_MessageNumSys As String = ""
    Private mb_GlbNum As Boolean = False

    Friend WithEvents lblInvNum As System.Windows.Forms.Label
    Friend WithEvents txtInvNum As System.Windows.Forms.TextBox
    Friend WithEvents lblInvDate As System.Windows.Forms.Label
    Friend WithEvents dtpInvDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents Lsv As System.Windows.Forms.ListView
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblSubTotal As System.Windows.Forms.Label
    Friend WithEvents lblCredit As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

    Public Sub New(ByVal ao_Inv As clsInv, ByVal ai_InvSort As Integer)
        MyBase.New()
        InitializeComponent()
        MdiParent = fMain
        mo_Inv = ao_Inv
        mi_InvSort = ai_InvSort
        If mo_Inv.Id = 0 Then NewInvoice()
    End Sub

    ''' <summary>
    ''' What the numbering system did for a new invoice, for the list to show; empty when there is nothing
    ''' to tell.
    ''' </summary>
    Public ReadOnly Property MessageNumSys() As String
        Get
            Return ms_MessageNumSys
        End Get
    End Property

    Private Sub InitializeComponent()
        Me.lblInvNum = New System.Windows.Forms.Label
        Me.txtInvNum = New System.Windows.Forms.TextBox
        Me.lblInvDate = New System.Windows.Forms.Label
        Me.dtpInvDate = New System.Windows.Forms.DateTimePicker
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.Lsv = New System.Windows.Forms.ListView
        Me.lblQty = New System.Windows.Forms.Label
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.lblRate = New System.Windows.Forms.Label
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblSubTotal = New System.Windows.Forms.Label
        Me.lblCredit = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblNote = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblInvNum.Location = New System.Drawing.Point(12, 15)
        Me.lblInvNum.Size = New System.Drawing.Size(90, 20)
        Me.lblInvNum.Text = "Invoice No.:"
        Me.txtInvNum.Location = New System.Drawing.Point(105, 12)
        Me.txtInvNum.Size = New System.Drawing.Size(120, 20)
        Me.lblInvDate.Location = New System.Drawing.Point(245, 15)
        Me.lblInvDate.Size = New System.Drawing.Size(90, 20)
        Me.lblInvDate.Text = "Invoice Date:"
        Me.dtpInvDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpInvDate.Location = New System.Drawing.Point(340, 12)
        Me.dtpInvDate.Size = New System.Drawing.Size(110, 20)
        Me.lblPeriod.Location = New System.Drawing.Point(12, 42)
        Me.lblPeriod.Size = New System.Drawing.Size(440, 20)
        Me.Lsv.Columns.Add("Item", 220, System.Windows.Forms.HorizontalAlignment.Left)
        Me.Lsv.Columns.Add("Qty", 70, System.Windows.Forms.HorizontalAlignment.Right)
        Me.Lsv.Columns.Add("Rate", 70, System.Windows.Forms.HorizontalAlignment.Right)
        Me.Lsv.Columns.Add("Amount", 80, System.Windows.Forms.HorizontalAlignment.Right)
        Me.Lsv.FullRowSelect = True
        Me.Lsv.HideSelection = False
        Me.Lsv.MultiSelect = False
        Me.Lsv.Location = New System.Drawing.Point(12, 68)
        Me.Lsv.Size = New System.Drawing.Size(460, 220)
        Me.Lsv.View = System.Windows.Forms.View.Details
        Me.lblQty.Location = New System.Drawing.Point(12, 300)
        Me.lblQty.Size = New System.Drawing.Size(30, 20)
        Me.lblQty.Text = "Qty:"
        Me.txtQty.Location = New System.Drawing.Point(45, 297)
        Me.txtQty.Size = New System.Drawing.Size(70, 20)
        Me.lblRate.Location = New System.Drawing.Point(125, 300)
        Me.lblRate.Size = New System.Drawing.Size(35, 20)
        Me.lblRate.Text = "Rate:"
        Me.txtRate.Location = New System.Drawing.Point(160, 297)
        Me.txtRate.Size = New System.Drawing.Size(70, 20)
        Me.lblAmount.Location = New System.Drawing.Point(240, 300)
        Me.lblAmount.Size = New System.Drawing.Size(50, 20)
        Me.lblAmount.Text = "Amount:"
        Me.txtAmount.Location = New System.Drawing.Point(290, 297)
        Me.txtAmount.Size = New System.Drawing.Size(80, 20)
        Me.btnApply.Location = New System.Drawing.Point(390, 295)
        Me.btnApply.Size = New System.Drawing.Size(80, 25)
        Me.btnApply.Text = "&Apply"
        Me.lblSubTotal.Location = New System.Drawing.Point(272, 330)
        Me.lblSubTotal.Size = New System.Drawing.Size(200, 18)
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCredit.Location = New System.Drawing.Point(272, 350)
        Me.lblCredit.Size = New System.Drawing.Size(200, 18)
        Me.lblCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotal.Location = New System.Drawing.Point(272, 370)
        Me.lblTotal.Size = New System.Drawing.Size(200, 18)
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNote.Location = New System.Drawing.Point(12, 330)
        Me.lblNote.Size = New System.Drawing.Size(40, 20)
        Me.lblNote.Text = "Note:"
        Me.txtNote.Location = New System.Drawing.Point(55, 327)
        Me.txtNote.Multiline = True
        Me.txtNote.Size = New System.Drawing.Size(205, 60)
        Me.btnSave.Location = New System.Drawing.Point(12, 400)
        Me.btnSave.Size = New System.Drawing.Size(90, 25)
        Me.btnSave.Text = "&Save"
        Me.btnPrint.Location = New System.Drawing.Point(112, 400)
        Me.btnPrint.Size = New System.Drawing.Size(90, 25)
        Me.btnPrint.Text = "&Print"
        Me.btnClose.Location = New System.Drawing.Point(382, 400)
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.Text = "&Close"
        Me.ClientSize = New System.Drawing.Size(484, 437)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblInvNum, Me.txtInvNum, Me.lblInvDate, Me.dtpInvDate, _
            Me.lblPeriod, Me.Lsv, Me.lblQty, Me.txtQty, Me.lblRate, Me.txtRate, Me.lblAmount, Me.txtAmount, Me.btnApply, _
            Me.lblSubTotal, Me.lblCredit, Me.lblTotal, Me.lblNote, Me.txtNote, Me.btnSave, Me.btnPrint, Me.btnClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Text = "Invoice"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' A new invoice bills the period chosen in frmInvDates, carries the company's memo, terms and address
    ''' choices and takes the next number of its numbering system: 101 the company's own (one more than its
    ''' highest), 100 the service bureau's global number (aInvOpt.GlbInvNum, stepped on Save), anything
    ''' else no number.
    ''' </summary>
    Private Sub NewInvoice()
        Dim lo_Cmd As OleDbCommand
        Dim lo_Max As Object
        Dim lo_DefOptSerBur As clsDefOptSerBur

        mo_Inv.InvBeginDate = go_RpController.DateStart
        mo_Inv.InvEndDate = go_RpController.DateEnd
        mo_Inv.InvoiceDate = Date.Today
        mo_Inv.IncludeMemo = mo_CoOptions.IncludeMemo
        mo_Inv.InvMemo = mo_CoOptions.InvMemo
        mo_Inv.IncludeTerms = mo_CoOptions.IncludeTerms
        mo_Inv.InvTerms = mo_CoOptions.InvTerms
        mo_Inv.BasicInfo = mo_CoOptions.BasicInfo
        mo_Inv.AlterInfo = mo_CoOptions.AlterInfo
        mo_Inv.IncludeCoNum = mo_CoOptions.IncludeCoNum

        If mo_CoOptions.GlbNumUse = 101 Then
            lo_Cmd = New OleDbCommand("SELECT MAX(InvNumeric) FROM aInvoice", go_Company.Connection)
            lo_Max = lo_Cmd.ExecuteScalar()
            If lo_Max Is Nothing OrElse IsDBNull(lo_Max) Then lo_Max = 0
            mo_Inv.InvNumeric = CInt(lo_Max) + 1
            mo_Inv.InvoiceNumber = CStr(mo_Inv.InvNumeric)
        ElseIf mo_CoOptions.GlbNumUse = 100 Then
            lo_DefOptSerBur = New clsDefOptSerBur(go_Program.Connection)
            If IsNumeric(lo_DefOptSerBur.GlbInvNum) Then
                mo_Inv.InvNumeric = CInt(lo_DefOptSerBur.GlbInvNum)
                mo_Inv.InvoiceNumber = lo_DefOptSerBur.GlbInvNum.Trim
                mb_GlbNum = True
            Else
                ms_MessageNumSys = "The global invoice number is not set, so this invoice has no number. " & _
                    "Set it in the default invoice options."
            End If
        End If
    End Sub

    Private Sub frmCoInvoice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If go_Company.IsOpen Then Text = go_Company.Name & " Invoice"
        txtInvNum.Text = mo_Inv.InvoiceNumber
        dtpInvDate.Value = mo_Inv.InvoiceDate
        txtNote.Text = mo_Inv.NoNoteInv
        lblPeriod.Text = "Period: " & Format(mo_Inv.InvBeginDate, go_Company.DateFormat) & " - " & _
            Format(mo_Inv.InvEndDate, go_Company.DateFormat)
        ' The company's read-only choices for a modified (saved) invoice.
        If mo_Inv.Id <> 0 Then
            txtInvNum.ReadOnly = mo_CoOptions.ROModInv Or mo_CoOptions.ROInvNum
            dtpInvDate.Enabled = Not (mo_CoOptions.ROModInv Or mo_CoOptions.ROInvDate)
            btnApply.Enabled = Not (mo_CoOptions.ROModInv Or mo_CoOptions.ROInvGrid)
            txtQty.ReadOnly = mo_CoOptions.ROPreQty
        End If
        Fill()
    End Sub

    ''' <summary>
    ''' Lists the items and the totals as they stand after Calculate.
    ''' </summary>
    Private Sub Fill()
        Dim lo_Itm As clsInvoiceItems
        Dim lo_Row As System.Windows.Forms.ListViewItem
        Dim li_Sel As Integer = -1

        If Lsv.SelectedIndices.Count > 0 Then li_Sel = Lsv.SelectedIndices(0)
        mo_Inv.Calculate()
        Lsv.Items.Clear()
        For Each lo_Itm In mo_Inv.ItmAL
            lo_Row = New System.Windows.Forms.ListViewItem(lo_Itm.Title)
            lo_Row.SubItems.Add(Format(lo_Itm.QtyCount, "#,##0.####"))
            lo_Row.SubItems.Add(Format(lo_Itm.Rate, "#,##0.00####"))
            lo_Row.SubItems.Add(Format(lo_Itm.Amount, "#,##0.00"))
            Lsv.Items.Add(lo_Row)
        Next
        If li_Sel >= 0 And li_Sel < Lsv.Items.Count Then Lsv.Items(li_Sel).Selected = True
        lblSubTotal.Text = "Sub Total: " & Format(mo_Inv.InvSubTotal, "#,##0.00")
        lblCredit.Text = "Credit: " & Format(mo_Inv.InvCredit, "#,##0.00")
        lblTotal.Text = "Total: " & Format(mo_Inv.InvTotal, "#,##0.00")
    End Sub

    Private Sub Lsv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lsv.SelectedIndexChanged
        Dim lo_Itm As clsInvoiceItems
        If Lsv.SelectedIndices.Count = 0 Then Exit Sub
        lo_Itm = mo_Inv.ItmAL(Lsv.SelectedIndices(0))
        txtQty.Text = CStr(lo_Itm.QtyCount)
        txtRate.Text = CStr(lo_Itm.Rate)
        txtAmount.Text = CStr(lo_Itm.Amount)
    End Sub

    ''' <summary>
    ''' Puts the typed count, rate and amount into the selected item and recalculates; items whose amount is
    ''' rate times count get their amount from Calculate.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim lo_Itm As clsInvoiceItems
        If Lsv.SelectedIndices.Count = 0 Then Exit Sub
        If Not (IsNumeric(txtQty.Text) And IsNumeric(txtRate.Text) And IsNumeric(txtAmount.Text)) Then
            MessageBox.Show("Count, rate and amount must be numbers.", "Invoice Item", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        lo_Itm = mo_Inv.ItmAL(Lsv.SelectedIndices(0))
        lo_Itm.QtyCount = CDbl(txtQty.Text)
        lo_Itm.Rate = CDbl(txtRate.Text)
        lo_Itm.Amount = CDec(txtAmount.Text)
        Fill()
    End Sub

    ''' <summary>
    ''' Writes the invoice and its items. The first save of a globally numbered invoice records the number in
    ''' the common database's aGlobalNum and steps the service bureau's global number.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lb_New As Boolean = (mo_Inv.Id = 0)
        Dim lo_DefOptSerBur As clsDefOptSerBur
        Dim lo_Cmd As OleDbCommand

        Cursor.Current = Cursors.WaitCursor
        mo_Inv.InvoiceNumber = txtInvNum.Text.Trim
        mo_Inv.InvoiceDate = dtpInvDate.Value.Date
        mo_Inv.NoNoteInv = txtNote.Text.Trim
        mo_Inv.InvSysDate = Date.Now
        mo_Inv.Calculate()
        Try
            mo_Inv.Save(go_Company.Connection)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show("The invoice could not be saved." & vbCrLf & vbCrLf & ex.Message, "Save Invoice", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        If lb_New And mb_GlbNum Then
            lo_Cmd = New OleDbCommand("INSERT INTO aGlobalNum (GlobalNum, InvoiceDate, InvNumeric, InvId, Status, InvTotal, CoId, CoName) " & _
                "VALUES (?, ?, ?, ?, ?, ?, ?, ?)", go_Program.Connection)
            lo_Cmd.Parameters.AddWithValue("GlobalNum", mo_Inv.InvoiceNumber)
            lo_Cmd.Parameters.AddWithValue("InvoiceDate", mo_Inv.InvoiceDate)
            lo_Cmd.Parameters.AddWithValue("InvNumeric", mo_Inv.InvNumeric)
            lo_Cmd.Parameters.AddWithValue("InvId", mo_Inv.Id)
            lo_Cmd.Parameters.AddWithValue("Status", CInt(cEnum.Status.NewRec))
            lo_Cmd.Parameters.AddWithValue("InvTotal", mo_Inv.InvTotal)
            lo_Cmd.Parameters.AddWithValue("CoId", go_Company.Id)
            lo_Cmd.Parameters.AddWithValue("CoName", go_Company.Name)
            Dim lb_Close As Boolean = (go_Program.Connection.State = ConnectionState.Closed)
            If lb_Close Then go_Program.Connection.Open()
            lo_Cmd.ExecuteNonQuery()
            If lb_Close Then go_Program.Connection.Close()
            lo_DefOptSerBur = New clsDefOptSerBur(go_Program.Connection)
            lo_DefOptSerBur.GlbInvNum = CStr(mo_Inv.InvNumeric + 1)
            lo_DefOptSerBur.Save(go_Program.Connection)
        End If
        Cursor.Current = Cursors.Default
        Fill()
    End Sub

    ''' <summary>
    ''' Shows the saved invoice in the invoice preview, from which it is printed.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If mo_Inv.Id = 0 Then
            MessageBox.Show("Save the invoice before printing it.", "Print Invoice", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        go_RpController = New clsRpInvCont(cEnumB.InvIdentRL.Display, 0)
        go_RpController.IdItem = mo_Inv.Id
        Try
            go_RpController.Generate()
        Catch ex As Exception
            ' clsInv has shown the error
            Exit Sub
        End Try
        go_RpController.Display()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCoInvoice_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        go_FormStack.PopWithoutShow()
        Dim lo_Frm As New frmInvList(mi_InvSort, cEnumB.InvFrmRtn.InvList)
        lo_Frm.Show()
    End Sub

End Class
