Partial Class frmPyBatchSet
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents drp11 As RenbeTix.Controls.DropBox
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
    Friend WithEvents drp9 As RenbeTix.Controls.DropBox
    Friend WithEvents drp8 As RenbeTix.Controls.DropBox
    Friend WithEvents drp7 As RenbeTix.Controls.DropBox
    Friend WithEvents drp6 As RenbeTix.Controls.DropBox
    Friend WithEvents drp5 As RenbeTix.Controls.DropBox
    Friend WithEvents drp4 As RenbeTix.Controls.DropBox
    Friend WithEvents drp3 As RenbeTix.Controls.DropBox
    Friend WithEvents drp2 As RenbeTix.Controls.DropBox
    Friend WithEvents drp1 As RenbeTix.Controls.DropBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents drp0 As RenbeTix.Controls.DropBox
    Friend WithEvents lblTaxRate As System.Windows.Forms.Label
    Friend WithEvents lstTaxRate As System.Windows.Forms.ListBox
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents lstTax As System.Windows.Forms.ListBox
    Friend WithEvents lblIncRate As System.Windows.Forms.Label
    Friend WithEvents lblLvUsed As System.Windows.Forms.Label
    Friend WithEvents lstLvUsed As System.Windows.Forms.ListBox
    Friend WithEvents lblLvEarn As System.Windows.Forms.Label
    Friend WithEvents lstLvEarn As System.Windows.Forms.ListBox
    Friend WithEvents lblDedRate As System.Windows.Forms.Label
    Friend WithEvents lstDedRate As System.Windows.Forms.ListBox
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lstIncRate As System.Windows.Forms.ListBox
    Friend WithEvents lblInc As System.Windows.Forms.Label
    Friend WithEvents lstInc As System.Windows.Forms.ListBox
    Friend WithEvents lnkRpLayout As System.Windows.Forms.LinkLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.drp11 = New RenbeTix.Controls.DropBox
        Me.drp10 = New RenbeTix.Controls.DropBox
        Me.drp9 = New RenbeTix.Controls.DropBox
        Me.drp8 = New RenbeTix.Controls.DropBox
        Me.drp7 = New RenbeTix.Controls.DropBox
        Me.drp6 = New RenbeTix.Controls.DropBox
        Me.drp5 = New RenbeTix.Controls.DropBox
        Me.drp4 = New RenbeTix.Controls.DropBox
        Me.drp3 = New RenbeTix.Controls.DropBox
        Me.drp2 = New RenbeTix.Controls.DropBox
        Me.drp1 = New RenbeTix.Controls.DropBox
        Me.lblHeading = New System.Windows.Forms.Label
        Me.drp0 = New RenbeTix.Controls.DropBox
        Me.lblTaxRate = New System.Windows.Forms.Label
        Me.lstTaxRate = New System.Windows.Forms.ListBox
        Me.lblTax = New System.Windows.Forms.Label
        Me.lstTax = New System.Windows.Forms.ListBox
        Me.lblLvUsed = New System.Windows.Forms.Label
        Me.lstLvUsed = New System.Windows.Forms.ListBox
        Me.lblLvEarn = New System.Windows.Forms.Label
        Me.lstLvEarn = New System.Windows.Forms.ListBox
        Me.lblDedRate = New System.Windows.Forms.Label
        Me.lstDedRate = New System.Windows.Forms.ListBox
        Me.lblDed = New System.Windows.Forms.Label
        Me.lstDed = New System.Windows.Forms.ListBox
        Me.lblIncRate = New System.Windows.Forms.Label
        Me.lstIncRate = New System.Windows.Forms.ListBox
        Me.lblInc = New System.Windows.Forms.Label
        Me.lstInc = New System.Windows.Forms.ListBox
        Me.lnkRpLayout = New System.Windows.Forms.LinkLabel
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(324, 440)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 31
        Me.btnOK.Text = "OK"
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(428, 440)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 32
        Me.btnClear.Text = "Clear"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(532, 440)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 33
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(636, 440)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 34
        Me.btnHelp.Text = "Help"
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(688, 16)
        Me.nudColumns.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 2
        Me.nudColumns.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(584, 20)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 1
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'drp11
        '
        Me.drp11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp11.ColNumber = 11
        Me.drp11.LinNumber = 0
        Me.drp11.Location = New System.Drawing.Point(676, 52)
        Me.drp11.Multiline = True
        Me.drp11.Name = "drp11"
        Me.drp11.Size = New System.Drawing.Size(58, 36)
        Me.drp11.TabIndex = 14
        Me.drp11.TabStop = False
        Me.drp11.Text = ""
        Me.drp11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp10
        '
        Me.drp10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp10.ColNumber = 10
        Me.drp10.LinNumber = 0
        Me.drp10.Location = New System.Drawing.Point(616, 52)
        Me.drp10.Multiline = True
        Me.drp10.Name = "drp10"
        Me.drp10.Size = New System.Drawing.Size(58, 36)
        Me.drp10.TabIndex = 13
        Me.drp10.TabStop = False
        Me.drp10.Text = ""
        Me.drp10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp9
        '
        Me.drp9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp9.ColNumber = 9
        Me.drp9.LinNumber = 0
        Me.drp9.Location = New System.Drawing.Point(556, 52)
        Me.drp9.Multiline = True
        Me.drp9.Name = "drp9"
        Me.drp9.Size = New System.Drawing.Size(58, 36)
        Me.drp9.TabIndex = 12
        Me.drp9.TabStop = False
        Me.drp9.Text = ""
        Me.drp9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp8
        '
        Me.drp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp8.ColNumber = 8
        Me.drp8.LinNumber = 0
        Me.drp8.Location = New System.Drawing.Point(496, 52)
        Me.drp8.Multiline = True
        Me.drp8.Name = "drp8"
        Me.drp8.Size = New System.Drawing.Size(58, 36)
        Me.drp8.TabIndex = 11
        Me.drp8.TabStop = False
        Me.drp8.Text = ""
        Me.drp8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp7
        '
        Me.drp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp7.ColNumber = 7
        Me.drp7.LinNumber = 0
        Me.drp7.Location = New System.Drawing.Point(436, 52)
        Me.drp7.Multiline = True
        Me.drp7.Name = "drp7"
        Me.drp7.Size = New System.Drawing.Size(58, 36)
        Me.drp7.TabIndex = 10
        Me.drp7.TabStop = False
        Me.drp7.Text = ""
        Me.drp7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp6
        '
        Me.drp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp6.ColNumber = 6
        Me.drp6.LinNumber = 0
        Me.drp6.Location = New System.Drawing.Point(376, 52)
        Me.drp6.Multiline = True
        Me.drp6.Name = "drp6"
        Me.drp6.Size = New System.Drawing.Size(58, 36)
        Me.drp6.TabIndex = 9
        Me.drp6.TabStop = False
        Me.drp6.Text = ""
        Me.drp6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp5
        '
        Me.drp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp5.ColNumber = 5
        Me.drp5.LinNumber = 0
        Me.drp5.Location = New System.Drawing.Point(316, 52)
        Me.drp5.Multiline = True
        Me.drp5.Name = "drp5"
        Me.drp5.Size = New System.Drawing.Size(58, 36)
        Me.drp5.TabIndex = 8
        Me.drp5.TabStop = False
        Me.drp5.Text = ""
        Me.drp5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp4
        '
        Me.drp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp4.ColNumber = 4
        Me.drp4.LinNumber = 0
        Me.drp4.Location = New System.Drawing.Point(256, 52)
        Me.drp4.Multiline = True
        Me.drp4.Name = "drp4"
        Me.drp4.Size = New System.Drawing.Size(58, 36)
        Me.drp4.TabIndex = 7
        Me.drp4.TabStop = False
        Me.drp4.Text = ""
        Me.drp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp3
        '
        Me.drp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp3.ColNumber = 3
        Me.drp3.LinNumber = 0
        Me.drp3.Location = New System.Drawing.Point(196, 52)
        Me.drp3.Multiline = True
        Me.drp3.Name = "drp3"
        Me.drp3.Size = New System.Drawing.Size(58, 36)
        Me.drp3.TabIndex = 6
        Me.drp3.TabStop = False
        Me.drp3.Text = ""
        Me.drp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp2
        '
        Me.drp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp2.ColNumber = 2
        Me.drp2.LinNumber = 0
        Me.drp2.Location = New System.Drawing.Point(136, 52)
        Me.drp2.Multiline = True
        Me.drp2.Name = "drp2"
        Me.drp2.Size = New System.Drawing.Size(58, 36)
        Me.drp2.TabIndex = 5
        Me.drp2.TabStop = False
        Me.drp2.Text = ""
        Me.drp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp1
        '
        Me.drp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp1.ColNumber = 1
        Me.drp1.LinNumber = 0
        Me.drp1.Location = New System.Drawing.Point(76, 52)
        Me.drp1.Multiline = True
        Me.drp1.Name = "drp1"
        Me.drp1.Size = New System.Drawing.Size(58, 36)
        Me.drp1.TabIndex = 4
        Me.drp1.TabStop = False
        Me.drp1.Text = ""
        Me.drp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(16, 32)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(108, 14)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "Column Headings:"
        '
        'drp0
        '
        Me.drp0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp0.ColNumber = 0
        Me.drp0.LinNumber = 0
        Me.drp0.Location = New System.Drawing.Point(16, 52)
        Me.drp0.Multiline = True
        Me.drp0.Name = "drp0"
        Me.drp0.Size = New System.Drawing.Size(58, 36)
        Me.drp0.TabIndex = 3
        Me.drp0.TabStop = False
        Me.drp0.Text = ""
        Me.drp0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTaxRate
        '
        Me.lblTaxRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTaxRate.Location = New System.Drawing.Point(200, 272)
        Me.lblTaxRate.Name = "lblTaxRate"
        Me.lblTaxRate.Size = New System.Drawing.Size(172, 16)
        Me.lblTaxRate.TabIndex = 25
        Me.lblTaxRate.Text = "Tax Rate:"
        '
        'lstTaxRate
        '
        Me.lstTaxRate.Location = New System.Drawing.Point(196, 288)
        Me.lstTaxRate.Name = "lstTaxRate"
        Me.lstTaxRate.Size = New System.Drawing.Size(176, 134)
        Me.lstTaxRate.TabIndex = 26
        '
        'lblTax
        '
        Me.lblTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTax.Location = New System.Drawing.Point(20, 272)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(172, 16)
        Me.lblTax.TabIndex = 23
        Me.lblTax.Text = "Taxes:"
        '
        'lstTax
        '
        Me.lstTax.Location = New System.Drawing.Point(16, 288)
        Me.lstTax.Name = "lstTax"
        Me.lstTax.Size = New System.Drawing.Size(176, 134)
        Me.lstTax.TabIndex = 24
        '
        'lblLvUsed
        '
        Me.lblLvUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLvUsed.Location = New System.Drawing.Point(560, 104)
        Me.lblLvUsed.Name = "lblLvUsed"
        Me.lblLvUsed.Size = New System.Drawing.Size(172, 16)
        Me.lblLvUsed.TabIndex = 21
        Me.lblLvUsed.Text = "Leave Used:"
        '
        'lstLvUsed
        '
        Me.lstLvUsed.Location = New System.Drawing.Point(556, 120)
        Me.lstLvUsed.Name = "lstLvUsed"
        Me.lstLvUsed.Size = New System.Drawing.Size(176, 134)
        Me.lstLvUsed.TabIndex = 22
        '
        'lblLvEarn
        '
        Me.lblLvEarn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLvEarn.Location = New System.Drawing.Point(380, 104)
        Me.lblLvEarn.Name = "lblLvEarn"
        Me.lblLvEarn.Size = New System.Drawing.Size(172, 16)
        Me.lblLvEarn.TabIndex = 19
        Me.lblLvEarn.Text = "Leave Earned:"
        '
        'lstLvEarn
        '
        Me.lstLvEarn.Location = New System.Drawing.Point(376, 120)
        Me.lstLvEarn.Name = "lstLvEarn"
        Me.lstLvEarn.Size = New System.Drawing.Size(176, 134)
        Me.lstLvEarn.TabIndex = 20
        '
        'lblDedRate
        '
        Me.lblDedRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDedRate.Location = New System.Drawing.Point(560, 272)
        Me.lblDedRate.Name = "lblDedRate"
        Me.lblDedRate.Size = New System.Drawing.Size(172, 16)
        Me.lblDedRate.TabIndex = 29
        Me.lblDedRate.Text = "Deduction Rate"
        '
        'lstDedRate
        '
        Me.lstDedRate.Location = New System.Drawing.Point(556, 288)
        Me.lstDedRate.Name = "lstDedRate"
        Me.lstDedRate.Size = New System.Drawing.Size(176, 134)
        Me.lstDedRate.TabIndex = 30
        '
        'lblDed
        '
        Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDed.Location = New System.Drawing.Point(380, 272)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(172, 16)
        Me.lblDed.TabIndex = 27
        Me.lblDed.Text = "Deductions:"
        '
        'lstDed
        '
        Me.lstDed.Location = New System.Drawing.Point(376, 288)
        Me.lstDed.Name = "lstDed"
        Me.lstDed.Size = New System.Drawing.Size(176, 134)
        Me.lstDed.TabIndex = 28
        '
        'lblIncRate
        '
        Me.lblIncRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIncRate.Location = New System.Drawing.Point(200, 104)
        Me.lblIncRate.Name = "lblIncRate"
        Me.lblIncRate.Size = New System.Drawing.Size(172, 16)
        Me.lblIncRate.TabIndex = 17
        Me.lblIncRate.Text = "Income Rate"
        '
        'lstIncRate
        '
        Me.lstIncRate.Location = New System.Drawing.Point(196, 120)
        Me.lstIncRate.Name = "lstIncRate"
        Me.lstIncRate.Size = New System.Drawing.Size(176, 134)
        Me.lstIncRate.TabIndex = 18
        '
        'lblInc
        '
        Me.lblInc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInc.Location = New System.Drawing.Point(20, 104)
        Me.lblInc.Name = "lblInc"
        Me.lblInc.Size = New System.Drawing.Size(172, 16)
        Me.lblInc.TabIndex = 15
        Me.lblInc.Text = "Incomes:"
        '
        'lstInc
        '
        Me.lstInc.Location = New System.Drawing.Point(16, 120)
        Me.lstInc.Name = "lstInc"
        Me.lstInc.Size = New System.Drawing.Size(176, 134)
        Me.lstInc.TabIndex = 16
        '
        'lnkRpLayout
        '
        Me.lnkRpLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkRpLayout.Location = New System.Drawing.Point(16, 444)
        Me.lnkRpLayout.Name = "lnkRpLayout"
        Me.lnkRpLayout.Size = New System.Drawing.Size(108, 16)
        Me.lnkRpLayout.TabIndex = 35
        Me.lnkRpLayout.TabStop = True
        Me.lnkRpLayout.Text = "Report Layout"
        '
        'frmPyBatchSet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(750, 480)
        Me.Controls.Add(Me.lnkRpLayout)
        Me.Controls.Add(Me.lblTaxRate)
        Me.Controls.Add(Me.lstTaxRate)
        Me.Controls.Add(Me.lblTax)
        Me.Controls.Add(Me.lstTax)
        Me.Controls.Add(Me.lblLvUsed)
        Me.Controls.Add(Me.lstLvUsed)
        Me.Controls.Add(Me.lblLvEarn)
        Me.Controls.Add(Me.lstLvEarn)
        Me.Controls.Add(Me.lblDedRate)
        Me.Controls.Add(Me.lstDedRate)
        Me.Controls.Add(Me.lblDed)
        Me.Controls.Add(Me.lstDed)
        Me.Controls.Add(Me.lblIncRate)
        Me.Controls.Add(Me.lstIncRate)
        Me.Controls.Add(Me.lblInc)
        Me.Controls.Add(Me.lstInc)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.drp11)
        Me.Controls.Add(Me.drp10)
        Me.Controls.Add(Me.drp9)
        Me.Controls.Add(Me.drp8)
        Me.Controls.Add(Me.drp7)
        Me.Controls.Add(Me.drp6)
        Me.Controls.Add(Me.drp5)
        Me.Controls.Add(Me.drp4)
        Me.Controls.Add(Me.drp3)
        Me.Controls.Add(Me.drp2)
        Me.Controls.Add(Me.drp1)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.drp0)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPyBatchSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Payroll Batch Mode Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
