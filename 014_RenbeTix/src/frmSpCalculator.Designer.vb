Partial Class frmSpCalculator

    Inherits System.Windows.Forms.Form

#Region "Destructor"
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'Must Properly DISPOSE 
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

    ' ------------------------------------------------------------------------------
#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabTime = New System.Windows.Forms.TabPage
        Me.grd = New RenbeTix.Controls.Grid
        Me.txtOtHours = New System.Windows.Forms.TextBox
        Me.lblOtHours = New System.Windows.Forms.Label
        Me.txtRgHours = New System.Windows.Forms.TextBox
        Me.lblRgHours = New System.Windows.Forms.Label
        Me.tabNumber = New System.Windows.Forms.TabPage
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.btnNegative = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnEquals = New System.Windows.Forms.Button
        Me.btnSubtract = New System.Windows.Forms.Button
        Me.btnDot = New System.Windows.Forms.Button
        Me.btn0 = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.btnMultiply = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btnDivide = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.chkConfigure = New System.Windows.Forms.CheckBox
        Me.rdo12Hour = New System.Windows.Forms.RadioButton
        Me.rdo24Hour = New System.Windows.Forms.RadioButton
        Me.rdo12Decimal = New System.Windows.Forms.RadioButton
        Me.rdo24Decimal = New System.Windows.Forms.RadioButton
        Me.chkOvertime = New System.Windows.Forms.CheckBox
        Me.grp = New System.Windows.Forms.GroupBox
        Me.txtOvertime = New System.Windows.Forms.TextBox
        Me.lblOvertime = New System.Windows.Forms.Label
        Me.btnReset = New System.Windows.Forms.Button
        Me.tbs.SuspendLayout()
        Me.tabTime.SuspendLayout()
        Me.tabNumber.SuspendLayout()
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabTime)
        Me.tbs.Controls.Add(Me.tabNumber)
        Me.tbs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbs.Location = New System.Drawing.Point(12, 16)
        Me.tbs.Multiline = True
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(200, 276)
        Me.tbs.TabIndex = 0
        '
        'tabTime
        '
        Me.tabTime.Controls.Add(Me.grd)
        Me.tabTime.Controls.Add(Me.txtOtHours)
        Me.tabTime.Controls.Add(Me.lblOtHours)
        Me.tabTime.Controls.Add(Me.txtRgHours)
        Me.tabTime.Controls.Add(Me.lblRgHours)
        Me.tabTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabTime.Location = New System.Drawing.Point(4, 23)
        Me.tabTime.Name = "tabTime"
        Me.tabTime.Size = New System.Drawing.Size(192, 249)
        Me.tabTime.TabIndex = 0
        Me.tabTime.Text = "Time"
        '
        'grd
        '
        Me.grd.CalculatorOn = False
        Me.grd.Columns = 3
        Me.grd.IsDoubleHeading = False
        Me.grd.Location = New System.Drawing.Point(12, 8)
        Me.grd.Name = "grd"
        Me.grd.Rows = 8
        Me.grd.RowsVisible = 8
        Me.grd.Size = New System.Drawing.Size(168, 163)
        Me.grd.TabIndex = 2
        '
        'txtOtHours
        '
        Me.txtOtHours.Location = New System.Drawing.Point(116, 208)
        Me.txtOtHours.Name = "txtOtHours"
        Me.txtOtHours.ReadOnly = True
        Me.txtOtHours.Size = New System.Drawing.Size(64, 20)
        Me.txtOtHours.TabIndex = 4
        Me.txtOtHours.Text = ""
        Me.txtOtHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOtHours.Visible = False
        '
        'lblOtHours
        '
        Me.lblOtHours.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOtHours.Location = New System.Drawing.Point(12, 212)
        Me.lblOtHours.Name = "lblOtHours"
        Me.lblOtHours.Size = New System.Drawing.Size(87, 16)
        Me.lblOtHours.TabIndex = 3
        Me.lblOtHours.Text = "Overtime Hours:"
        Me.lblOtHours.Visible = False
        '
        'txtRgHours
        '
        Me.txtRgHours.Location = New System.Drawing.Point(116, 184)
        Me.txtRgHours.Name = "txtRgHours"
        Me.txtRgHours.ReadOnly = True
        Me.txtRgHours.Size = New System.Drawing.Size(64, 20)
        Me.txtRgHours.TabIndex = 1
        Me.txtRgHours.Text = ""
        Me.txtRgHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRgHours
        '
        Me.lblRgHours.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRgHours.Location = New System.Drawing.Point(12, 188)
        Me.lblRgHours.Name = "lblRgHours"
        Me.lblRgHours.Size = New System.Drawing.Size(88, 16)
        Me.lblRgHours.TabIndex = 0
        Me.lblRgHours.Text = "Total Hours:"
        '
        'tabNumber
        '
        Me.tabNumber.Controls.Add(Me.txtNumber)
        Me.tabNumber.Controls.Add(Me.btnNegative)
        Me.tabNumber.Controls.Add(Me.btnClear)
        Me.tabNumber.Controls.Add(Me.btnEquals)
        Me.tabNumber.Controls.Add(Me.btnSubtract)
        Me.tabNumber.Controls.Add(Me.btnDot)
        Me.tabNumber.Controls.Add(Me.btn0)
        Me.tabNumber.Controls.Add(Me.btnAdd)
        Me.tabNumber.Controls.Add(Me.btn3)
        Me.tabNumber.Controls.Add(Me.btn2)
        Me.tabNumber.Controls.Add(Me.btn1)
        Me.tabNumber.Controls.Add(Me.btnMultiply)
        Me.tabNumber.Controls.Add(Me.btn6)
        Me.tabNumber.Controls.Add(Me.btn5)
        Me.tabNumber.Controls.Add(Me.btn4)
        Me.tabNumber.Controls.Add(Me.btnDivide)
        Me.tabNumber.Controls.Add(Me.btn9)
        Me.tabNumber.Controls.Add(Me.btn8)
        Me.tabNumber.Controls.Add(Me.btn7)
        Me.tabNumber.Location = New System.Drawing.Point(4, 23)
        Me.tabNumber.Name = "tabNumber"
        Me.tabNumber.Size = New System.Drawing.Size(192, 249)
        Me.tabNumber.TabIndex = 1
        Me.tabNumber.Text = "Number"
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(12, 8)
        Me.txtNumber.MaxLength = 10
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(168, 26)
        Me.txtNumber.TabIndex = 20
        Me.txtNumber.Text = "0"
        Me.txtNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumber.WordWrap = False
        '
        'btnNegative
        '
        Me.btnNegative.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNegative.Location = New System.Drawing.Point(56, 204)
        Me.btnNegative.Name = "btnNegative"
        Me.btnNegative.Size = New System.Drawing.Size(36, 32)
        Me.btnNegative.TabIndex = 19
        Me.btnNegative.TabStop = False
        Me.btnNegative.Tag = "NEGATIVE"
        Me.btnNegative.Text = "+/-"
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(12, 44)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(36, 32)
        Me.btnClear.TabIndex = 17
        Me.btnClear.TabStop = False
        Me.btnClear.Tag = "27"
        Me.btnClear.Text = "C"
        '
        'btnEquals
        '
        Me.btnEquals.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEquals.Location = New System.Drawing.Point(144, 164)
        Me.btnEquals.Name = "btnEquals"
        Me.btnEquals.Size = New System.Drawing.Size(36, 72)
        Me.btnEquals.TabIndex = 12
        Me.btnEquals.TabStop = False
        Me.btnEquals.Tag = "13"
        Me.btnEquals.Text = "="
        '
        'btnSubtract
        '
        Me.btnSubtract.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubtract.Location = New System.Drawing.Point(144, 44)
        Me.btnSubtract.Name = "btnSubtract"
        Me.btnSubtract.Size = New System.Drawing.Size(36, 32)
        Me.btnSubtract.TabIndex = 14
        Me.btnSubtract.TabStop = False
        Me.btnSubtract.Tag = "45"
        Me.btnSubtract.Text = "-"
        '
        'btnDot
        '
        Me.btnDot.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDot.Location = New System.Drawing.Point(100, 204)
        Me.btnDot.Name = "btnDot"
        Me.btnDot.Size = New System.Drawing.Size(36, 32)
        Me.btnDot.TabIndex = 11
        Me.btnDot.TabStop = False
        Me.btnDot.Tag = "46"
        Me.btnDot.Text = "."
        '
        'btn0
        '
        Me.btn0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(12, 204)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(36, 32)
        Me.btn0.TabIndex = 1
        Me.btn0.TabStop = False
        Me.btn0.Tag = "0"
        Me.btn0.Text = "0"
        '
        'btnAdd
        '
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(144, 84)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(36, 72)
        Me.btnAdd.TabIndex = 13
        Me.btnAdd.TabStop = False
        Me.btnAdd.Tag = "43"
        Me.btnAdd.Text = "+"
        '
        'btn3
        '
        Me.btn3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(100, 164)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(36, 32)
        Me.btn3.TabIndex = 4
        Me.btn3.TabStop = False
        Me.btn3.Tag = "3"
        Me.btn3.Text = "3"
        '
        'btn2
        '
        Me.btn2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(56, 164)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(36, 32)
        Me.btn2.TabIndex = 3
        Me.btn2.TabStop = False
        Me.btn2.Tag = "2"
        Me.btn2.Text = "2"
        '
        'btn1
        '
        Me.btn1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(12, 164)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(36, 32)
        Me.btn1.TabIndex = 2
        Me.btn1.TabStop = False
        Me.btn1.Tag = "1"
        Me.btn1.Text = "1"
        '
        'btnMultiply
        '
        Me.btnMultiply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultiply.Location = New System.Drawing.Point(100, 44)
        Me.btnMultiply.Name = "btnMultiply"
        Me.btnMultiply.Size = New System.Drawing.Size(36, 32)
        Me.btnMultiply.TabIndex = 15
        Me.btnMultiply.TabStop = False
        Me.btnMultiply.Tag = "42"
        Me.btnMultiply.Text = "X"
        '
        'btn6
        '
        Me.btn6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(100, 124)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(36, 32)
        Me.btn6.TabIndex = 7
        Me.btn6.TabStop = False
        Me.btn6.Tag = "6"
        Me.btn6.Text = "6"
        '
        'btn5
        '
        Me.btn5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(56, 124)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(36, 32)
        Me.btn5.TabIndex = 6
        Me.btn5.TabStop = False
        Me.btn5.Tag = "5"
        Me.btn5.Text = "5"
        '
        'btn4
        '
        Me.btn4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(12, 124)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(36, 32)
        Me.btn4.TabIndex = 5
        Me.btn4.TabStop = False
        Me.btn4.Tag = "4"
        Me.btn4.Text = "4"
        '
        'btnDivide
        '
        Me.btnDivide.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDivide.Location = New System.Drawing.Point(56, 44)
        Me.btnDivide.Name = "btnDivide"
        Me.btnDivide.Size = New System.Drawing.Size(36, 32)
        Me.btnDivide.TabIndex = 16
        Me.btnDivide.TabStop = False
        Me.btnDivide.Tag = "47"
        Me.btnDivide.Text = "÷"
        '
        'btn9
        '
        Me.btn9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(100, 84)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(36, 32)
        Me.btn9.TabIndex = 10
        Me.btn9.TabStop = False
        Me.btn9.Tag = "9"
        Me.btn9.Text = "9"
        '
        'btn8
        '
        Me.btn8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(56, 84)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(36, 32)
        Me.btn8.TabIndex = 9
        Me.btn8.TabStop = False
        Me.btn8.Tag = "8"
        Me.btn8.Text = "8"
        '
        'btn7
        '
        Me.btn7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.Location = New System.Drawing.Point(12, 84)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(36, 32)
        Me.btn7.TabIndex = 8
        Me.btn7.TabStop = False
        Me.btn7.Tag = "7"
        Me.btn7.Text = "7"
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApply.Location = New System.Drawing.Point(240, 16)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(96, 24)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "&Apply"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(240, 80)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'chkConfigure
        '
        Me.chkConfigure.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkConfigure.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkConfigure.Location = New System.Drawing.Point(240, 268)
        Me.chkConfigure.Name = "chkConfigure"
        Me.chkConfigure.Size = New System.Drawing.Size(96, 24)
        Me.chkConfigure.TabIndex = 4
        Me.chkConfigure.Text = "Configure >>"
        Me.chkConfigure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdo12Hour
        '
        Me.rdo12Hour.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo12Hour.Location = New System.Drawing.Point(20, 24)
        Me.rdo12Hour.Name = "rdo12Hour"
        Me.rdo12Hour.Size = New System.Drawing.Size(100, 16)
        Me.rdo12Hour.TabIndex = 5
        Me.rdo12Hour.Text = "12 Hour clock."
        '
        'rdo24Hour
        '
        Me.rdo24Hour.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo24Hour.Location = New System.Drawing.Point(20, 44)
        Me.rdo24Hour.Name = "rdo24Hour"
        Me.rdo24Hour.Size = New System.Drawing.Size(100, 16)
        Me.rdo24Hour.TabIndex = 6
        Me.rdo24Hour.Text = "24 Hour clock."
        '
        'rdo12Decimal
        '
        Me.rdo12Decimal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo12Decimal.Location = New System.Drawing.Point(140, 24)
        Me.rdo12Decimal.Name = "rdo12Decimal"
        Me.rdo12Decimal.Size = New System.Drawing.Size(144, 16)
        Me.rdo12Decimal.TabIndex = 7
        Me.rdo12Decimal.Text = "Decimal 12 Hour clock."
        '
        'rdo24Decimal
        '
        Me.rdo24Decimal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo24Decimal.Location = New System.Drawing.Point(140, 44)
        Me.rdo24Decimal.Name = "rdo24Decimal"
        Me.rdo24Decimal.Size = New System.Drawing.Size(144, 16)
        Me.rdo24Decimal.TabIndex = 8
        Me.rdo24Decimal.Text = "Decimal 24 Hour clock."
        '
        'chkOvertime
        '
        Me.chkOvertime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOvertime.Location = New System.Drawing.Point(20, 70)
        Me.chkOvertime.Name = "chkOvertime"
        Me.chkOvertime.Size = New System.Drawing.Size(152, 16)
        Me.chkOvertime.TabIndex = 9
        Me.chkOvertime.Text = "Auto overtime calculation."
        '
        'grp
        '
        Me.grp.Controls.Add(Me.txtOvertime)
        Me.grp.Controls.Add(Me.lblOvertime)
        Me.grp.Controls.Add(Me.chkOvertime)
        Me.grp.Controls.Add(Me.rdo12Hour)
        Me.grp.Controls.Add(Me.rdo24Decimal)
        Me.grp.Controls.Add(Me.rdo24Hour)
        Me.grp.Controls.Add(Me.rdo12Decimal)
        Me.grp.Location = New System.Drawing.Point(12, 304)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(324, 120)
        Me.grp.TabIndex = 10
        Me.grp.TabStop = False
        Me.grp.Text = "Time Calculator Options"
        Me.grp.Visible = False
        '
        'txtOvertime
        '
        Me.txtOvertime.Enabled = False
        Me.txtOvertime.Location = New System.Drawing.Point(146, 88)
        Me.txtOvertime.Name = "txtOvertime"
        Me.txtOvertime.Size = New System.Drawing.Size(44, 20)
        Me.txtOvertime.TabIndex = 11
        Me.txtOvertime.Text = ""
        Me.txtOvertime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOvertime
        '
        Me.lblOvertime.Enabled = False
        Me.lblOvertime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOvertime.Location = New System.Drawing.Point(38, 90)
        Me.lblOvertime.Name = "lblOvertime"
        Me.lblOvertime.Size = New System.Drawing.Size(104, 16)
        Me.lblOvertime.TabIndex = 10
        Me.lblOvertime.Text = "Start Overtime after:"
        '
        'btnReset
        '
        Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReset.Location = New System.Drawing.Point(240, 48)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(96, 24)
        Me.btnReset.TabIndex = 11
        Me.btnReset.Text = "Clear"
        '
        'frmSpCalculator
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(350, 434)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.chkConfigure)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.tbs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.HelpButton = True
        Me.Name = "frmSpCalculator"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Calculator"
        Me.tbs.ResumeLayout(False)
        Me.tabTime.ResumeLayout(False)
        Me.tabNumber.ResumeLayout(False)
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' ------------------------------------------------------------------------------
#Region " Windows Form Control Code "

#Region "Controls"


    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents tabTime As System.Windows.Forms.TabPage
    Friend WithEvents lblRgHours As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btnSubtract As System.Windows.Forms.Button
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents txtRgHours As System.Windows.Forms.TextBox
    Friend WithEvents txtOtHours As System.Windows.Forms.TextBox
    Friend WithEvents btnDivide As System.Windows.Forms.Button
    Friend WithEvents btnEquals As System.Windows.Forms.Button
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnMultiply As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btnDot As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents lblOtHours As System.Windows.Forms.Label
    Friend WithEvents btnNegative As System.Windows.Forms.Button
    Friend WithEvents txtOvertime As System.Windows.Forms.TextBox
    Friend WithEvents lblOvertime As System.Windows.Forms.Label
    Friend WithEvents rdo24Decimal As System.Windows.Forms.RadioButton
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents grd As RenbeTix.Controls.Grid
    Friend WithEvents rdo12Decimal As System.Windows.Forms.RadioButton
    Friend WithEvents tabNumber As System.Windows.Forms.TabPage
    Friend WithEvents rdo24Hour As System.Windows.Forms.RadioButton
    Friend WithEvents rdo12Hour As System.Windows.Forms.RadioButton
    Friend WithEvents chkConfigure As System.Windows.Forms.CheckBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents chkOvertime As System.Windows.Forms.CheckBox
    Friend WithEvents btnClear As System.Windows.Forms.Button

#End Region

#End Region

End Class
