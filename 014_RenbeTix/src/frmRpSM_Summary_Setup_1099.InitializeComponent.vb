Partial Public Class frmRpSM_Summary_Setup_1099
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lstCmp = New System.Windows.Forms.ListBox
        Me.lstTax = New System.Windows.Forms.ListBox
        Me.lstBox = New System.Windows.Forms.ListBox
        Me.lstOther = New System.Windows.Forms.ListBox
        Me.lblCmp = New System.Windows.Forms.Label
        Me.lblTax = New System.Windows.Forms.Label
        Me.lblBox = New System.Windows.Forms.Label
        Me.lblOther = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblButton = New System.Windows.Forms.Label
        Me.txtButton = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblHeading = New System.Windows.Forms.Label
        Me.lblLines = New System.Windows.Forms.Label
        Me.lblColumns = New System.Windows.Forms.Label
        Me.nudLines = New System.Windows.Forms.NumericUpDown
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.cboInclude = New System.Windows.Forms.ComboBox
        Me.lblInclude = New System.Windows.Forms.Label
        Me.drp00 = New RenbeTix.Controls.DropBox
        Me.drp01 = New RenbeTix.Controls.DropBox
        Me.drp02 = New RenbeTix.Controls.DropBox
        Me.drp03 = New RenbeTix.Controls.DropBox
        Me.drp04 = New RenbeTix.Controls.DropBox
        Me.drp05 = New RenbeTix.Controls.DropBox
        Me.drp06 = New RenbeTix.Controls.DropBox
        Me.drp07 = New RenbeTix.Controls.DropBox
        Me.drp08 = New RenbeTix.Controls.DropBox
        Me.drp09 = New RenbeTix.Controls.DropBox
        Me.drp010 = New RenbeTix.Controls.DropBox
        Me.drp011 = New RenbeTix.Controls.DropBox
        Me.drp10 = New RenbeTix.Controls.DropBox
        Me.drp11 = New RenbeTix.Controls.DropBox
        Me.drp12 = New RenbeTix.Controls.DropBox
        Me.drp13 = New RenbeTix.Controls.DropBox
        Me.drp14 = New RenbeTix.Controls.DropBox
        Me.drp15 = New RenbeTix.Controls.DropBox
        Me.drp16 = New RenbeTix.Controls.DropBox
        Me.drp17 = New RenbeTix.Controls.DropBox
        Me.drp18 = New RenbeTix.Controls.DropBox
        Me.drp19 = New RenbeTix.Controls.DropBox
        Me.drp110 = New RenbeTix.Controls.DropBox
        Me.drp111 = New RenbeTix.Controls.DropBox
        Me.drp20 = New RenbeTix.Controls.DropBox
        Me.drp21 = New RenbeTix.Controls.DropBox
        Me.drp22 = New RenbeTix.Controls.DropBox
        Me.drp23 = New RenbeTix.Controls.DropBox
        Me.drp24 = New RenbeTix.Controls.DropBox
        Me.drp25 = New RenbeTix.Controls.DropBox
        Me.drp26 = New RenbeTix.Controls.DropBox
        Me.drp27 = New RenbeTix.Controls.DropBox
        Me.drp28 = New RenbeTix.Controls.DropBox
        Me.drp29 = New RenbeTix.Controls.DropBox
        Me.drp210 = New RenbeTix.Controls.DropBox
        Me.drp211 = New RenbeTix.Controls.DropBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.lblMan = New System.Windows.Forms.Label
        Me.lstMan = New System.Windows.Forms.ListBox
        CType(Me.nudLines, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(83, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Report Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(104, 16)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(188, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = ""
        '
        'lstCmp
        '
        Me.lstCmp.Location = New System.Drawing.Point(16, 176)
        Me.lstCmp.Name = "lstCmp"
        Me.lstCmp.Size = New System.Drawing.Size(232, 121)
        Me.lstCmp.TabIndex = 48
        '
        'lstTax
        '
        Me.lstTax.Location = New System.Drawing.Point(264, 176)
        Me.lstTax.Name = "lstTax"
        Me.lstTax.Size = New System.Drawing.Size(232, 121)
        Me.lstTax.TabIndex = 50
        '
        'lstBox
        '
        Me.lstBox.Location = New System.Drawing.Point(512, 176)
        Me.lstBox.Name = "lstBox"
        Me.lstBox.Size = New System.Drawing.Size(232, 121)
        Me.lstBox.TabIndex = 52
        '
        'lstOther
        '
        Me.lstOther.Location = New System.Drawing.Point(512, 320)
        Me.lstOther.Name = "lstOther"
        Me.lstOther.Size = New System.Drawing.Size(232, 121)
        Me.lstOther.TabIndex = 56
        '
        'lblCmp
        '
        Me.lblCmp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCmp.Location = New System.Drawing.Point(20, 160)
        Me.lblCmp.Name = "lblCmp"
        Me.lblCmp.Size = New System.Drawing.Size(216, 16)
        Me.lblCmp.TabIndex = 47
        Me.lblCmp.Text = "Compensations:"
        '
        'lblTax
        '
        Me.lblTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTax.Location = New System.Drawing.Point(268, 160)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(216, 16)
        Me.lblTax.TabIndex = 49
        Me.lblTax.Text = "Taxes and Deductions:"
        '
        'lblBox
        '
        Me.lblBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBox.Location = New System.Drawing.Point(516, 160)
        Me.lblBox.Name = "lblBox"
        Me.lblBox.Size = New System.Drawing.Size(216, 16)
        Me.lblBox.TabIndex = 51
        Me.lblBox.Text = "Form 1099 Box:"
        '
        'lblOther
        '
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOther.Location = New System.Drawing.Point(516, 304)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(216, 16)
        Me.lblOther.TabIndex = 55
        Me.lblOther.Text = "Other:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(336, 452)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 57
        Me.btnOK.Text = "OK"
        '
        'lblButton
        '
        Me.lblButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblButton.Location = New System.Drawing.Point(16, 44)
        Me.lblButton.Name = "lblButton"
        Me.lblButton.Size = New System.Drawing.Size(84, 16)
        Me.lblButton.TabIndex = 2
        Me.lblButton.Text = "Button Caption:"
        '
        'txtButton
        '
        Me.txtButton.Location = New System.Drawing.Point(104, 40)
        Me.txtButton.MaxLength = 12
        Me.txtButton.Name = "txtButton"
        Me.txtButton.Size = New System.Drawing.Size(92, 20)
        Me.txtButton.TabIndex = 3
        Me.txtButton.Text = ""
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(544, 452)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 59
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(648, 452)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 60
        Me.btnHelp.Text = "Help"
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(16, 70)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(108, 14)
        Me.lblHeading.TabIndex = 10
        Me.lblHeading.Text = "Column Headings:"
        '
        'lblLines
        '
        Me.lblLines.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLines.Location = New System.Drawing.Point(592, 20)
        Me.lblLines.Name = "lblLines"
        Me.lblLines.Size = New System.Drawing.Size(100, 16)
        Me.lblLines.TabIndex = 6
        Me.lblLines.Text = "Lines Per Row:"
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(592, 48)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 8
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'nudLines
        '
        Me.nudLines.Location = New System.Drawing.Point(696, 16)
        Me.nudLines.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudLines.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLines.Name = "nudLines"
        Me.nudLines.Size = New System.Drawing.Size(48, 20)
        Me.nudLines.TabIndex = 7
        Me.nudLines.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(696, 44)
        Me.nudColumns.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 9
        Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'cboInclude
        '
        Me.cboInclude.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInclude.Location = New System.Drawing.Point(372, 16)
        Me.cboInclude.Name = "cboInclude"
        Me.cboInclude.Size = New System.Drawing.Size(192, 21)
        Me.cboInclude.TabIndex = 5
        '
        'lblInclude
        '
        Me.lblInclude.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInclude.Location = New System.Drawing.Point(320, 20)
        Me.lblInclude.Name = "lblInclude"
        Me.lblInclude.Size = New System.Drawing.Size(48, 16)
        Me.lblInclude.TabIndex = 4
        Me.lblInclude.Text = "Include:"
        '
        'drp00
        '
        Me.drp00.AllowDrop = True
        Me.drp00.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp00.ColNumber = 0
        Me.drp00.LinNumber = 0
        Me.drp00.Location = New System.Drawing.Point(16, 84)
        Me.drp00.Name = "drp00"
        Me.drp00.ReadOnly = True
        Me.drp00.Size = New System.Drawing.Size(66, 20)
        Me.drp00.TabIndex = 11
        Me.drp00.TabStop = False
        Me.drp00.Text = ""
        '
        'drp01
        '
        Me.drp01.AllowDrop = True
        Me.drp01.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp01.ColNumber = 1
        Me.drp01.LinNumber = 0
        Me.drp01.Location = New System.Drawing.Point(84, 84)
        Me.drp01.Name = "drp01"
        Me.drp01.ReadOnly = True
        Me.drp01.Size = New System.Drawing.Size(58, 20)
        Me.drp01.TabIndex = 12
        Me.drp01.TabStop = False
        Me.drp01.Text = ""
        Me.drp01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp02
        '
        Me.drp02.AllowDrop = True
        Me.drp02.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp02.ColNumber = 2
        Me.drp02.LinNumber = 0
        Me.drp02.Location = New System.Drawing.Point(144, 84)
        Me.drp02.Name = "drp02"
        Me.drp02.ReadOnly = True
        Me.drp02.Size = New System.Drawing.Size(58, 20)
        Me.drp02.TabIndex = 13
        Me.drp02.TabStop = False
        Me.drp02.Text = ""
        Me.drp02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp03
        '
        Me.drp03.AllowDrop = True
        Me.drp03.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp03.ColNumber = 3
        Me.drp03.LinNumber = 0
        Me.drp03.Location = New System.Drawing.Point(204, 84)
        Me.drp03.Name = "drp03"
        Me.drp03.ReadOnly = True
        Me.drp03.Size = New System.Drawing.Size(58, 20)
        Me.drp03.TabIndex = 14
        Me.drp03.TabStop = False
        Me.drp03.Text = ""
        Me.drp03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp04
        '
        Me.drp04.AllowDrop = True
        Me.drp04.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp04.ColNumber = 4
        Me.drp04.LinNumber = 0
        Me.drp04.Location = New System.Drawing.Point(264, 84)
        Me.drp04.Name = "drp04"
        Me.drp04.ReadOnly = True
        Me.drp04.Size = New System.Drawing.Size(58, 20)
        Me.drp04.TabIndex = 15
        Me.drp04.TabStop = False
        Me.drp04.Text = ""
        Me.drp04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp05
        '
        Me.drp05.AllowDrop = True
        Me.drp05.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp05.ColNumber = 5
        Me.drp05.LinNumber = 0
        Me.drp05.Location = New System.Drawing.Point(324, 84)
        Me.drp05.Name = "drp05"
        Me.drp05.ReadOnly = True
        Me.drp05.Size = New System.Drawing.Size(58, 20)
        Me.drp05.TabIndex = 16
        Me.drp05.TabStop = False
        Me.drp05.Text = ""
        Me.drp05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp06
        '
        Me.drp06.AllowDrop = True
        Me.drp06.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp06.ColNumber = 6
        Me.drp06.LinNumber = 0
        Me.drp06.Location = New System.Drawing.Point(384, 84)
        Me.drp06.Name = "drp06"
        Me.drp06.ReadOnly = True
        Me.drp06.Size = New System.Drawing.Size(58, 20)
        Me.drp06.TabIndex = 17
        Me.drp06.TabStop = False
        Me.drp06.Text = ""
        Me.drp06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp07
        '
        Me.drp07.AllowDrop = True
        Me.drp07.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp07.ColNumber = 7
        Me.drp07.LinNumber = 0
        Me.drp07.Location = New System.Drawing.Point(444, 84)
        Me.drp07.Name = "drp07"
        Me.drp07.ReadOnly = True
        Me.drp07.Size = New System.Drawing.Size(58, 20)
        Me.drp07.TabIndex = 18
        Me.drp07.TabStop = False
        Me.drp07.Text = ""
        Me.drp07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp08
        '
        Me.drp08.AllowDrop = True
        Me.drp08.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp08.ColNumber = 8
        Me.drp08.LinNumber = 0
        Me.drp08.Location = New System.Drawing.Point(504, 84)
        Me.drp08.Name = "drp08"
        Me.drp08.ReadOnly = True
        Me.drp08.Size = New System.Drawing.Size(58, 20)
        Me.drp08.TabIndex = 19
        Me.drp08.TabStop = False
        Me.drp08.Text = ""
        Me.drp08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp09
        '
        Me.drp09.AllowDrop = True
        Me.drp09.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp09.ColNumber = 9
        Me.drp09.LinNumber = 0
        Me.drp09.Location = New System.Drawing.Point(564, 84)
        Me.drp09.Name = "drp09"
        Me.drp09.ReadOnly = True
        Me.drp09.Size = New System.Drawing.Size(58, 20)
        Me.drp09.TabIndex = 20
        Me.drp09.TabStop = False
        Me.drp09.Text = ""
        Me.drp09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp010
        '
        Me.drp010.AllowDrop = True
        Me.drp010.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp010.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp010.ColNumber = 10
        Me.drp010.LinNumber = 0
        Me.drp010.Location = New System.Drawing.Point(624, 84)
        Me.drp010.Name = "drp010"
        Me.drp010.ReadOnly = True
        Me.drp010.Size = New System.Drawing.Size(58, 20)
        Me.drp010.TabIndex = 21
        Me.drp010.TabStop = False
        Me.drp010.Text = ""
        Me.drp010.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp011
        '
        Me.drp011.AllowDrop = True
        Me.drp011.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp011.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp011.ColNumber = 11
        Me.drp011.LinNumber = 0
        Me.drp011.Location = New System.Drawing.Point(684, 84)
        Me.drp011.Name = "drp011"
        Me.drp011.ReadOnly = True
        Me.drp011.Size = New System.Drawing.Size(58, 20)
        Me.drp011.TabIndex = 22
        Me.drp011.TabStop = False
        Me.drp011.Text = ""
        Me.drp011.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp10
        '
        Me.drp10.AllowDrop = True
        Me.drp10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp10.ColNumber = 0
        Me.drp10.LinNumber = 1
        Me.drp10.Location = New System.Drawing.Point(24, 106)
        Me.drp10.Name = "drp10"
        Me.drp10.ReadOnly = True
        Me.drp10.Size = New System.Drawing.Size(58, 20)
        Me.drp10.TabIndex = 23
        Me.drp10.TabStop = False
        Me.drp10.Text = ""
        '
        'drp11
        '
        Me.drp11.AllowDrop = True
        Me.drp11.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp11.ColNumber = 1
        Me.drp11.LinNumber = 1
        Me.drp11.Location = New System.Drawing.Point(84, 106)
        Me.drp11.Name = "drp11"
        Me.drp11.ReadOnly = True
        Me.drp11.Size = New System.Drawing.Size(58, 20)
        Me.drp11.TabIndex = 24
        Me.drp11.TabStop = False
        Me.drp11.Text = ""
        Me.drp11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp12
        '
        Me.drp12.AllowDrop = True
        Me.drp12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp12.ColNumber = 2
        Me.drp12.LinNumber = 1
        Me.drp12.Location = New System.Drawing.Point(144, 106)
        Me.drp12.Name = "drp12"
        Me.drp12.ReadOnly = True
        Me.drp12.Size = New System.Drawing.Size(58, 20)
        Me.drp12.TabIndex = 25
        Me.drp12.TabStop = False
        Me.drp12.Text = ""
        Me.drp12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp13
        '
        Me.drp13.AllowDrop = True
        Me.drp13.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp13.ColNumber = 3
        Me.drp13.LinNumber = 1
        Me.drp13.Location = New System.Drawing.Point(204, 106)
        Me.drp13.Name = "drp13"
        Me.drp13.ReadOnly = True
        Me.drp13.Size = New System.Drawing.Size(58, 20)
        Me.drp13.TabIndex = 26
        Me.drp13.TabStop = False
        Me.drp13.Text = ""
        Me.drp13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp14
        '
        Me.drp14.AllowDrop = True
        Me.drp14.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp14.ColNumber = 4
        Me.drp14.LinNumber = 1
        Me.drp14.Location = New System.Drawing.Point(264, 106)
        Me.drp14.Name = "drp14"
        Me.drp14.ReadOnly = True
        Me.drp14.Size = New System.Drawing.Size(58, 20)
        Me.drp14.TabIndex = 27
        Me.drp14.TabStop = False
        Me.drp14.Text = ""
        Me.drp14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp15
        '
        Me.drp15.AllowDrop = True
        Me.drp15.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp15.ColNumber = 5
        Me.drp15.LinNumber = 1
        Me.drp15.Location = New System.Drawing.Point(324, 106)
        Me.drp15.Name = "drp15"
        Me.drp15.ReadOnly = True
        Me.drp15.Size = New System.Drawing.Size(58, 20)
        Me.drp15.TabIndex = 28
        Me.drp15.TabStop = False
        Me.drp15.Text = ""
        Me.drp15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp16
        '
        Me.drp16.AllowDrop = True
        Me.drp16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp16.ColNumber = 6
        Me.drp16.LinNumber = 1
        Me.drp16.Location = New System.Drawing.Point(384, 106)
        Me.drp16.Name = "drp16"
        Me.drp16.ReadOnly = True
        Me.drp16.Size = New System.Drawing.Size(58, 20)
        Me.drp16.TabIndex = 29
        Me.drp16.TabStop = False
        Me.drp16.Text = ""
        Me.drp16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp17
        '
        Me.drp17.AllowDrop = True
        Me.drp17.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp17.ColNumber = 7
        Me.drp17.LinNumber = 1
        Me.drp17.Location = New System.Drawing.Point(444, 106)
        Me.drp17.Name = "drp17"
        Me.drp17.ReadOnly = True
        Me.drp17.Size = New System.Drawing.Size(58, 20)
        Me.drp17.TabIndex = 30
        Me.drp17.TabStop = False
        Me.drp17.Text = ""
        Me.drp17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp18
        '
        Me.drp18.AllowDrop = True
        Me.drp18.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp18.ColNumber = 8
        Me.drp18.LinNumber = 1
        Me.drp18.Location = New System.Drawing.Point(504, 106)
        Me.drp18.Name = "drp18"
        Me.drp18.ReadOnly = True
        Me.drp18.Size = New System.Drawing.Size(58, 20)
        Me.drp18.TabIndex = 31
        Me.drp18.TabStop = False
        Me.drp18.Text = ""
        Me.drp18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp19
        '
        Me.drp19.AllowDrop = True
        Me.drp19.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp19.ColNumber = 9
        Me.drp19.LinNumber = 1
        Me.drp19.Location = New System.Drawing.Point(564, 106)
        Me.drp19.Name = "drp19"
        Me.drp19.ReadOnly = True
        Me.drp19.Size = New System.Drawing.Size(58, 20)
        Me.drp19.TabIndex = 32
        Me.drp19.TabStop = False
        Me.drp19.Text = ""
        Me.drp19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp110
        '
        Me.drp110.AllowDrop = True
        Me.drp110.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp110.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp110.ColNumber = 10
        Me.drp110.LinNumber = 1
        Me.drp110.Location = New System.Drawing.Point(624, 106)
        Me.drp110.Name = "drp110"
        Me.drp110.ReadOnly = True
        Me.drp110.Size = New System.Drawing.Size(58, 20)
        Me.drp110.TabIndex = 33
        Me.drp110.TabStop = False
        Me.drp110.Text = ""
        Me.drp110.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp111
        '
        Me.drp111.AllowDrop = True
        Me.drp111.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp111.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp111.ColNumber = 11
        Me.drp111.LinNumber = 1
        Me.drp111.Location = New System.Drawing.Point(684, 106)
        Me.drp111.Name = "drp111"
        Me.drp111.ReadOnly = True
        Me.drp111.Size = New System.Drawing.Size(58, 20)
        Me.drp111.TabIndex = 34
        Me.drp111.TabStop = False
        Me.drp111.Text = ""
        Me.drp111.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp20
        '
        Me.drp20.AllowDrop = True
        Me.drp20.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp20.ColNumber = 0
        Me.drp20.LinNumber = 2
        Me.drp20.Location = New System.Drawing.Point(24, 128)
        Me.drp20.Name = "drp20"
        Me.drp20.ReadOnly = True
        Me.drp20.Size = New System.Drawing.Size(58, 20)
        Me.drp20.TabIndex = 35
        Me.drp20.TabStop = False
        Me.drp20.Text = ""
        '
        'drp21
        '
        Me.drp21.AllowDrop = True
        Me.drp21.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp21.ColNumber = 1
        Me.drp21.LinNumber = 2
        Me.drp21.Location = New System.Drawing.Point(84, 128)
        Me.drp21.Name = "drp21"
        Me.drp21.ReadOnly = True
        Me.drp21.Size = New System.Drawing.Size(58, 20)
        Me.drp21.TabIndex = 36
        Me.drp21.TabStop = False
        Me.drp21.Text = ""
        Me.drp21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp22
        '
        Me.drp22.AllowDrop = True
        Me.drp22.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp22.ColNumber = 2
        Me.drp22.LinNumber = 2
        Me.drp22.Location = New System.Drawing.Point(144, 128)
        Me.drp22.Name = "drp22"
        Me.drp22.ReadOnly = True
        Me.drp22.Size = New System.Drawing.Size(58, 20)
        Me.drp22.TabIndex = 37
        Me.drp22.TabStop = False
        Me.drp22.Text = ""
        Me.drp22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp23
        '
        Me.drp23.AllowDrop = True
        Me.drp23.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp23.ColNumber = 3
        Me.drp23.LinNumber = 2
        Me.drp23.Location = New System.Drawing.Point(204, 128)
        Me.drp23.Name = "drp23"
        Me.drp23.ReadOnly = True
        Me.drp23.Size = New System.Drawing.Size(58, 20)
        Me.drp23.TabIndex = 38
        Me.drp23.TabStop = False
        Me.drp23.Text = ""
        Me.drp23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp24
        '
        Me.drp24.AllowDrop = True
        Me.drp24.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp24.ColNumber = 4
        Me.drp24.LinNumber = 2
        Me.drp24.Location = New System.Drawing.Point(264, 128)
        Me.drp24.Name = "drp24"
        Me.drp24.ReadOnly = True
        Me.drp24.Size = New System.Drawing.Size(58, 20)
        Me.drp24.TabIndex = 39
        Me.drp24.TabStop = False
        Me.drp24.Text = ""
        Me.drp24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp25
        '
        Me.drp25.AllowDrop = True
        Me.drp25.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp25.ColNumber = 5
        Me.drp25.LinNumber = 2
        Me.drp25.Location = New System.Drawing.Point(324, 128)
        Me.drp25.Name = "drp25"
        Me.drp25.ReadOnly = True
        Me.drp25.Size = New System.Drawing.Size(58, 20)
        Me.drp25.TabIndex = 40
        Me.drp25.TabStop = False
        Me.drp25.Text = ""
        Me.drp25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp26
        '
        Me.drp26.AllowDrop = True
        Me.drp26.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp26.ColNumber = 6
        Me.drp26.LinNumber = 2
        Me.drp26.Location = New System.Drawing.Point(384, 128)
        Me.drp26.Name = "drp26"
        Me.drp26.ReadOnly = True
        Me.drp26.Size = New System.Drawing.Size(58, 20)
        Me.drp26.TabIndex = 41
        Me.drp26.TabStop = False
        Me.drp26.Text = ""
        Me.drp26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp27
        '
        Me.drp27.AllowDrop = True
        Me.drp27.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp27.ColNumber = 7
        Me.drp27.LinNumber = 2
        Me.drp27.Location = New System.Drawing.Point(444, 128)
        Me.drp27.Name = "drp27"
        Me.drp27.ReadOnly = True
        Me.drp27.Size = New System.Drawing.Size(58, 20)
        Me.drp27.TabIndex = 42
        Me.drp27.TabStop = False
        Me.drp27.Text = ""
        Me.drp27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp28
        '
        Me.drp28.AllowDrop = True
        Me.drp28.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp28.ColNumber = 8
        Me.drp28.LinNumber = 2
        Me.drp28.Location = New System.Drawing.Point(504, 128)
        Me.drp28.Name = "drp28"
        Me.drp28.ReadOnly = True
        Me.drp28.Size = New System.Drawing.Size(58, 20)
        Me.drp28.TabIndex = 43
        Me.drp28.TabStop = False
        Me.drp28.Text = ""
        Me.drp28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp29
        '
        Me.drp29.AllowDrop = True
        Me.drp29.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp29.ColNumber = 9
        Me.drp29.LinNumber = 2
        Me.drp29.Location = New System.Drawing.Point(564, 128)
        Me.drp29.Name = "drp29"
        Me.drp29.ReadOnly = True
        Me.drp29.Size = New System.Drawing.Size(58, 20)
        Me.drp29.TabIndex = 44
        Me.drp29.TabStop = False
        Me.drp29.Text = ""
        Me.drp29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp210
        '
        Me.drp210.AllowDrop = True
        Me.drp210.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp210.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp210.ColNumber = 10
        Me.drp210.LinNumber = 2
        Me.drp210.Location = New System.Drawing.Point(624, 128)
        Me.drp210.Name = "drp210"
        Me.drp210.ReadOnly = True
        Me.drp210.Size = New System.Drawing.Size(58, 20)
        Me.drp210.TabIndex = 45
        Me.drp210.TabStop = False
        Me.drp210.Text = ""
        Me.drp210.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp211
        '
        Me.drp211.AllowDrop = True
        Me.drp211.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp211.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp211.ColNumber = 11
        Me.drp211.LinNumber = 2
        Me.drp211.Location = New System.Drawing.Point(684, 128)
        Me.drp211.Name = "drp211"
        Me.drp211.ReadOnly = True
        Me.drp211.Size = New System.Drawing.Size(58, 20)
        Me.drp211.TabIndex = 46
        Me.drp211.TabStop = False
        Me.drp211.Text = ""
        Me.drp211.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(440, 452)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 58
        Me.btnClear.Text = "Clear"
        '
        'lblMan
        '
        Me.lblMan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMan.Location = New System.Drawing.Point(268, 304)
        Me.lblMan.Name = "lblMan"
        Me.lblMan.Size = New System.Drawing.Size(216, 16)
        Me.lblMan.TabIndex = 53
        Me.lblMan.Text = "Management Data:"
        '
        'lstMan
        '
        Me.lstMan.Location = New System.Drawing.Point(264, 320)
        Me.lstMan.Name = "lstMan"
        Me.lstMan.Size = New System.Drawing.Size(232, 121)
        Me.lstMan.TabIndex = 54
        '
        'frmRpSM_Summary_Setup_1099
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(762, 488)
        Me.Controls.Add(Me.lblMan)
        Me.Controls.Add(Me.lstMan)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.drp211)
        Me.Controls.Add(Me.drp210)
        Me.Controls.Add(Me.drp29)
        Me.Controls.Add(Me.drp28)
        Me.Controls.Add(Me.drp27)
        Me.Controls.Add(Me.drp26)
        Me.Controls.Add(Me.drp25)
        Me.Controls.Add(Me.drp24)
        Me.Controls.Add(Me.drp23)
        Me.Controls.Add(Me.drp22)
        Me.Controls.Add(Me.drp21)
        Me.Controls.Add(Me.drp20)
        Me.Controls.Add(Me.drp111)
        Me.Controls.Add(Me.drp110)
        Me.Controls.Add(Me.drp19)
        Me.Controls.Add(Me.drp18)
        Me.Controls.Add(Me.drp17)
        Me.Controls.Add(Me.drp16)
        Me.Controls.Add(Me.drp15)
        Me.Controls.Add(Me.drp14)
        Me.Controls.Add(Me.drp13)
        Me.Controls.Add(Me.drp12)
        Me.Controls.Add(Me.drp11)
        Me.Controls.Add(Me.drp10)
        Me.Controls.Add(Me.drp011)
        Me.Controls.Add(Me.drp010)
        Me.Controls.Add(Me.drp09)
        Me.Controls.Add(Me.drp08)
        Me.Controls.Add(Me.drp07)
        Me.Controls.Add(Me.drp06)
        Me.Controls.Add(Me.drp05)
        Me.Controls.Add(Me.drp04)
        Me.Controls.Add(Me.drp03)
        Me.Controls.Add(Me.drp02)
        Me.Controls.Add(Me.drp01)
        Me.Controls.Add(Me.drp00)
        Me.Controls.Add(Me.txtButton)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblInclude)
        Me.Controls.Add(Me.cboInclude)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.nudLines)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.lblLines)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblButton)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.lblBox)
        Me.Controls.Add(Me.lblTax)
        Me.Controls.Add(Me.lblCmp)
        Me.Controls.Add(Me.lstOther)
        Me.Controls.Add(Me.lstBox)
        Me.Controls.Add(Me.lstTax)
        Me.Controls.Add(Me.lstCmp)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpSM_Summary_Setup_1099"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 1099 Summary Report Setup"
        CType(Me.nudLines, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
