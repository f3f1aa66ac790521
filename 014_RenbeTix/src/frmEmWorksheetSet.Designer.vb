Partial Class frmEmWorksheetSet
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents drp0 As RenbeTix.Controls.DropBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents drp1 As RenbeTix.Controls.DropBox
    Friend WithEvents drp3 As RenbeTix.Controls.DropBox
    Friend WithEvents drp4 As RenbeTix.Controls.DropBox
    Friend WithEvents lstInc As System.Windows.Forms.ListBox
    Friend WithEvents lblInc As System.Windows.Forms.Label
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents lblIncRates As System.Windows.Forms.Label
    Friend WithEvents lstIncRate As System.Windows.Forms.ListBox
    Friend WithEvents lblDedRate As System.Windows.Forms.Label
    Friend WithEvents lstDedRate As System.Windows.Forms.ListBox
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lblOtherRate As System.Windows.Forms.Label
    Friend WithEvents lstOtherRate As System.Windows.Forms.ListBox
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents lstOther As System.Windows.Forms.ListBox
    Friend WithEvents lblLvRate As System.Windows.Forms.Label
    Friend WithEvents lstLvRate As System.Windows.Forms.ListBox
    Friend WithEvents lblLv As System.Windows.Forms.Label
    Friend WithEvents lstLv As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lnkLayout As System.Windows.Forms.LinkLabel
    Friend WithEvents drp2 As RenbeTix.Controls.DropBox
    Friend WithEvents drp5 As RenbeTix.Controls.DropBox
    Friend WithEvents drp11 As RenbeTix.Controls.DropBox
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
    Friend WithEvents drp9 As RenbeTix.Controls.DropBox
    Friend WithEvents drp8 As RenbeTix.Controls.DropBox
    Friend WithEvents drp7 As RenbeTix.Controls.DropBox
    Friend WithEvents drp6 As RenbeTix.Controls.DropBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.drp0 = New RenbeTix.Controls.DropBox
        Me.lblHeading = New System.Windows.Forms.Label
        Me.drp1 = New RenbeTix.Controls.DropBox
        Me.drp2 = New RenbeTix.Controls.DropBox
        Me.drp3 = New RenbeTix.Controls.DropBox
        Me.drp4 = New RenbeTix.Controls.DropBox
        Me.drp5 = New RenbeTix.Controls.DropBox
        Me.drp11 = New RenbeTix.Controls.DropBox
        Me.drp10 = New RenbeTix.Controls.DropBox
        Me.drp9 = New RenbeTix.Controls.DropBox
        Me.drp8 = New RenbeTix.Controls.DropBox
        Me.drp7 = New RenbeTix.Controls.DropBox
        Me.drp6 = New RenbeTix.Controls.DropBox
        Me.lstInc = New System.Windows.Forms.ListBox
        Me.lblInc = New System.Windows.Forms.Label
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.lblIncRates = New System.Windows.Forms.Label
        Me.lstIncRate = New System.Windows.Forms.ListBox
        Me.lblDedRate = New System.Windows.Forms.Label
        Me.lstDedRate = New System.Windows.Forms.ListBox
        Me.lblDed = New System.Windows.Forms.Label
        Me.lstDed = New System.Windows.Forms.ListBox
        Me.lblOtherRate = New System.Windows.Forms.Label
        Me.lstOtherRate = New System.Windows.Forms.ListBox
        Me.lblOther = New System.Windows.Forms.Label
        Me.lstOther = New System.Windows.Forms.ListBox
        Me.lblLvRate = New System.Windows.Forms.Label
        Me.lstLvRate = New System.Windows.Forms.ListBox
        Me.lblLv = New System.Windows.Forms.Label
        Me.lstLv = New System.Windows.Forms.ListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lnkLayout = New System.Windows.Forms.LinkLabel
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.drp0.TabIndex = 1
        Me.drp0.Text = ""
        Me.drp0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'drp1
        '
        Me.drp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp1.ColNumber = 1
        Me.drp1.LinNumber = 0
        Me.drp1.Location = New System.Drawing.Point(76, 52)
        Me.drp1.Multiline = True
        Me.drp1.Name = "drp1"
        Me.drp1.Size = New System.Drawing.Size(58, 36)
        Me.drp1.TabIndex = 2
        Me.drp1.Text = ""
        Me.drp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.drp2.TabIndex = 3
        Me.drp2.Text = ""
        Me.drp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.drp3.TabIndex = 4
        Me.drp3.Text = ""
        Me.drp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.drp4.TabIndex = 5
        Me.drp4.Text = ""
        Me.drp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.drp5.TabIndex = 6
        Me.drp5.Text = ""
        Me.drp5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.drp11.TabIndex = 12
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
        Me.drp10.TabIndex = 11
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
        Me.drp9.TabIndex = 10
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
        Me.drp8.TabIndex = 9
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
        Me.drp7.TabIndex = 8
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
        Me.drp6.TabIndex = 7
        Me.drp6.Text = ""
        Me.drp6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lstInc
        '
        Me.lstInc.Location = New System.Drawing.Point(16, 120)
        Me.lstInc.Name = "lstInc"
        Me.lstInc.Size = New System.Drawing.Size(176, 134)
        Me.lstInc.TabIndex = 16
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
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(688, 16)
        Me.nudColumns.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 14
        Me.nudColumns.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(584, 20)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 13
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'lblIncRates
        '
        Me.lblIncRates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIncRates.Location = New System.Drawing.Point(200, 104)
        Me.lblIncRates.Name = "lblIncRates"
        Me.lblIncRates.Size = New System.Drawing.Size(172, 16)
        Me.lblIncRates.TabIndex = 17
        Me.lblIncRates.Text = "Income Rates (Filled-In)"
        '
        'lstIncRate
        '
        Me.lstIncRate.Location = New System.Drawing.Point(196, 120)
        Me.lstIncRate.Name = "lstIncRate"
        Me.lstIncRate.Size = New System.Drawing.Size(176, 134)
        Me.lstIncRate.TabIndex = 18
        '
        'lblDedRate
        '
        Me.lblDedRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDedRate.Location = New System.Drawing.Point(560, 104)
        Me.lblDedRate.Name = "lblDedRate"
        Me.lblDedRate.Size = New System.Drawing.Size(172, 16)
        Me.lblDedRate.TabIndex = 21
        Me.lblDedRate.Text = "Deduction Rates (Filled-In)"
        '
        'lstDedRate
        '
        Me.lstDedRate.Location = New System.Drawing.Point(556, 120)
        Me.lstDedRate.Name = "lstDedRate"
        Me.lstDedRate.Size = New System.Drawing.Size(176, 134)
        Me.lstDedRate.TabIndex = 22
        '
        'lblDed
        '
        Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDed.Location = New System.Drawing.Point(380, 104)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(172, 16)
        Me.lblDed.TabIndex = 19
        Me.lblDed.Text = "Deductions:"
        '
        'lstDed
        '
        Me.lstDed.Location = New System.Drawing.Point(376, 120)
        Me.lstDed.Name = "lstDed"
        Me.lstDed.Size = New System.Drawing.Size(176, 134)
        Me.lstDed.TabIndex = 20
        '
        'lblOtherRate
        '
        Me.lblOtherRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOtherRate.Location = New System.Drawing.Point(560, 272)
        Me.lblOtherRate.Name = "lblOtherRate"
        Me.lblOtherRate.Size = New System.Drawing.Size(172, 16)
        Me.lblOtherRate.TabIndex = 29
        Me.lblOtherRate.Text = "Other (Filled-In):"
        '
        'lstOtherRate
        '
        Me.lstOtherRate.Location = New System.Drawing.Point(556, 288)
        Me.lstOtherRate.Name = "lstOtherRate"
        Me.lstOtherRate.Size = New System.Drawing.Size(176, 134)
        Me.lstOtherRate.TabIndex = 30
        '
        'lblOther
        '
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOther.Location = New System.Drawing.Point(380, 272)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(172, 16)
        Me.lblOther.TabIndex = 27
        Me.lblOther.Text = "Other:"
        '
        'lstOther
        '
        Me.lstOther.Location = New System.Drawing.Point(376, 288)
        Me.lstOther.Name = "lstOther"
        Me.lstOther.Size = New System.Drawing.Size(176, 134)
        Me.lstOther.TabIndex = 28
        '
        'lblLvRate
        '
        Me.lblLvRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLvRate.Location = New System.Drawing.Point(200, 272)
        Me.lblLvRate.Name = "lblLvRate"
        Me.lblLvRate.Size = New System.Drawing.Size(172, 16)
        Me.lblLvRate.TabIndex = 25
        Me.lblLvRate.Text = "Leave Rates (Filled-In)"
        '
        'lstLvRate
        '
        Me.lstLvRate.Location = New System.Drawing.Point(196, 288)
        Me.lstLvRate.Name = "lstLvRate"
        Me.lstLvRate.Size = New System.Drawing.Size(176, 134)
        Me.lstLvRate.TabIndex = 26
        '
        'lblLv
        '
        Me.lblLv.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLv.Location = New System.Drawing.Point(20, 272)
        Me.lblLv.Name = "lblLv"
        Me.lblLv.Size = New System.Drawing.Size(172, 16)
        Me.lblLv.TabIndex = 23
        Me.lblLv.Text = "Leave:"
        '
        'lstLv
        '
        Me.lstLv.Location = New System.Drawing.Point(16, 288)
        Me.lstLv.Name = "lstLv"
        Me.lstLv.Size = New System.Drawing.Size(176, 134)
        Me.lstLv.TabIndex = 24
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(324, 444)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 32
        Me.btnOK.Text = "OK"
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(428, 444)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 33
        Me.btnClear.Text = "Clear"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(532, 444)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(636, 444)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 35
        Me.btnHelp.Text = "Help"
        '
        'lnkLayout
        '
        Me.lnkLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkLayout.Location = New System.Drawing.Point(16, 444)
        Me.lnkLayout.Name = "lnkLayout"
        Me.lnkLayout.Size = New System.Drawing.Size(120, 16)
        Me.lnkLayout.TabIndex = 31
        Me.lnkLayout.TabStop = True
        Me.lnkLayout.Text = "Worksheet Layout"
        '
        'frmEmWorksheetSet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(758, 488)
        Me.Controls.Add(Me.lnkLayout)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblOtherRate)
        Me.Controls.Add(Me.lstOtherRate)
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.lstOther)
        Me.Controls.Add(Me.lblLvRate)
        Me.Controls.Add(Me.lstLvRate)
        Me.Controls.Add(Me.lblLv)
        Me.Controls.Add(Me.lstLv)
        Me.Controls.Add(Me.lblDedRate)
        Me.Controls.Add(Me.lstDedRate)
        Me.Controls.Add(Me.lblDed)
        Me.Controls.Add(Me.lstDed)
        Me.Controls.Add(Me.lblIncRates)
        Me.Controls.Add(Me.lstIncRate)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.lblInc)
        Me.Controls.Add(Me.lstInc)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmWorksheetSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Employee Worksheet Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
