Partial Class frmRpTX_Form1099_Print
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents cboOutput As System.Windows.Forms.ComboBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents pnl2Up As System.Windows.Forms.Panel
    Friend WithEvents rdoTopHalf As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBottomHalf As System.Windows.Forms.RadioButton
    Friend WithEvents pnlOffsets As System.Windows.Forms.Panel
    Friend WithEvents nupLeftRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUpDown As System.Windows.Forms.Label
    Friend WithEvents nupUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeftRight As System.Windows.Forms.Label
    Friend WithEvents pnl3Up As System.Windows.Forms.Panel
    Friend WithEvents rdoTop As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMiddle As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBottom As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.lblOutput = New System.Windows.Forms.Label
        Me.txtCount = New System.Windows.Forms.TextBox
        Me.lblCount = New System.Windows.Forms.Label
        Me.cboOutput = New System.Windows.Forms.ComboBox
        Me.txtType = New System.Windows.Forms.TextBox
        Me.lblType = New System.Windows.Forms.Label
        Me.pnl2Up = New System.Windows.Forms.Panel
        Me.rdoTopHalf = New System.Windows.Forms.RadioButton
        Me.rdoBottomHalf = New System.Windows.Forms.RadioButton
        Me.pnlOffsets = New System.Windows.Forms.Panel
        Me.nupLeftRight = New System.Windows.Forms.NumericUpDown
        Me.lblUpDown = New System.Windows.Forms.Label
        Me.nupUpDown = New System.Windows.Forms.NumericUpDown
        Me.lblLeftRight = New System.Windows.Forms.Label
        Me.pnl3Up = New System.Windows.Forms.Panel
        Me.rdoBottom = New System.Windows.Forms.RadioButton
        Me.rdoTop = New System.Windows.Forms.RadioButton
        Me.rdoMiddle = New System.Windows.Forms.RadioButton
        Me.pnl2Up.SuspendLayout()
        Me.pnlOffsets.SuspendLayout()
        CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl3Up.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(428, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(428, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(428, 20)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 9
        Me.btnPrint.Text = "Print"
        '
        'lblOutput
        '
        Me.lblOutput.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOutput.Location = New System.Drawing.Point(24, 76)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(92, 16)
        Me.lblOutput.TabIndex = 4
        Me.lblOutput.Text = "Output:"
        '
        'txtCount
        '
        Me.txtCount.Location = New System.Drawing.Point(120, 44)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.ReadOnly = True
        Me.txtCount.Size = New System.Drawing.Size(80, 20)
        Me.txtCount.TabIndex = 3
        Me.txtCount.TabStop = False
        Me.txtCount.Text = ""
        '
        'lblCount
        '
        Me.lblCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCount.Location = New System.Drawing.Point(24, 48)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(92, 16)
        Me.lblCount.TabIndex = 2
        Me.lblCount.Text = "Number Selected:"
        '
        'cboOutput
        '
        Me.cboOutput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOutput.Location = New System.Drawing.Point(120, 72)
        Me.cboOutput.MaxDropDownItems = 16
        Me.cboOutput.Name = "cboOutput"
        Me.cboOutput.Size = New System.Drawing.Size(240, 21)
        Me.cboOutput.TabIndex = 5
        '
        'txtType
        '
        Me.txtType.Location = New System.Drawing.Point(120, 16)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(112, 20)
        Me.txtType.TabIndex = 1
        Me.txtType.TabStop = False
        Me.txtType.Text = ""
        '
        'lblType
        '
        Me.lblType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblType.Location = New System.Drawing.Point(24, 20)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(92, 16)
        Me.lblType.TabIndex = 0
        Me.lblType.Text = "Type of Form:"
        '
        'pnl2Up
        '
        Me.pnl2Up.Controls.Add(Me.rdoTopHalf)
        Me.pnl2Up.Controls.Add(Me.rdoBottomHalf)
        Me.pnl2Up.Location = New System.Drawing.Point(20, 100)
        Me.pnl2Up.Name = "pnl2Up"
        Me.pnl2Up.Size = New System.Drawing.Size(324, 48)
        Me.pnl2Up.TabIndex = 6
        Me.pnl2Up.Visible = False
        '
        'rdoTopHalf
        '
        Me.rdoTopHalf.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoTopHalf.Location = New System.Drawing.Point(100, 8)
        Me.rdoTopHalf.Name = "rdoTopHalf"
        Me.rdoTopHalf.Size = New System.Drawing.Size(216, 16)
        Me.rdoTopHalf.TabIndex = 0
        Me.rdoTopHalf.Text = "Start in the top half of the page."
        '
        'rdoBottomHalf
        '
        Me.rdoBottomHalf.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBottomHalf.Location = New System.Drawing.Point(100, 28)
        Me.rdoBottomHalf.Name = "rdoBottomHalf"
        Me.rdoBottomHalf.Size = New System.Drawing.Size(216, 16)
        Me.rdoBottomHalf.TabIndex = 1
        Me.rdoBottomHalf.Text = "Start in the bottom half of the page."
        '
        'pnlOffsets
        '
        Me.pnlOffsets.Controls.Add(Me.nupLeftRight)
        Me.pnlOffsets.Controls.Add(Me.lblUpDown)
        Me.pnlOffsets.Controls.Add(Me.nupUpDown)
        Me.pnlOffsets.Controls.Add(Me.lblLeftRight)
        Me.pnlOffsets.Location = New System.Drawing.Point(20, 148)
        Me.pnlOffsets.Name = "pnlOffsets"
        Me.pnlOffsets.Size = New System.Drawing.Size(324, 56)
        Me.pnlOffsets.TabIndex = 7
        Me.pnlOffsets.Visible = False
        '
        'nupLeftRight
        '
        Me.nupLeftRight.Location = New System.Drawing.Point(100, 30)
        Me.nupLeftRight.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nupLeftRight.Name = "nupLeftRight"
        Me.nupLeftRight.Size = New System.Drawing.Size(56, 20)
        Me.nupLeftRight.TabIndex = 3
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
        'pnl3Up
        '
        Me.pnl3Up.Controls.Add(Me.rdoBottom)
        Me.pnl3Up.Controls.Add(Me.rdoTop)
        Me.pnl3Up.Controls.Add(Me.rdoMiddle)
        Me.pnl3Up.Location = New System.Drawing.Point(200, 168)
        Me.pnl3Up.Name = "pnl3Up"
        Me.pnl3Up.Size = New System.Drawing.Size(324, 68)
        Me.pnl3Up.TabIndex = 8
        Me.pnl3Up.Visible = False
        '
        'rdoBottom
        '
        Me.rdoBottom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBottom.Location = New System.Drawing.Point(100, 48)
        Me.rdoBottom.Name = "rdoBottom"
        Me.rdoBottom.Size = New System.Drawing.Size(216, 16)
        Me.rdoBottom.TabIndex = 2
        Me.rdoBottom.Text = "Start at the bottom of the page."
        '
        'rdoTop
        '
        Me.rdoTop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoTop.Location = New System.Drawing.Point(100, 8)
        Me.rdoTop.Name = "rdoTop"
        Me.rdoTop.Size = New System.Drawing.Size(216, 16)
        Me.rdoTop.TabIndex = 0
        Me.rdoTop.Text = "Start at the top of the page."
        '
        'rdoMiddle
        '
        Me.rdoMiddle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMiddle.Location = New System.Drawing.Point(100, 28)
        Me.rdoMiddle.Name = "rdoMiddle"
        Me.rdoMiddle.Size = New System.Drawing.Size(216, 16)
        Me.rdoMiddle.TabIndex = 1
        Me.rdoMiddle.Text = "Start in the middle of the page."
        '
        'frmRpTX_Form1099_Print
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(546, 252)
        Me.Controls.Add(Me.pnl3Up)
        Me.Controls.Add(Me.pnlOffsets)
        Me.Controls.Add(Me.pnl2Up)
        Me.Controls.Add(Me.txtType)
        Me.Controls.Add(Me.txtCount)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblOutput)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.cboOutput)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_Form1099_Print"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 1099 Print"
        Me.pnl2Up.ResumeLayout(False)
        Me.pnlOffsets.ResumeLayout(False)
        CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl3Up.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
