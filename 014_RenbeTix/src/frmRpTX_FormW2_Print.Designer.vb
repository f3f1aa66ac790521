Option Strict Off
Option Explicit On 

Partial Class frmRpTX_FormW2_Print
#Region "Windows Form Designer generated code "

  '-----------------------------------------
  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If (disposing) Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  '-----------------------------------------
  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  '-----------------------------------------
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.cboOutput = New System.Windows.Forms.ComboBox
    Me.lblCount = New System.Windows.Forms.Label
    Me.txtCount = New System.Windows.Forms.TextBox
    Me.lblOutput = New System.Windows.Forms.Label
    Me.rdoTopHalf = New System.Windows.Forms.RadioButton
    Me.rdoBottomHalf = New System.Windows.Forms.RadioButton
    Me.chkControlNumber = New System.Windows.Forms.CheckBox
    Me.pnl4Up = New System.Windows.Forms.Panel
    Me.nup4UpLeftRight = New System.Windows.Forms.NumericUpDown
    Me.lbl4UpUpDown = New System.Windows.Forms.Label
    Me.nup4UpUpDown = New System.Windows.Forms.NumericUpDown
    Me.lbl4UpLeftRight = New System.Windows.Forms.Label
    Me.lblPos = New System.Windows.Forms.Label
    Me.lblPos11 = New System.Windows.Forms.Label
    Me.lblPos01 = New System.Windows.Forms.Label
    Me.lblPos10 = New System.Windows.Forms.Label
    Me.lblPos00 = New System.Windows.Forms.Label
    Me.btnPrint = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.pnl2Up = New System.Windows.Forms.Panel
    Me.nupLeftRight = New System.Windows.Forms.NumericUpDown
    Me.nupUpDown = New System.Windows.Forms.NumericUpDown
    Me.lblLeftRight = New System.Windows.Forms.Label
    Me.lblUpDown = New System.Windows.Forms.Label
    Me.pnlOffsets = New System.Windows.Forms.Panel
    Me.nudFormSize = New System.Windows.Forms.NumericUpDown
    Me.lblFormSize = New System.Windows.Forms.Label
    Me.pnl4Up.SuspendLayout()
    CType(Me.nup4UpLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nup4UpUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnl2Up.SuspendLayout()
    CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnlOffsets.SuspendLayout()
    CType(Me.nudFormSize, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cboOutput
    '
    Me.cboOutput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboOutput.Location = New System.Drawing.Point(120, 48)
    Me.cboOutput.MaxDropDownItems = 13
    Me.cboOutput.Name = "cboOutput"
    Me.cboOutput.Size = New System.Drawing.Size(240, 21)
    Me.cboOutput.TabIndex = 3
    '
    'lblCount
    '
    Me.lblCount.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCount.Location = New System.Drawing.Point(24, 24)
    Me.lblCount.Name = "lblCount"
    Me.lblCount.Size = New System.Drawing.Size(92, 16)
    Me.lblCount.TabIndex = 0
    Me.lblCount.Text = "Number Selected:"
    '
    'txtCount
    '
    Me.txtCount.Location = New System.Drawing.Point(120, 20)
    Me.txtCount.Name = "txtCount"
    Me.txtCount.ReadOnly = True
    Me.txtCount.Size = New System.Drawing.Size(80, 20)
    Me.txtCount.TabIndex = 1
    Me.txtCount.TabStop = False
    Me.txtCount.Text = ""
    '
    'lblOutput
    '
    Me.lblOutput.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblOutput.Location = New System.Drawing.Point(24, 52)
    Me.lblOutput.Name = "lblOutput"
    Me.lblOutput.Size = New System.Drawing.Size(92, 16)
    Me.lblOutput.TabIndex = 2
    Me.lblOutput.Text = "Output:"
    '
    'rdoTopHalf
    '
    Me.rdoTopHalf.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoTopHalf.Location = New System.Drawing.Point(100, 8)
    Me.rdoTopHalf.Name = "rdoTopHalf"
    Me.rdoTopHalf.Size = New System.Drawing.Size(140, 16)
    Me.rdoTopHalf.TabIndex = 0
    Me.rdoTopHalf.Text = "Start in the top half."
    '
    'rdoBottomHalf
    '
    Me.rdoBottomHalf.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoBottomHalf.Location = New System.Drawing.Point(100, 28)
    Me.rdoBottomHalf.Name = "rdoBottomHalf"
    Me.rdoBottomHalf.Size = New System.Drawing.Size(140, 16)
    Me.rdoBottomHalf.TabIndex = 1
    Me.rdoBottomHalf.Text = "Start in the bottom half."
    '
    'chkControlNumber
    '
    Me.chkControlNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkControlNumber.Location = New System.Drawing.Point(120, 80)
    Me.chkControlNumber.Name = "chkControlNumber"
    Me.chkControlNumber.Size = New System.Drawing.Size(196, 16)
    Me.chkControlNumber.TabIndex = 4
    Me.chkControlNumber.Text = "Print the control number in box 1."
    '
    'pnl4Up
    '
    Me.pnl4Up.Controls.Add(Me.nup4UpLeftRight)
    Me.pnl4Up.Controls.Add(Me.lbl4UpUpDown)
    Me.pnl4Up.Controls.Add(Me.nup4UpUpDown)
    Me.pnl4Up.Controls.Add(Me.lbl4UpLeftRight)
    Me.pnl4Up.Controls.Add(Me.lblPos)
    Me.pnl4Up.Controls.Add(Me.lblPos11)
    Me.pnl4Up.Controls.Add(Me.lblPos01)
    Me.pnl4Up.Controls.Add(Me.lblPos10)
    Me.pnl4Up.Controls.Add(Me.lblPos00)
    Me.pnl4Up.Location = New System.Drawing.Point(348, 132)
    Me.pnl4Up.Name = "pnl4Up"
    Me.pnl4Up.Size = New System.Drawing.Size(252, 124)
    Me.pnl4Up.TabIndex = 7
    Me.pnl4Up.Visible = False
    '
    'nup4UpLeftRight
    '
    Me.nup4UpLeftRight.Location = New System.Drawing.Point(100, 32)
    Me.nup4UpLeftRight.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
    Me.nup4UpLeftRight.Name = "nup4UpLeftRight"
    Me.nup4UpLeftRight.Size = New System.Drawing.Size(56, 20)
    Me.nup4UpLeftRight.TabIndex = 7
    '
    'lbl4UpUpDown
    '
    Me.lbl4UpUpDown.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lbl4UpUpDown.Location = New System.Drawing.Point(8, 12)
    Me.lbl4UpUpDown.Name = "lbl4UpUpDown"
    Me.lbl4UpUpDown.Size = New System.Drawing.Size(88, 16)
    Me.lbl4UpUpDown.TabIndex = 4
    Me.lbl4UpUpDown.Text = "Up/Down Offset:"
    '
    'nup4UpUpDown
    '
    Me.nup4UpUpDown.Location = New System.Drawing.Point(100, 8)
    Me.nup4UpUpDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
    Me.nup4UpUpDown.Name = "nup4UpUpDown"
    Me.nup4UpUpDown.Size = New System.Drawing.Size(56, 20)
    Me.nup4UpUpDown.TabIndex = 5
    '
    'lbl4UpLeftRight
    '
    Me.lbl4UpLeftRight.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lbl4UpLeftRight.Location = New System.Drawing.Point(8, 36)
    Me.lbl4UpLeftRight.Name = "lbl4UpLeftRight"
    Me.lbl4UpLeftRight.Size = New System.Drawing.Size(88, 16)
    Me.lbl4UpLeftRight.TabIndex = 6
    Me.lbl4UpLeftRight.Text = "Left/Right Offset:"
    '
    'lblPos
    '
    Me.lblPos.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPos.Location = New System.Drawing.Point(8, 68)
    Me.lblPos.Name = "lblPos"
    Me.lblPos.Size = New System.Drawing.Size(88, 16)
    Me.lblPos.TabIndex = 0
    Me.lblPos.Text = "Printing Positions:"
    '
    'lblPos11
    '
    Me.lblPos11.AllowDrop = True
    Me.lblPos11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblPos11.Location = New System.Drawing.Point(124, 92)
    Me.lblPos11.Name = "lblPos11"
    Me.lblPos11.Size = New System.Drawing.Size(20, 24)
    Me.lblPos11.TabIndex = 3
    Me.lblPos11.Text = "2"
    Me.lblPos11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblPos01
    '
    Me.lblPos01.AllowDrop = True
    Me.lblPos01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblPos01.Location = New System.Drawing.Point(100, 92)
    Me.lblPos01.Name = "lblPos01"
    Me.lblPos01.Size = New System.Drawing.Size(20, 24)
    Me.lblPos01.TabIndex = 2
    Me.lblPos01.Text = "C"
    Me.lblPos01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblPos10
    '
    Me.lblPos10.AllowDrop = True
    Me.lblPos10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblPos10.Location = New System.Drawing.Point(124, 64)
    Me.lblPos10.Name = "lblPos10"
    Me.lblPos10.Size = New System.Drawing.Size(20, 24)
    Me.lblPos10.TabIndex = 1
    Me.lblPos10.Text = "2"
    Me.lblPos10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblPos00
    '
    Me.lblPos00.AllowDrop = True
    Me.lblPos00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblPos00.Location = New System.Drawing.Point(100, 64)
    Me.lblPos00.Name = "lblPos00"
    Me.lblPos00.Size = New System.Drawing.Size(20, 24)
    Me.lblPos00.TabIndex = 0
    Me.lblPos00.Text = "B"
    Me.lblPos00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'btnPrint
    '
    Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnPrint.Location = New System.Drawing.Point(384, 20)
    Me.btnPrint.Name = "btnPrint"
    Me.btnPrint.Size = New System.Drawing.Size(96, 24)
    Me.btnPrint.TabIndex = 8
    Me.btnPrint.Text = "Print"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(384, 52)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 9
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(384, 84)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 10
    Me.btnHelp.Text = "Help"
    '
    'pnl2Up
    '
    Me.pnl2Up.Controls.Add(Me.rdoTopHalf)
    Me.pnl2Up.Controls.Add(Me.rdoBottomHalf)
    Me.pnl2Up.Location = New System.Drawing.Point(20, 100)
    Me.pnl2Up.Name = "pnl2Up"
    Me.pnl2Up.Size = New System.Drawing.Size(324, 48)
    Me.pnl2Up.TabIndex = 5
    Me.pnl2Up.Visible = False
    '
    'nupLeftRight
    '
    Me.nupLeftRight.Location = New System.Drawing.Point(100, 30)
    Me.nupLeftRight.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
    Me.nupLeftRight.Name = "nupLeftRight"
    Me.nupLeftRight.Size = New System.Drawing.Size(56, 20)
    Me.nupLeftRight.TabIndex = 3
    '
    'nupUpDown
    '
    Me.nupUpDown.Location = New System.Drawing.Point(100, 6)
    Me.nupUpDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
    Me.nupUpDown.Name = "nupUpDown"
    Me.nupUpDown.Size = New System.Drawing.Size(56, 20)
    Me.nupUpDown.TabIndex = 1
    '
    'lblLeftRight
    '
    Me.lblLeftRight.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblLeftRight.Location = New System.Drawing.Point(8, 32)
    Me.lblLeftRight.Name = "lblLeftRight"
    Me.lblLeftRight.Size = New System.Drawing.Size(88, 16)
    Me.lblLeftRight.TabIndex = 2
    Me.lblLeftRight.Text = "Left/Right Offset:"
    '
    'lblUpDown
    '
    Me.lblUpDown.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblUpDown.Location = New System.Drawing.Point(8, 8)
    Me.lblUpDown.Name = "lblUpDown"
    Me.lblUpDown.Size = New System.Drawing.Size(88, 16)
    Me.lblUpDown.TabIndex = 0
    Me.lblUpDown.Text = "Up/Down Offset:"
    '
    'pnlOffsets
    '
    Me.pnlOffsets.Controls.Add(Me.nudFormSize)
    Me.pnlOffsets.Controls.Add(Me.lblFormSize)
    Me.pnlOffsets.Controls.Add(Me.nupLeftRight)
    Me.pnlOffsets.Controls.Add(Me.lblUpDown)
    Me.pnlOffsets.Controls.Add(Me.nupUpDown)
    Me.pnlOffsets.Controls.Add(Me.lblLeftRight)
    Me.pnlOffsets.Location = New System.Drawing.Point(20, 149)
    Me.pnlOffsets.Name = "pnlOffsets"
    Me.pnlOffsets.Size = New System.Drawing.Size(324, 87)
    Me.pnlOffsets.TabIndex = 6
    Me.pnlOffsets.Visible = False
    '
    'nudFormSize
    '
    Me.nudFormSize.Location = New System.Drawing.Point(100, 54)
    Me.nudFormSize.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
    Me.nudFormSize.Name = "nudFormSize"
    Me.nudFormSize.Size = New System.Drawing.Size(56, 20)
    Me.nudFormSize.TabIndex = 5
    '
    'lblFormSize
    '
    Me.lblFormSize.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblFormSize.Location = New System.Drawing.Point(8, 56)
    Me.lblFormSize.Name = "lblFormSize"
    Me.lblFormSize.Size = New System.Drawing.Size(88, 16)
    Me.lblFormSize.TabIndex = 4
    Me.lblFormSize.Text = "Between Forms:"
    '
    'frmRpTX_FormW2_Print
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(498, 252)
    Me.Controls.Add(Me.pnlOffsets)
    Me.Controls.Add(Me.pnl2Up)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnPrint)
    Me.Controls.Add(Me.pnl4Up)
    Me.Controls.Add(Me.chkControlNumber)
    Me.Controls.Add(Me.lblOutput)
    Me.Controls.Add(Me.txtCount)
    Me.Controls.Add(Me.lblCount)
    Me.Controls.Add(Me.cboOutput)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRpTX_FormW2_Print"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = " Form W-2 Print"
    Me.pnl4Up.ResumeLayout(False)
    CType(Me.nup4UpLeftRight, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nup4UpUpDown, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnl2Up.ResumeLayout(False)
    CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnlOffsets.ResumeLayout(False)
    CType(Me.nudFormSize, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

    Friend WithEvents cboOutput As System.Windows.Forms.ComboBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents rdoTopHalf As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBottomHalf As System.Windows.Forms.RadioButton
    Friend WithEvents chkControlNumber As System.Windows.Forms.CheckBox
    Friend WithEvents lblPos00 As System.Windows.Forms.Label
    Friend WithEvents lblPos10 As System.Windows.Forms.Label
    Friend WithEvents lblPos11 As System.Windows.Forms.Label
    Friend WithEvents lblPos01 As System.Windows.Forms.Label
    Friend WithEvents lblPos As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents pnl4Up As System.Windows.Forms.Panel
    Friend WithEvents pnl2Up As System.Windows.Forms.Panel
    Friend WithEvents nupLeftRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeftRight As System.Windows.Forms.Label
    Friend WithEvents lblUpDown As System.Windows.Forms.Label
    Friend WithEvents pnlOffsets As System.Windows.Forms.Panel
    Friend WithEvents lblFormSize As System.Windows.Forms.Label
    Friend WithEvents nudFormSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents nup4UpLeftRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl4UpUpDown As System.Windows.Forms.Label
    Friend WithEvents nup4UpUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl4UpLeftRight As System.Windows.Forms.Label
#End Region
End Class
