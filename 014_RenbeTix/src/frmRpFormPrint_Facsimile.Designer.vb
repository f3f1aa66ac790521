<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpFormPrint_Facsimile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents nupLeftRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeftRight As System.Windows.Forms.Label
    Friend WithEvents lblUpDown As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents chkPause As System.Windows.Forms.CheckBox
    Friend WithEvents rdoPreaddressed As System.Windows.Forms.RadioButton
	Friend WithEvents rdoFillin As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWorksheet As System.Windows.Forms.RadioButton
	Friend WithEvents chkCont As System.Windows.Forms.CheckBox
	Friend WithEvents rdoFacsimile As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.nupLeftRight = New System.Windows.Forms.NumericUpDown
		Me.nupUpDown = New System.Windows.Forms.NumericUpDown
		Me.lblLeftRight = New System.Windows.Forms.Label
		Me.lblUpDown = New System.Windows.Forms.Label
		Me.rdoWorksheet = New System.Windows.Forms.RadioButton
		Me.rdoPreaddressed = New System.Windows.Forms.RadioButton
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.rdoFillin = New System.Windows.Forms.RadioButton
		Me.chkPause = New System.Windows.Forms.CheckBox
		Me.chkCont = New System.Windows.Forms.CheckBox
		Me.rdoFacsimile = New System.Windows.Forms.RadioButton
		CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'nupLeftRight
		Me.nupLeftRight.Enabled = False
		Me.nupLeftRight.Location = New System.Drawing.Point(140, 160)
		Me.nupLeftRight.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
		Me.nupLeftRight.Name = "nupLeftRight"
		Me.nupLeftRight.Size = New System.Drawing.Size(56, 20)
		Me.nupLeftRight.TabIndex = 8
		'nupUpDown
		Me.nupUpDown.Enabled = False
		Me.nupUpDown.Location = New System.Drawing.Point(140, 136)
		Me.nupUpDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
		Me.nupUpDown.Name = "nupUpDown"
		Me.nupUpDown.Size = New System.Drawing.Size(56, 20)
		Me.nupUpDown.TabIndex = 6
		'lblLeftRight
		Me.lblLeftRight.Enabled = False
		Me.lblLeftRight.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblLeftRight.Location = New System.Drawing.Point(24, 160)
		Me.lblLeftRight.Name = "lblLeftRight"
		Me.lblLeftRight.Size = New System.Drawing.Size(112, 16)
		Me.lblLeftRight.TabIndex = 7
		Me.lblLeftRight.Text = "Left/Right Offset:"
		'lblUpDown
		Me.lblUpDown.Enabled = False
		Me.lblUpDown.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblUpDown.Location = New System.Drawing.Point(24, 136)
		Me.lblUpDown.Name = "lblUpDown"
		Me.lblUpDown.Size = New System.Drawing.Size(112, 16)
		Me.lblUpDown.TabIndex = 5
		Me.lblUpDown.Text = "Up/Down Offset:"
		'rdoWorksheet
		Me.rdoWorksheet.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.rdoWorksheet.Location = New System.Drawing.Point(24, 24)
		Me.rdoWorksheet.Name = "rdoWorksheet"
		Me.rdoWorksheet.Size = New System.Drawing.Size(252, 16)
		Me.rdoWorksheet.TabIndex = 0
		Me.rdoWorksheet.Text = "Print the report as a worksheet on plain-paper."
		'rdoPreaddressed
		Me.rdoPreaddressed.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.rdoPreaddressed.Location = New System.Drawing.Point(24, 96)
		Me.rdoPreaddressed.Name = "rdoPreaddressed"
		Me.rdoPreaddressed.Size = New System.Drawing.Size(252, 16)
		Me.rdoPreaddressed.TabIndex = 3
		Me.rdoPreaddressed.Text = "Fill-in the data on an existing preaddressed form."
		'btnOK
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(340, 20)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 10
		Me.btnOK.Text = "OK"
		'btnCancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(340, 52)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 11
		Me.btnCancel.Text = "Cancel"
		'btnHelp
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(340, 84)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 12
		Me.btnHelp.Text = "Help"
		'rdoFillin
		Me.rdoFillin.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.rdoFillin.Location = New System.Drawing.Point(24, 72)
		Me.rdoFillin.Name = "rdoFillin"
		Me.rdoFillin.Size = New System.Drawing.Size(252, 16)
		Me.rdoFillin.TabIndex = 2
		Me.rdoFillin.Text = "Fill-in the data on an existing blank form."
		'chkPause
		Me.chkPause.Enabled = False
		Me.chkPause.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkPause.Location = New System.Drawing.Point(24, 184)
		Me.chkPause.Name = "chkPause"
		Me.chkPause.Size = New System.Drawing.Size(260, 16)
		Me.chkPause.TabIndex = 9
		Me.chkPause.Text = "Pause before printing each page."
		'chkCont
		Me.chkCont.Enabled = False
		Me.chkCont.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkCont.Location = New System.Drawing.Point(44, 112)
		Me.chkCont.Name = "chkCont"
		Me.chkCont.Size = New System.Drawing.Size(260, 16)
		Me.chkCont.TabIndex = 4
		Me.chkCont.Text = "Print heading information on continuation sheets."
		'rdoFacsimile
		Me.rdoFacsimile.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.rdoFacsimile.Location = New System.Drawing.Point(24, 48)
		Me.rdoFacsimile.Name = "rdoFacsimile"
		Me.rdoFacsimile.Size = New System.Drawing.Size(252, 16)
		Me.rdoFacsimile.TabIndex = 1
		Me.rdoFacsimile.Text = "Generate a facsimile report on plain-paper."
		'frmRpFormPrint_Facsimile
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(458, 228)
		Me.Controls.Add(Me.rdoFacsimile)
		Me.Controls.Add(Me.chkCont)
		Me.Controls.Add(Me.chkPause)
		Me.Controls.Add(Me.rdoFillin)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.rdoPreaddressed)
		Me.Controls.Add(Me.rdoWorksheet)
		Me.Controls.Add(Me.nupLeftRight)
		Me.Controls.Add(Me.nupUpDown)
		Me.Controls.Add(Me.lblLeftRight)
		Me.Controls.Add(Me.lblUpDown)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRpFormPrint_Facsimile"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
