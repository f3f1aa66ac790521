<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRpCM_Combined_Setup_1099
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents drp20 As RenbeTix.Controls.DropBox
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
    Friend WithEvents drp011 As RenbeTix.Controls.DropBox
    Friend WithEvents drp010 As RenbeTix.Controls.DropBox
    Friend WithEvents drp09 As RenbeTix.Controls.DropBox
    Friend WithEvents drp08 As RenbeTix.Controls.DropBox
    Friend WithEvents drp07 As RenbeTix.Controls.DropBox
    Friend WithEvents drp06 As RenbeTix.Controls.DropBox
    Friend WithEvents drp05 As RenbeTix.Controls.DropBox
    Friend WithEvents drp04 As RenbeTix.Controls.DropBox
    Friend WithEvents drp03 As RenbeTix.Controls.DropBox
    Friend WithEvents drp02 As RenbeTix.Controls.DropBox
    Friend WithEvents drp01 As RenbeTix.Controls.DropBox
    Friend WithEvents drp00 As RenbeTix.Controls.DropBox
    Friend WithEvents lblInclude As System.Windows.Forms.Label
    Friend WithEvents cboInclude As System.Windows.Forms.ComboBox
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtButton As System.Windows.Forms.TextBox
    Friend WithEvents lblButton As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents lblMan As System.Windows.Forms.Label
    Friend WithEvents lblBox As System.Windows.Forms.Label
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents lblCmp As System.Windows.Forms.Label
    Friend WithEvents lstOther As System.Windows.Forms.ListBox
    Friend WithEvents lstMan As System.Windows.Forms.ListBox
    Friend WithEvents LstBox As System.Windows.Forms.ListBox
    Friend WithEvents lstTax As System.Windows.Forms.ListBox
    Friend WithEvents lstCmp As System.Windows.Forms.ListBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents drp30 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents lbl31 As System.Windows.Forms.Label
    Friend WithEvents lbl32 As System.Windows.Forms.Label
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl33 As System.Windows.Forms.Label
    Friend WithEvents lbl23 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl34 As System.Windows.Forms.Label
    Friend WithEvents lbl24 As System.Windows.Forms.Label
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents lbl35 As System.Windows.Forms.Label
    Friend WithEvents lbl25 As System.Windows.Forms.Label
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents lbl36 As System.Windows.Forms.Label
    Friend WithEvents lbl26 As System.Windows.Forms.Label
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents lbl37 As System.Windows.Forms.Label
    Friend WithEvents lbl27 As System.Windows.Forms.Label
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents lbl38 As System.Windows.Forms.Label
    Friend WithEvents lbl28 As System.Windows.Forms.Label
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents lbl39 As System.Windows.Forms.Label
    Friend WithEvents lbl29 As System.Windows.Forms.Label
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents lbl310 As System.Windows.Forms.Label
    Friend WithEvents lbl210 As System.Windows.Forms.Label
    Friend WithEvents lbl110 As System.Windows.Forms.Label
    Friend WithEvents lbl311 As System.Windows.Forms.Label
    Friend WithEvents lbl211 As System.Windows.Forms.Label
    Friend WithEvents lbl111 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnClear = New System.Windows.Forms.Button
        Me.drp20 = New RenbeTix.Controls.DropBox
        Me.drp10 = New RenbeTix.Controls.DropBox
        Me.drp011 = New RenbeTix.Controls.DropBox
        Me.drp010 = New RenbeTix.Controls.DropBox
        Me.drp09 = New RenbeTix.Controls.DropBox
        Me.drp08 = New RenbeTix.Controls.DropBox
        Me.drp07 = New RenbeTix.Controls.DropBox
        Me.drp06 = New RenbeTix.Controls.DropBox
        Me.drp05 = New RenbeTix.Controls.DropBox
        Me.drp04 = New RenbeTix.Controls.DropBox
        Me.drp03 = New RenbeTix.Controls.DropBox
        Me.drp02 = New RenbeTix.Controls.DropBox
        Me.drp01 = New RenbeTix.Controls.DropBox
        Me.drp00 = New RenbeTix.Controls.DropBox
        Me.lblInclude = New System.Windows.Forms.Label
        Me.cboInclude = New System.Windows.Forms.ComboBox
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.lblHeading = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtButton = New System.Windows.Forms.TextBox
        Me.lblButton = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblOther = New System.Windows.Forms.Label
        Me.lblMan = New System.Windows.Forms.Label
        Me.lblBox = New System.Windows.Forms.Label
        Me.lblTax = New System.Windows.Forms.Label
        Me.lblCmp = New System.Windows.Forms.Label
        Me.lstOther = New System.Windows.Forms.ListBox
        Me.lstMan = New System.Windows.Forms.ListBox
        Me.LstBox = New System.Windows.Forms.ListBox
        Me.lstTax = New System.Windows.Forms.ListBox
        Me.lstCmp = New System.Windows.Forms.ListBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.drp30 = New RenbeTix.Controls.DropBox
        Me.lbl11 = New System.Windows.Forms.Label
        Me.lbl21 = New System.Windows.Forms.Label
        Me.lbl31 = New System.Windows.Forms.Label
        Me.lbl32 = New System.Windows.Forms.Label
        Me.lbl22 = New System.Windows.Forms.Label
        Me.lbl12 = New System.Windows.Forms.Label
        Me.lbl33 = New System.Windows.Forms.Label
        Me.lbl23 = New System.Windows.Forms.Label
        Me.lbl13 = New System.Windows.Forms.Label
        Me.lbl34 = New System.Windows.Forms.Label
        Me.lbl24 = New System.Windows.Forms.Label
        Me.lbl14 = New System.Windows.Forms.Label
        Me.lbl35 = New System.Windows.Forms.Label
        Me.lbl25 = New System.Windows.Forms.Label
        Me.lbl15 = New System.Windows.Forms.Label
        Me.lbl36 = New System.Windows.Forms.Label
        Me.lbl26 = New System.Windows.Forms.Label
        Me.lbl16 = New System.Windows.Forms.Label
        Me.lbl37 = New System.Windows.Forms.Label
        Me.lbl27 = New System.Windows.Forms.Label
        Me.lbl17 = New System.Windows.Forms.Label
        Me.lbl38 = New System.Windows.Forms.Label
        Me.lbl28 = New System.Windows.Forms.Label
        Me.lbl18 = New System.Windows.Forms.Label
        Me.lbl39 = New System.Windows.Forms.Label
        Me.lbl29 = New System.Windows.Forms.Label
        Me.lbl19 = New System.Windows.Forms.Label
        Me.lbl310 = New System.Windows.Forms.Label
        Me.lbl210 = New System.Windows.Forms.Label
        Me.lbl110 = New System.Windows.Forms.Label
        Me.lbl311 = New System.Windows.Forms.Label
        Me.lbl211 = New System.Windows.Forms.Label
        Me.lbl111 = New System.Windows.Forms.Label
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(440, 472)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 123
        Me.btnClear.Text = "Clear"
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
        Me.drp20.TabIndex = 98
        Me.drp20.TabStop = False
        Me.drp20.Text = ""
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
        Me.drp10.TabIndex = 86
        Me.drp10.TabStop = False
        Me.drp10.Text = ""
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
        Me.drp011.TabIndex = 85
        Me.drp011.TabStop = False
        Me.drp011.Text = ""
        Me.drp011.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp010.TabIndex = 84
        Me.drp010.TabStop = False
        Me.drp010.Text = ""
        Me.drp010.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp09.TabIndex = 83
        Me.drp09.TabStop = False
        Me.drp09.Text = ""
        Me.drp09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp08.TabIndex = 82
        Me.drp08.TabStop = False
        Me.drp08.Text = ""
        Me.drp08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp07.TabIndex = 81
        Me.drp07.TabStop = False
        Me.drp07.Text = ""
        Me.drp07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp06.TabIndex = 80
        Me.drp06.TabStop = False
        Me.drp06.Text = ""
        Me.drp06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp05.TabIndex = 79
        Me.drp05.TabStop = False
        Me.drp05.Text = ""
        Me.drp05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp04.TabIndex = 78
        Me.drp04.TabStop = False
        Me.drp04.Text = ""
        Me.drp04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp03.TabIndex = 77
        Me.drp03.TabStop = False
        Me.drp03.Text = ""
        Me.drp03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp02.TabIndex = 76
        Me.drp02.TabStop = False
        Me.drp02.Text = ""
        Me.drp02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp01.TabIndex = 75
        Me.drp01.TabStop = False
        Me.drp01.Text = ""
        Me.drp01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.drp00.TabIndex = 74
        Me.drp00.TabStop = False
        Me.drp00.Text = ""
        '
        'lblInclude
        '
        Me.lblInclude.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInclude.Location = New System.Drawing.Point(320, 20)
        Me.lblInclude.Name = "lblInclude"
        Me.lblInclude.Size = New System.Drawing.Size(48, 16)
        Me.lblInclude.TabIndex = 67
        Me.lblInclude.Text = "Include:"
        '
        'cboInclude
        '
        Me.cboInclude.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInclude.Location = New System.Drawing.Point(372, 16)
        Me.cboInclude.Name = "cboInclude"
        Me.cboInclude.Size = New System.Drawing.Size(192, 21)
        Me.cboInclude.TabIndex = 68
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(696, 16)
        Me.nudColumns.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 72
        Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(592, 20)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 71
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(16, 68)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(108, 14)
        Me.lblHeading.TabIndex = 73
        Me.lblHeading.Text = "Column Headings:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(648, 472)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 125
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(544, 472)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 124
        Me.btnCancel.Text = "Cancel"
        '
        'txtButton
        '
        Me.txtButton.Location = New System.Drawing.Point(104, 40)
        Me.txtButton.MaxLength = 12
        Me.txtButton.Name = "txtButton"
        Me.txtButton.Size = New System.Drawing.Size(92, 20)
        Me.txtButton.TabIndex = 66
        Me.txtButton.Text = ""
        '
        'lblButton
        '
        Me.lblButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblButton.Location = New System.Drawing.Point(16, 44)
        Me.lblButton.Name = "lblButton"
        Me.lblButton.Size = New System.Drawing.Size(84, 16)
        Me.lblButton.TabIndex = 65
        Me.lblButton.Text = "Button Caption:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(336, 472)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 122
        Me.btnOK.Text = "OK"
        '
        'lblOther
        '
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOther.Location = New System.Drawing.Point(516, 324)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(216, 16)
        Me.lblOther.TabIndex = 120
        Me.lblOther.Text = "Other:"
        '
        'lblMan
        '
        Me.lblMan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMan.Location = New System.Drawing.Point(268, 324)
        Me.lblMan.Name = "lblMan"
        Me.lblMan.Size = New System.Drawing.Size(216, 16)
        Me.lblMan.TabIndex = 118
        Me.lblMan.Text = "Management Data:"
        '
        'lblBox
        '
        Me.lblBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBox.Location = New System.Drawing.Point(516, 180)
        Me.lblBox.Name = "lblBox"
        Me.lblBox.Size = New System.Drawing.Size(216, 16)
        Me.lblBox.TabIndex = 114
        Me.lblBox.Text = "Form 1099 Box:"
        '
        'lblTax
        '
        Me.lblTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTax.Location = New System.Drawing.Point(268, 180)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(216, 16)
        Me.lblTax.TabIndex = 112
        Me.lblTax.Text = "Taxes:"
        '
        'lblCmp
        '
        Me.lblCmp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCmp.Location = New System.Drawing.Point(20, 180)
        Me.lblCmp.Name = "lblCmp"
        Me.lblCmp.Size = New System.Drawing.Size(216, 16)
        Me.lblCmp.TabIndex = 110
        Me.lblCmp.Text = "Compensations"
        '
        'lstOther
        '
        Me.lstOther.Location = New System.Drawing.Point(512, 340)
        Me.lstOther.Name = "lstOther"
        Me.lstOther.Size = New System.Drawing.Size(232, 121)
        Me.lstOther.TabIndex = 121
        '
        'lstMan
        '
        Me.lstMan.Location = New System.Drawing.Point(264, 340)
        Me.lstMan.Name = "lstMan"
        Me.lstMan.Size = New System.Drawing.Size(232, 121)
        Me.lstMan.TabIndex = 119
        '
        'LstBox
        '
        Me.LstBox.Location = New System.Drawing.Point(512, 196)
        Me.LstBox.Name = "LstBox"
        Me.LstBox.Size = New System.Drawing.Size(232, 121)
        Me.LstBox.TabIndex = 115
        '
        'lstTax
        '
        Me.lstTax.Location = New System.Drawing.Point(264, 196)
        Me.lstTax.Name = "lstTax"
        Me.lstTax.Size = New System.Drawing.Size(232, 121)
        Me.lstTax.TabIndex = 113
        '
        'lstCmp
        '
        Me.lstCmp.Location = New System.Drawing.Point(16, 196)
        Me.lstCmp.Name = "lstCmp"
        Me.lstCmp.Size = New System.Drawing.Size(232, 121)
        Me.lstCmp.TabIndex = 111
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(104, 16)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(188, 20)
        Me.txtTitle.TabIndex = 64
        Me.txtTitle.Text = ""
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(83, 16)
        Me.lblTitle.TabIndex = 63
        Me.lblTitle.Text = "Report Title:"
        '
        'drp30
        '
        Me.drp30.AllowDrop = True
        Me.drp30.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp30.ColNumber = 0
        Me.drp30.LinNumber = 3
        Me.drp30.Location = New System.Drawing.Point(24, 150)
        Me.drp30.Name = "drp30"
        Me.drp30.ReadOnly = True
        Me.drp30.Size = New System.Drawing.Size(58, 20)
        Me.drp30.TabIndex = 126
        Me.drp30.TabStop = False
        Me.drp30.Text = ""
        '
        'lbl11
        '
        Me.lbl11.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl11.Location = New System.Drawing.Point(84, 106)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(58, 20)
        Me.lbl11.TabIndex = 127
        Me.lbl11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl21
        '
        Me.lbl21.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl21.Location = New System.Drawing.Point(84, 128)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(58, 20)
        Me.lbl21.TabIndex = 128
        Me.lbl21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl31
        '
        Me.lbl31.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl31.Location = New System.Drawing.Point(84, 150)
        Me.lbl31.Name = "lbl31"
        Me.lbl31.Size = New System.Drawing.Size(58, 20)
        Me.lbl31.TabIndex = 129
        Me.lbl31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl32
        '
        Me.lbl32.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl32.Location = New System.Drawing.Point(144, 150)
        Me.lbl32.Name = "lbl32"
        Me.lbl32.Size = New System.Drawing.Size(58, 20)
        Me.lbl32.TabIndex = 132
        Me.lbl32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl22
        '
        Me.lbl22.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl22.Location = New System.Drawing.Point(144, 128)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.Size = New System.Drawing.Size(58, 20)
        Me.lbl22.TabIndex = 131
        Me.lbl22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl12
        '
        Me.lbl12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl12.Location = New System.Drawing.Point(144, 106)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(58, 20)
        Me.lbl12.TabIndex = 130
        Me.lbl12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl33
        '
        Me.lbl33.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl33.Location = New System.Drawing.Point(204, 150)
        Me.lbl33.Name = "lbl33"
        Me.lbl33.Size = New System.Drawing.Size(58, 20)
        Me.lbl33.TabIndex = 135
        Me.lbl33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl23
        '
        Me.lbl23.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl23.Location = New System.Drawing.Point(204, 128)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.Size = New System.Drawing.Size(58, 20)
        Me.lbl23.TabIndex = 134
        Me.lbl23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl13
        '
        Me.lbl13.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl13.Location = New System.Drawing.Point(204, 106)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(58, 20)
        Me.lbl13.TabIndex = 133
        Me.lbl13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl34
        '
        Me.lbl34.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl34.Location = New System.Drawing.Point(264, 150)
        Me.lbl34.Name = "lbl34"
        Me.lbl34.Size = New System.Drawing.Size(58, 20)
        Me.lbl34.TabIndex = 138
        Me.lbl34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl24
        '
        Me.lbl24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl24.Location = New System.Drawing.Point(264, 128)
        Me.lbl24.Name = "lbl24"
        Me.lbl24.Size = New System.Drawing.Size(58, 20)
        Me.lbl24.TabIndex = 137
        Me.lbl24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl14
        '
        Me.lbl14.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl14.Location = New System.Drawing.Point(264, 106)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(58, 20)
        Me.lbl14.TabIndex = 136
        Me.lbl14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl35
        '
        Me.lbl35.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl35.Location = New System.Drawing.Point(324, 150)
        Me.lbl35.Name = "lbl35"
        Me.lbl35.Size = New System.Drawing.Size(58, 20)
        Me.lbl35.TabIndex = 141
        Me.lbl35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl25
        '
        Me.lbl25.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl25.Location = New System.Drawing.Point(324, 128)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(58, 20)
        Me.lbl25.TabIndex = 140
        Me.lbl25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl15
        '
        Me.lbl15.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl15.Location = New System.Drawing.Point(324, 106)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(58, 20)
        Me.lbl15.TabIndex = 139
        Me.lbl15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl36
        '
        Me.lbl36.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl36.Location = New System.Drawing.Point(384, 150)
        Me.lbl36.Name = "lbl36"
        Me.lbl36.Size = New System.Drawing.Size(58, 20)
        Me.lbl36.TabIndex = 144
        Me.lbl36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl26
        '
        Me.lbl26.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl26.Location = New System.Drawing.Point(384, 128)
        Me.lbl26.Name = "lbl26"
        Me.lbl26.Size = New System.Drawing.Size(58, 20)
        Me.lbl26.TabIndex = 143
        Me.lbl26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl16
        '
        Me.lbl16.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl16.Location = New System.Drawing.Point(384, 106)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(58, 20)
        Me.lbl16.TabIndex = 142
        Me.lbl16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl37
        '
        Me.lbl37.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl37.Location = New System.Drawing.Point(444, 150)
        Me.lbl37.Name = "lbl37"
        Me.lbl37.Size = New System.Drawing.Size(58, 20)
        Me.lbl37.TabIndex = 147
        Me.lbl37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl27
        '
        Me.lbl27.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl27.Location = New System.Drawing.Point(444, 128)
        Me.lbl27.Name = "lbl27"
        Me.lbl27.Size = New System.Drawing.Size(58, 20)
        Me.lbl27.TabIndex = 146
        Me.lbl27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl17
        '
        Me.lbl17.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl17.Location = New System.Drawing.Point(444, 106)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(58, 20)
        Me.lbl17.TabIndex = 145
        Me.lbl17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl38
        '
        Me.lbl38.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl38.Location = New System.Drawing.Point(504, 150)
        Me.lbl38.Name = "lbl38"
        Me.lbl38.Size = New System.Drawing.Size(58, 20)
        Me.lbl38.TabIndex = 150
        Me.lbl38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl28
        '
        Me.lbl28.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl28.Location = New System.Drawing.Point(504, 128)
        Me.lbl28.Name = "lbl28"
        Me.lbl28.Size = New System.Drawing.Size(58, 20)
        Me.lbl28.TabIndex = 149
        Me.lbl28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl18
        '
        Me.lbl18.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl18.Location = New System.Drawing.Point(504, 106)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.Size = New System.Drawing.Size(58, 20)
        Me.lbl18.TabIndex = 148
        Me.lbl18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl39
        '
        Me.lbl39.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl39.Location = New System.Drawing.Point(564, 150)
        Me.lbl39.Name = "lbl39"
        Me.lbl39.Size = New System.Drawing.Size(58, 20)
        Me.lbl39.TabIndex = 153
        Me.lbl39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl29
        '
        Me.lbl29.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl29.Location = New System.Drawing.Point(564, 128)
        Me.lbl29.Name = "lbl29"
        Me.lbl29.Size = New System.Drawing.Size(58, 20)
        Me.lbl29.TabIndex = 152
        Me.lbl29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl19
        '
        Me.lbl19.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl19.Location = New System.Drawing.Point(564, 106)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(58, 20)
        Me.lbl19.TabIndex = 151
        Me.lbl19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl310
        '
        Me.lbl310.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl310.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl310.Location = New System.Drawing.Point(624, 150)
        Me.lbl310.Name = "lbl310"
        Me.lbl310.Size = New System.Drawing.Size(58, 20)
        Me.lbl310.TabIndex = 156
        Me.lbl310.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl210
        '
        Me.lbl210.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl210.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl210.Location = New System.Drawing.Point(624, 128)
        Me.lbl210.Name = "lbl210"
        Me.lbl210.Size = New System.Drawing.Size(58, 20)
        Me.lbl210.TabIndex = 155
        Me.lbl210.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl110
        '
        Me.lbl110.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl110.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl110.Location = New System.Drawing.Point(624, 106)
        Me.lbl110.Name = "lbl110"
        Me.lbl110.Size = New System.Drawing.Size(58, 20)
        Me.lbl110.TabIndex = 154
        Me.lbl110.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl311
        '
        Me.lbl311.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl311.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl311.Location = New System.Drawing.Point(684, 150)
        Me.lbl311.Name = "lbl311"
        Me.lbl311.Size = New System.Drawing.Size(58, 20)
        Me.lbl311.TabIndex = 159
        Me.lbl311.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl211
        '
        Me.lbl211.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl211.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl211.Location = New System.Drawing.Point(684, 128)
        Me.lbl211.Name = "lbl211"
        Me.lbl211.Size = New System.Drawing.Size(58, 20)
        Me.lbl211.TabIndex = 158
        Me.lbl211.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl111
        '
        Me.lbl111.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl111.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl111.Location = New System.Drawing.Point(684, 106)
        Me.lbl111.Name = "lbl111"
        Me.lbl111.Size = New System.Drawing.Size(58, 20)
        Me.lbl111.TabIndex = 157
        Me.lbl111.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmRpCM_Combined_Setup_1099
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(762, 508)
        Me.Controls.Add(Me.lbl311)
        Me.Controls.Add(Me.lbl211)
        Me.Controls.Add(Me.lbl111)
        Me.Controls.Add(Me.lbl310)
        Me.Controls.Add(Me.lbl210)
        Me.Controls.Add(Me.lbl110)
        Me.Controls.Add(Me.lbl39)
        Me.Controls.Add(Me.lbl29)
        Me.Controls.Add(Me.lbl19)
        Me.Controls.Add(Me.lbl38)
        Me.Controls.Add(Me.lbl28)
        Me.Controls.Add(Me.lbl18)
        Me.Controls.Add(Me.lbl37)
        Me.Controls.Add(Me.lbl27)
        Me.Controls.Add(Me.lbl17)
        Me.Controls.Add(Me.lbl36)
        Me.Controls.Add(Me.lbl26)
        Me.Controls.Add(Me.lbl16)
        Me.Controls.Add(Me.lbl35)
        Me.Controls.Add(Me.lbl25)
        Me.Controls.Add(Me.lbl15)
        Me.Controls.Add(Me.lbl34)
        Me.Controls.Add(Me.lbl24)
        Me.Controls.Add(Me.lbl14)
        Me.Controls.Add(Me.lbl33)
        Me.Controls.Add(Me.lbl23)
        Me.Controls.Add(Me.lbl13)
        Me.Controls.Add(Me.lbl32)
        Me.Controls.Add(Me.lbl22)
        Me.Controls.Add(Me.lbl12)
        Me.Controls.Add(Me.lbl31)
        Me.Controls.Add(Me.lbl21)
        Me.Controls.Add(Me.lbl11)
        Me.Controls.Add(Me.drp30)
        Me.Controls.Add(Me.drp20)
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
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lblInclude)
        Me.Controls.Add(Me.cboInclude)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblButton)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.lblMan)
        Me.Controls.Add(Me.lblBox)
        Me.Controls.Add(Me.lblTax)
        Me.Controls.Add(Me.lblCmp)
        Me.Controls.Add(Me.lstOther)
        Me.Controls.Add(Me.lstMan)
        Me.Controls.Add(Me.LstBox)
        Me.Controls.Add(Me.lstTax)
        Me.Controls.Add(Me.lstCmp)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpCM_Combined_Setup_1099"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Combined Report Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
