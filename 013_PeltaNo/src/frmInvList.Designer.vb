Partial Class frmInvList
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents clmhNum As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmhDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmhAmt As System.Windows.Forms.ColumnHeader
    Friend WithEvents Lsv As System.Windows.Forms.ListView
    Friend WithEvents btnCoSetup As System.Windows.Forms.Button
    Friend WithEvents btnReminder As System.Windows.Forms.Button
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents cmbSort As System.Windows.Forms.ComboBox
    Friend WithEvents clmhBF As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents lblCarryForward As System.Windows.Forms.Label
    Friend WithEvents lblTempSort As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnModify = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.Lsv = New System.Windows.Forms.ListView
        Me.clmhNum = New System.Windows.Forms.ColumnHeader
        Me.clmhDate = New System.Windows.Forms.ColumnHeader
        Me.clmhAmt = New System.Windows.Forms.ColumnHeader
        Me.clmhBF = New System.Windows.Forms.ColumnHeader
        Me.btnCoSetup = New System.Windows.Forms.Button
        Me.btnReminder = New System.Windows.Forms.Button
        Me.btnEmail = New System.Windows.Forms.Button
        Me.lblSort = New System.Windows.Forms.Label
        Me.cmbSort = New System.Windows.Forms.ComboBox
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.lblCarryForward = New System.Windows.Forms.Label
        Me.lblTempSort = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(388, 20)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Enabled = False
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(388, 84)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 6
        Me.btnPrint.Text = "Print"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(388, 148)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "Add..."
        '
        'btnModify
        '
        Me.btnModify.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnModify.Enabled = False
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(388, 176)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 9
        Me.btnModify.Text = "Modify..."
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(388, 204)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "Delete"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(388, 304)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.Text = "Help"
        '
        'Lsv
        '
        Me.Lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmhNum, Me.clmhDate, Me.clmhAmt, Me.clmhBF})
        Me.Lsv.FullRowSelect = True
        Me.Lsv.HideSelection = False
        Me.Lsv.Location = New System.Drawing.Point(20, 20)
        Me.Lsv.MultiSelect = False
        Me.Lsv.Name = "Lsv"
        Me.Lsv.Size = New System.Drawing.Size(345, 348)
        Me.Lsv.TabIndex = 0
        Me.Lsv.View = System.Windows.Forms.View.Details
        '
        'clmhNum
        '
        Me.clmhNum.Text = "Invoice Id"
        Me.clmhNum.Width = 140
        '
        'clmhDate
        '
        Me.clmhDate.Text = "Date"
        Me.clmhDate.Width = 90
        '
        'clmhAmt
        '
        Me.clmhAmt.Text = "Amount"
        Me.clmhAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clmhAmt.Width = 110
        '
        'clmhBF
        '
        Me.clmhBF.Text = "**"
        Me.clmhBF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.clmhBF.Width = 0
        '
        'btnCoSetup
        '
        Me.btnCoSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCoSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCoSetup.Location = New System.Drawing.Point(388, 240)
        Me.btnCoSetup.Name = "btnCoSetup"
        Me.btnCoSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnCoSetup.TabIndex = 11
        Me.btnCoSetup.Text = " Options..."
        '
        'btnReminder
        '
        Me.btnReminder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReminder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReminder.Location = New System.Drawing.Point(388, 268)
        Me.btnReminder.Name = "btnReminder"
        Me.btnReminder.Size = New System.Drawing.Size(96, 24)
        Me.btnReminder.TabIndex = 12
        Me.btnReminder.Text = "Reminder..."
        '
        'btnEmail
        '
        Me.btnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEmail.Enabled = False
        Me.btnEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEmail.Location = New System.Drawing.Point(388, 112)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(96, 24)
        Me.btnEmail.TabIndex = 7
        Me.btnEmail.Text = "Email"
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(20, 388)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(44, 16)
        Me.lblSort.TabIndex = 1
        Me.lblSort.Text = "Sort By:"
        '
        'cmbSort
        '
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.Location = New System.Drawing.Point(60, 384)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(304, 21)
        Me.cmbSort.TabIndex = 2
        '
        'btnDisplay
        '
        Me.btnDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisplay.Enabled = False
        Me.btnDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDisplay.Location = New System.Drawing.Point(388, 56)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnDisplay.TabIndex = 5
        Me.btnDisplay.Text = "Display"
        '
        'lblCarryForward
        '
        Me.lblCarryForward.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCarryForward.Location = New System.Drawing.Point(20, 412)
        Me.lblCarryForward.Name = "lblCarryForward"
        Me.lblCarryForward.Size = New System.Drawing.Size(148, 12)
        Me.lblCarryForward.TabIndex = 3
        Me.lblCarryForward.Text = "** Balance Carried Forward"
        Me.lblCarryForward.Visible = False
        '
        'lblTempSort
        '
        Me.lblTempSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTempSort.ForeColor = System.Drawing.Color.Red
        Me.lblTempSort.Location = New System.Drawing.Point(380, 388)
        Me.lblTempSort.Name = "lblTempSort"
        Me.lblTempSort.Size = New System.Drawing.Size(108, 20)
        Me.lblTempSort.TabIndex = 14
        Me.lblTempSort.Text = "Temporary Sort Order"
        Me.lblTempSort.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblTempSort.Visible = False
        '
        'frmInvList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(502, 428)
        Me.Controls.Add(Me.lblTempSort)
        Me.Controls.Add(Me.lblCarryForward)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.cmbSort)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.btnEmail)
        Me.Controls.Add(Me.btnReminder)
        Me.Controls.Add(Me.btnCoSetup)
        Me.Controls.Add(Me.Lsv)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Invoice List"
        Me.ResumeLayout(False)

    End Sub

End Class
