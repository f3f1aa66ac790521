Partial Class frmRpLV_Balances_Setup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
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
        Me.lblHeading = New System.Windows.Forms.Label
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.lblLv = New System.Windows.Forms.Label
        Me.lstLv = New System.Windows.Forms.ListBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.chkInSetup = New System.Windows.Forms.CheckBox
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'drp011
        '
        Me.drp011.AllowDrop = True
        Me.drp011.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp011.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp011.ColNumber = 11
        Me.drp011.LinNumber = 0
        Me.drp011.Location = New System.Drawing.Point(688, 36)
        Me.drp011.Name = "drp011"
        Me.drp011.ReadOnly = True
        Me.drp011.Size = New System.Drawing.Size(58, 20)
        Me.drp011.TabIndex = 12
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
        Me.drp010.Location = New System.Drawing.Point(628, 36)
        Me.drp010.Name = "drp010"
        Me.drp010.ReadOnly = True
        Me.drp010.Size = New System.Drawing.Size(58, 20)
        Me.drp010.TabIndex = 11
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
        Me.drp09.Location = New System.Drawing.Point(568, 36)
        Me.drp09.Name = "drp09"
        Me.drp09.ReadOnly = True
        Me.drp09.Size = New System.Drawing.Size(58, 20)
        Me.drp09.TabIndex = 10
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
        Me.drp08.Location = New System.Drawing.Point(508, 36)
        Me.drp08.Name = "drp08"
        Me.drp08.ReadOnly = True
        Me.drp08.Size = New System.Drawing.Size(58, 20)
        Me.drp08.TabIndex = 9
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
        Me.drp07.Location = New System.Drawing.Point(448, 36)
        Me.drp07.Name = "drp07"
        Me.drp07.ReadOnly = True
        Me.drp07.Size = New System.Drawing.Size(58, 20)
        Me.drp07.TabIndex = 8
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
        Me.drp06.Location = New System.Drawing.Point(388, 36)
        Me.drp06.Name = "drp06"
        Me.drp06.ReadOnly = True
        Me.drp06.Size = New System.Drawing.Size(58, 20)
        Me.drp06.TabIndex = 7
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
        Me.drp05.Location = New System.Drawing.Point(328, 36)
        Me.drp05.Name = "drp05"
        Me.drp05.ReadOnly = True
        Me.drp05.Size = New System.Drawing.Size(58, 20)
        Me.drp05.TabIndex = 6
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
        Me.drp04.Location = New System.Drawing.Point(268, 36)
        Me.drp04.Name = "drp04"
        Me.drp04.ReadOnly = True
        Me.drp04.Size = New System.Drawing.Size(58, 20)
        Me.drp04.TabIndex = 5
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
        Me.drp03.Location = New System.Drawing.Point(208, 36)
        Me.drp03.Name = "drp03"
        Me.drp03.ReadOnly = True
        Me.drp03.Size = New System.Drawing.Size(58, 20)
        Me.drp03.TabIndex = 4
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
        Me.drp02.Location = New System.Drawing.Point(148, 36)
        Me.drp02.Name = "drp02"
        Me.drp02.ReadOnly = True
        Me.drp02.Size = New System.Drawing.Size(58, 20)
        Me.drp02.TabIndex = 3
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
        Me.drp01.Location = New System.Drawing.Point(88, 36)
        Me.drp01.Name = "drp01"
        Me.drp01.ReadOnly = True
        Me.drp01.Size = New System.Drawing.Size(58, 20)
        Me.drp01.TabIndex = 2
        Me.drp01.TabStop = False
        Me.drp01.Text = ""
        Me.drp01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(24, 20)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(108, 14)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "Column Headings:"
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(696, 8)
        Me.nudColumns.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 14
        Me.nudColumns.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(592, 12)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 13
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'lblLv
        '
        Me.lblLv.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLv.Location = New System.Drawing.Point(52, 88)
        Me.lblLv.Name = "lblLv"
        Me.lblLv.Size = New System.Drawing.Size(216, 16)
        Me.lblLv.TabIndex = 15
        Me.lblLv.Text = "Leave types:"
        '
        'lstLv
        '
        Me.lstLv.Location = New System.Drawing.Point(48, 104)
        Me.lstLv.Name = "lstLv"
        Me.lstLv.Size = New System.Drawing.Size(232, 173)
        Me.lstLv.TabIndex = 16
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(432, 308)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 20
        Me.btnClear.Text = "Clear"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(640, 308)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 22
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(536, 308)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(328, 308)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "OK"
        '
        'lblEmployee
        '
        Me.lblEmployee.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(22, 36)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(64, 20)
        Me.lblEmployee.TabIndex = 1
        Me.lblEmployee.Text = "Employee"
        Me.lblEmployee.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkInactive
        '
        Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInactive.Location = New System.Drawing.Point(324, 112)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(288, 16)
        Me.chkInactive.TabIndex = 18
        Me.chkInactive.Text = "Include inactive employees."
        '
        'chkInSetup
        '
        Me.chkInSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInSetup.Location = New System.Drawing.Point(324, 88)
        Me.chkInSetup.Name = "chkInSetup"
        Me.chkInSetup.Size = New System.Drawing.Size(388, 16)
        Me.chkInSetup.TabIndex = 17
        Me.chkInSetup.Text = "Include only employees with one of the selected leave types in their setup."
        '
        'frmRpLV_Balances_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(762, 360)
        Me.Controls.Add(Me.chkInSetup)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblLv)
        Me.Controls.Add(Me.lstLv)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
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
        Me.Controls.Add(Me.lblHeading)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpLV_Balances_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Leave Balances Report Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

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
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents lblLv As System.Windows.Forms.Label
    Friend WithEvents lstLv As System.Windows.Forms.ListBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents chkInSetup As System.Windows.Forms.CheckBox
End Class
