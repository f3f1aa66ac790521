<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRpFormPrint_Full
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rdoForm As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFillin As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents rdoBlank As System.Windows.Forms.RadioButton
    Friend WithEvents chkPause As System.Windows.Forms.CheckBox
    Friend WithEvents rdoFillPreAddressed As System.Windows.Forms.RadioButton
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabData As System.Windows.Forms.TabPage
    Friend WithEvents tabForm As System.Windows.Forms.TabPage
    Friend WithEvents tabShade As System.Windows.Forms.TabPage
    Friend WithEvents nudDataLR As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDataLR As System.Windows.Forms.Label
    Friend WithEvents nudDataUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDataUD As System.Windows.Forms.Label
    Friend WithEvents lblForm As System.Windows.Forms.Label
    Friend WithEvents nudFormLR As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFormLR As System.Windows.Forms.Label
    Friend WithEvents nudFormUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFormUD As System.Windows.Forms.Label
    Friend WithEvents nudShade As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblShadeLabel As System.Windows.Forms.Label
    Friend WithEvents lblShade As System.Windows.Forms.Label
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents pnlForm As System.Windows.Forms.Panel
    Friend WithEvents pnlShade As System.Windows.Forms.Panel
    Friend WithEvents lblData As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rdoForm = New System.Windows.Forms.RadioButton
        Me.rdoFillin = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.rdoBlank = New System.Windows.Forms.RadioButton
        Me.chkPause = New System.Windows.Forms.CheckBox
        Me.rdoFillPreAddressed = New System.Windows.Forms.RadioButton
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabData = New System.Windows.Forms.TabPage
        Me.pnlData = New System.Windows.Forms.Panel
        Me.nudDataUD = New System.Windows.Forms.NumericUpDown
        Me.lblDataUD = New System.Windows.Forms.Label
        Me.nudDataLR = New System.Windows.Forms.NumericUpDown
        Me.lblDataLR = New System.Windows.Forms.Label
        Me.lblData = New System.Windows.Forms.Label
        Me.tabForm = New System.Windows.Forms.TabPage
        Me.pnlForm = New System.Windows.Forms.Panel
        Me.nudFormUD = New System.Windows.Forms.NumericUpDown
        Me.lblFormLR = New System.Windows.Forms.Label
        Me.nudFormLR = New System.Windows.Forms.NumericUpDown
        Me.lblFormUD = New System.Windows.Forms.Label
        Me.lblForm = New System.Windows.Forms.Label
        Me.tabShade = New System.Windows.Forms.TabPage
        Me.pnlShade = New System.Windows.Forms.Panel
        Me.nudShade = New System.Windows.Forms.NumericUpDown
        Me.lblShadeLabel = New System.Windows.Forms.Label
        Me.lblShade = New System.Windows.Forms.Label
        Me.tbs.SuspendLayout()
        Me.tabData.SuspendLayout()
        Me.pnlData.SuspendLayout()
        CType(Me.nudDataUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDataLR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabForm.SuspendLayout()
        Me.pnlForm.SuspendLayout()
        CType(Me.nudFormUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFormLR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabShade.SuspendLayout()
        Me.pnlShade.SuspendLayout()
        CType(Me.nudShade, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rdoForm
        '
        Me.rdoForm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoForm.Location = New System.Drawing.Point(24, 16)
        Me.rdoForm.Name = "rdoForm"
        Me.rdoForm.Size = New System.Drawing.Size(260, 16)
        Me.rdoForm.TabIndex = 0
        Me.rdoForm.Text = "Generate and fill-in the form on plain paper."
        '
        'rdoFillin
        '
        Me.rdoFillin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoFillin.Location = New System.Drawing.Point(24, 64)
        Me.rdoFillin.Name = "rdoFillin"
        Me.rdoFillin.Size = New System.Drawing.Size(260, 16)
        Me.rdoFillin.TabIndex = 2
        Me.rdoFillin.Text = "Fill-in the data on an existing form."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(312, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(312, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(312, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        '
        'rdoBlank
        '
        Me.rdoBlank.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBlank.Location = New System.Drawing.Point(24, 40)
        Me.rdoBlank.Name = "rdoBlank"
        Me.rdoBlank.Size = New System.Drawing.Size(260, 16)
        Me.rdoBlank.TabIndex = 1
        Me.rdoBlank.Text = "Generate a blank form on plain paper."
        '
        'chkPause
        '
        Me.chkPause.Enabled = False
        Me.chkPause.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPause.Location = New System.Drawing.Point(24, 120)
        Me.chkPause.Name = "chkPause"
        Me.chkPause.Size = New System.Drawing.Size(260, 16)
        Me.chkPause.TabIndex = 4
        Me.chkPause.Text = "Pause before printing each page."
        '
        'rdoFillPreAddressed
        '
        Me.rdoFillPreAddressed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoFillPreAddressed.Location = New System.Drawing.Point(24, 88)
        Me.rdoFillPreAddressed.Name = "rdoFillPreAddressed"
        Me.rdoFillPreAddressed.Size = New System.Drawing.Size(260, 16)
        Me.rdoFillPreAddressed.TabIndex = 3
        Me.rdoFillPreAddressed.Text = "Fill-in the data on an existing pre-addressed form."
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabData)
        Me.tbs.Controls.Add(Me.tabForm)
        Me.tbs.Controls.Add(Me.tabShade)
        Me.tbs.Location = New System.Drawing.Point(24, 156)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(384, 192)
        Me.tbs.TabIndex = 5
        '
        'tabData
        '
        Me.tabData.Controls.Add(Me.pnlData)
        Me.tabData.Location = New System.Drawing.Point(4, 22)
        Me.tabData.Name = "tabData"
        Me.tabData.Size = New System.Drawing.Size(376, 166)
        Me.tabData.TabIndex = 0
        Me.tabData.Text = "Data Offsets"
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.nudDataUD)
        Me.pnlData.Controls.Add(Me.lblDataUD)
        Me.pnlData.Controls.Add(Me.nudDataLR)
        Me.pnlData.Controls.Add(Me.lblDataLR)
        Me.pnlData.Controls.Add(Me.lblData)
        Me.pnlData.Location = New System.Drawing.Point(8, 8)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(364, 152)
        Me.pnlData.TabIndex = 0
        '
        'nudDataUD
        '
        Me.nudDataUD.Location = New System.Drawing.Point(108, 88)
        Me.nudDataUD.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudDataUD.Name = "nudDataUD"
        Me.nudDataUD.Size = New System.Drawing.Size(56, 20)
        Me.nudDataUD.TabIndex = 2
        '
        'lblDataUD
        '
        Me.lblDataUD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDataUD.Location = New System.Drawing.Point(16, 92)
        Me.lblDataUD.Name = "lblDataUD"
        Me.lblDataUD.Size = New System.Drawing.Size(88, 16)
        Me.lblDataUD.TabIndex = 1
        Me.lblDataUD.Text = "Up/Down Offset:"
        '
        'nudDataLR
        '
        Me.nudDataLR.Location = New System.Drawing.Point(284, 88)
        Me.nudDataLR.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudDataLR.Name = "nudDataLR"
        Me.nudDataLR.Size = New System.Drawing.Size(52, 20)
        Me.nudDataLR.TabIndex = 4
        '
        'lblDataLR
        '
        Me.lblDataLR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDataLR.Location = New System.Drawing.Point(192, 92)
        Me.lblDataLR.Name = "lblDataLR"
        Me.lblDataLR.Size = New System.Drawing.Size(88, 16)
        Me.lblDataLR.TabIndex = 3
        Me.lblDataLR.Text = "Left/Right Offset:"
        '
        'lblData
        '
        Me.lblData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblData.Location = New System.Drawing.Point(8, 8)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(340, 60)
        Me.lblData.TabIndex = 0
        Me.lblData.Text = "You can adjust the print position of the data in 1/100ths of an inch increments. Smaller numbers move the data up and to the left. Larger numbers move the data down and to the right.  Negative numbers are permitted.  The maximum adjustment is 1 inch (+/- 100)"
        '
        'tabForm
        '
        Me.tabForm.Controls.Add(Me.pnlForm)
        Me.tabForm.Location = New System.Drawing.Point(4, 22)
        Me.tabForm.Name = "tabForm"
        Me.tabForm.Size = New System.Drawing.Size(376, 166)
        Me.tabForm.TabIndex = 1
        Me.tabForm.Text = "Form Offsets"
        '
        'pnlForm
        '
        Me.pnlForm.Controls.Add(Me.nudFormUD)
        Me.pnlForm.Controls.Add(Me.lblFormLR)
        Me.pnlForm.Controls.Add(Me.nudFormLR)
        Me.pnlForm.Controls.Add(Me.lblFormUD)
        Me.pnlForm.Controls.Add(Me.lblForm)
        Me.pnlForm.Location = New System.Drawing.Point(8, 8)
        Me.pnlForm.Name = "pnlForm"
        Me.pnlForm.Size = New System.Drawing.Size(364, 152)
        Me.pnlForm.TabIndex = 0
        '
        'nudFormUD
        '
        Me.nudFormUD.Location = New System.Drawing.Point(108, 88)
        Me.nudFormUD.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudFormUD.Name = "nudFormUD"
        Me.nudFormUD.Size = New System.Drawing.Size(56, 20)
        Me.nudFormUD.TabIndex = 2
        '
        'lblFormLR
        '
        Me.lblFormLR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFormLR.Location = New System.Drawing.Point(192, 92)
        Me.lblFormLR.Name = "lblFormLR"
        Me.lblFormLR.Size = New System.Drawing.Size(88, 16)
        Me.lblFormLR.TabIndex = 3
        Me.lblFormLR.Text = "Left/Right Offset:"
        '
        'nudFormLR
        '
        Me.nudFormLR.Location = New System.Drawing.Point(284, 88)
        Me.nudFormLR.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudFormLR.Name = "nudFormLR"
        Me.nudFormLR.Size = New System.Drawing.Size(52, 20)
        Me.nudFormLR.TabIndex = 4
        '
        'lblFormUD
        '
        Me.lblFormUD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFormUD.Location = New System.Drawing.Point(16, 92)
        Me.lblFormUD.Name = "lblFormUD"
        Me.lblFormUD.Size = New System.Drawing.Size(88, 16)
        Me.lblFormUD.TabIndex = 1
        Me.lblFormUD.Text = "Up/Down Offset:"
        '
        'lblForm
        '
        Me.lblForm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblForm.Location = New System.Drawing.Point(8, 8)
        Me.lblForm.Name = "lblForm"
        Me.lblForm.Size = New System.Drawing.Size(340, 60)
        Me.lblForm.TabIndex = 0
        Me.lblForm.Text = "You can adjust the print position of the form in 1/100ths of an inch increments. Smaller numbers move the form up and to the left. Larger numbers move the form down and to the right.  Negative numbers are permitted.  The maximum adjustment is 1 inch (+/- 100)"
        '
        'tabShade
        '
        Me.tabShade.Controls.Add(Me.pnlShade)
        Me.tabShade.Location = New System.Drawing.Point(4, 22)
        Me.tabShade.Name = "tabShade"
        Me.tabShade.Size = New System.Drawing.Size(376, 166)
        Me.tabShade.TabIndex = 2
        Me.tabShade.Text = "Shading"
        '
        'pnlShade
        '
        Me.pnlShade.Controls.Add(Me.nudShade)
        Me.pnlShade.Controls.Add(Me.lblShadeLabel)
        Me.pnlShade.Controls.Add(Me.lblShade)
        Me.pnlShade.Location = New System.Drawing.Point(8, 8)
        Me.pnlShade.Name = "pnlShade"
        Me.pnlShade.Size = New System.Drawing.Size(364, 152)
        Me.pnlShade.TabIndex = 0
        '
        'nudShade
        '
        Me.nudShade.Location = New System.Drawing.Point(196, 84)
        Me.nudShade.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudShade.Name = "nudShade"
        Me.nudShade.Size = New System.Drawing.Size(52, 20)
        Me.nudShade.TabIndex = 2
        '
        'lblShadeLabel
        '
        Me.lblShadeLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblShadeLabel.Location = New System.Drawing.Point(104, 88)
        Me.lblShadeLabel.Name = "lblShadeLabel"
        Me.lblShadeLabel.Size = New System.Drawing.Size(88, 16)
        Me.lblShadeLabel.TabIndex = 1
        Me.lblShadeLabel.Text = "Relative Shading:"
        '
        'lblShade
        '
        Me.lblShade.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblShade.Location = New System.Drawing.Point(8, 8)
        Me.lblShade.Name = "lblShade"
        Me.lblShade.Size = New System.Drawing.Size(340, 60)
        Me.lblShade.TabIndex = 0
        Me.lblShade.Text = "Parts of the form are shades of gray. Variations in printers can result in shaded areas being too dark or too light.  If you increase the relative shading the gray areas will print darker, and if you decrease the relative shading the gray areas will be lighter. The default is 100."
        '
        'frmRpFormPrint_Full
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(426, 368)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.rdoFillPreAddressed)
        Me.Controls.Add(Me.chkPause)
        Me.Controls.Add(Me.rdoBlank)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdoFillin)
        Me.Controls.Add(Me.rdoForm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpFormPrint_Full"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbs.ResumeLayout(False)
        Me.tabData.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        CType(Me.nudDataUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDataLR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabForm.ResumeLayout(False)
        Me.pnlForm.ResumeLayout(False)
        CType(Me.nudFormUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFormLR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabShade.ResumeLayout(False)
        Me.pnlShade.ResumeLayout(False)
        CType(Me.nudShade, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
