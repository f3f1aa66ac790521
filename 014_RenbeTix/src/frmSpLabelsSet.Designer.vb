Partial Public Class frmSpLabelsSet
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents lstItems As System.Windows.Forms.ListBox
	Friend WithEvents lblItemsIncluded As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
	Friend WithEvents lblFont As System.Windows.Forms.Label
	Friend WithEvents lblFormat As System.Windows.Forms.Label
	Friend WithEvents cbo As System.Windows.Forms.ComboBox
	Friend WithEvents lblItems As System.Windows.Forms.Label
	Friend WithEvents lstLabel As System.Windows.Forms.ListBox
	Friend WithEvents btnAdvanced As System.Windows.Forms.Button
	Friend WithEvents btnFont As System.Windows.Forms.Button
	Friend WithEvents txtFont As System.Windows.Forms.TextBox
	Friend WithEvents lblPrinter As System.Windows.Forms.Label
	Friend WithEvents txtPrinter As System.Windows.Forms.TextBox
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lstLabel = New System.Windows.Forms.ListBox()
        Me.lstItems = New System.Windows.Forms.ListBox()
        Me.lblItemsIncluded = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.rptDown = New RenbeTix.Controls.RepeatButton()
        Me.rptUp = New RenbeTix.Controls.RepeatButton()
        Me.btnFont = New System.Windows.Forms.Button()
        Me.txtFont = New System.Windows.Forms.TextBox()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.lblFormat = New System.Windows.Forms.Label()
        Me.cbo = New System.Windows.Forms.ComboBox()
        Me.lblItems = New System.Windows.Forms.Label()
        Me.btnAdvanced = New System.Windows.Forms.Button()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.txtPrinter = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(540, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(540, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(540, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'lstLabel
        '
        Me.lstLabel.AllowDrop = True
        Me.lstLabel.Location = New System.Drawing.Point(292, 36)
        Me.lstLabel.Name = "lstLabel"
        Me.lstLabel.Size = New System.Drawing.Size(180, 82)
        Me.lstLabel.TabIndex = 5
        '
        'lstItems
        '
        Me.lstItems.AllowDrop = True
        Me.lstItems.Location = New System.Drawing.Point(20, 36)
        Me.lstItems.Name = "lstItems"
        Me.lstItems.Size = New System.Drawing.Size(180, 82)
        Me.lstItems.TabIndex = 1
        '
        'lblItemsIncluded
        '
        Me.lblItemsIncluded.Location = New System.Drawing.Point(292, 20)
        Me.lblItemsIncluded.Name = "lblItemsIncluded"
        Me.lblItemsIncluded.Size = New System.Drawing.Size(168, 16)
        Me.lblItemsIncluded.TabIndex = 4
        Me.lblItemsIncluded.Text = "Data on Labels:"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(212, 44)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(64, 24)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add >"
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(212, 76)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(64, 24)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "Remove"
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(484, 80)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.lDown
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 7
        Me.rptDown.TabStop = False
        '
        'rptUp
        '
        Me.rptUp.Location = New System.Drawing.Point(484, 52)
        Me.rptUp.Name = "rptUp"
        Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.lUp
        Me.rptUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUp.TabIndex = 6
        Me.rptUp.TabStop = False
        '
        'btnFont
        '
        Me.btnFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFont.Location = New System.Drawing.Point(376, 204)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(96, 24)
        Me.btnFont.TabIndex = 12
        Me.btnFont.Text = "Font Setup..."
        '
        'txtFont
        '
        Me.txtFont.Location = New System.Drawing.Point(72, 204)
        Me.txtFont.Name = "txtFont"
        Me.txtFont.ReadOnly = True
        Me.txtFont.Size = New System.Drawing.Size(300, 20)
        Me.txtFont.TabIndex = 11
        Me.txtFont.TabStop = False
        Me.txtFont.Text = ""
        '
        'lblFont
        '
        Me.lblFont.Location = New System.Drawing.Point(20, 208)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(48, 16)
        Me.lblFont.TabIndex = 10
        Me.lblFont.Text = "Font:"
        '
        'lblFormat
        '
        Me.lblFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFormat.Location = New System.Drawing.Point(212, 132)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblFormat.TabIndex = 8
        Me.lblFormat.Text = "Name Format:"
        '
        'cbo
        '
        Me.cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo.Location = New System.Drawing.Point(292, 128)
        Me.cbo.MaxDropDownItems = 15
        Me.cbo.Name = "cbo"
        Me.cbo.Size = New System.Drawing.Size(180, 21)
        Me.cbo.TabIndex = 9
        '
        'lblItems
        '
        Me.lblItems.Location = New System.Drawing.Point(20, 20)
        Me.lblItems.Name = "lblItems"
        Me.lblItems.Size = New System.Drawing.Size(128, 16)
        Me.lblItems.TabIndex = 0
        Me.lblItems.Text = "Available Data Items:"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvanced.Location = New System.Drawing.Point(540, 204)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAdvanced.TabIndex = 16
        Me.btnAdvanced.Text = "Advanced..."
        '
        'lblPrinter
        '
        Me.lblPrinter.Location = New System.Drawing.Point(20, 184)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(48, 16)
        Me.lblPrinter.TabIndex = 17
        Me.lblPrinter.Text = "Printer:"
        '
        'txtPrinter
        '
        Me.txtPrinter.Location = New System.Drawing.Point(72, 180)
        Me.txtPrinter.Name = "txtPrinter"
        Me.txtPrinter.ReadOnly = True
        Me.txtPrinter.Size = New System.Drawing.Size(300, 20)
        Me.txtPrinter.TabIndex = 18
        Me.txtPrinter.TabStop = False
        Me.txtPrinter.Text = ""
        '
        'frmSpLabelsSet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(658, 268)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.txtPrinter)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblItems)
        Me.Controls.Add(Me.cbo)
        Me.Controls.Add(Me.lblItemsIncluded)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.rptUp)
        Me.Controls.Add(Me.lstItems)
        Me.Controls.Add(Me.lstLabel)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lblFormat)
        Me.Controls.Add(Me.lblFont)
        Me.Controls.Add(Me.txtFont)
        Me.Controls.Add(Me.btnFont)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSpLabelsSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Employee Labels Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
