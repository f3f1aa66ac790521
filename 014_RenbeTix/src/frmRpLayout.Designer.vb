Partial Class frmRpLayout
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents txtRpTitle As System.Windows.Forms.TextBox
	Friend WithEvents lblRpTitle As System.Windows.Forms.Label
	Friend WithEvents txtBodyFont As System.Windows.Forms.TextBox
	Friend WithEvents lblBodyFont As System.Windows.Forms.Label
	Friend WithEvents lblTitleFont As System.Windows.Forms.Label
	Friend WithEvents txtTitleFont As System.Windows.Forms.TextBox
	Friend WithEvents txtHeadingFont As System.Windows.Forms.TextBox
	Friend WithEvents lblHeadingFont As System.Windows.Forms.Label
	Friend WithEvents grpFont As System.Windows.Forms.GroupBox
	Friend WithEvents btnTitleFont As System.Windows.Forms.Button
	Friend WithEvents btnHeadingFont As System.Windows.Forms.Button
	Friend WithEvents btnBodyFont As System.Windows.Forms.Button
	Friend WithEvents grpPage As System.Windows.Forms.GroupBox
	Friend WithEvents lblOrientation As System.Windows.Forms.Label
	Friend WithEvents txtOrientation As System.Windows.Forms.TextBox
	Friend WithEvents btnPageSetup As System.Windows.Forms.Button
	Friend WithEvents lblPrinter As System.Windows.Forms.Label
	Friend WithEvents txtPrinter As System.Windows.Forms.TextBox
	Friend WithEvents txtPaperSize As System.Windows.Forms.TextBox
	Friend WithEvents lblPaperSize As System.Windows.Forms.Label
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents grpMargins As System.Windows.Forms.GroupBox
	Friend WithEvents lblLeft As System.Windows.Forms.Label
	Friend WithEvents txtLeft As System.Windows.Forms.TextBox
	Friend WithEvents txtTop As System.Windows.Forms.TextBox
	Friend WithEvents lblTop As System.Windows.Forms.Label
	Friend WithEvents txtRight As System.Windows.Forms.TextBox
	Friend WithEvents lblRight As System.Windows.Forms.Label
	Friend WithEvents lblBottom As System.Windows.Forms.Label
	Friend WithEvents txtBottom As System.Windows.Forms.TextBox
	Friend WithEvents lblCopies As System.Windows.Forms.Label
	Friend WithEvents chkDateStamp As System.Windows.Forms.CheckBox
	Friend WithEvents grpSettings As System.Windows.Forms.GroupBox
	Friend WithEvents btnApplyAll As System.Windows.Forms.Button
	Friend WithEvents nudCopies As System.Windows.Forms.NumericUpDown
	Friend WithEvents chkPrintPageNumber As System.Windows.Forms.CheckBox
	Friend WithEvents txtPaperSource As System.Windows.Forms.TextBox
	Friend WithEvents lblPaperSource As System.Windows.Forms.Label
	Friend WithEvents pnl As System.Windows.Forms.Panel

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.txtRpTitle = New System.Windows.Forms.TextBox
		Me.lblRpTitle = New System.Windows.Forms.Label
		Me.lblTitleFont = New System.Windows.Forms.Label
		Me.txtTitleFont = New System.Windows.Forms.TextBox
		Me.txtHeadingFont = New System.Windows.Forms.TextBox
		Me.lblHeadingFont = New System.Windows.Forms.Label
		Me.txtBodyFont = New System.Windows.Forms.TextBox
		Me.lblBodyFont = New System.Windows.Forms.Label
		Me.grpFont = New System.Windows.Forms.GroupBox
		Me.btnBodyFont = New System.Windows.Forms.Button
		Me.btnHeadingFont = New System.Windows.Forms.Button
		Me.btnTitleFont = New System.Windows.Forms.Button
		Me.grpPage = New System.Windows.Forms.GroupBox
		Me.grpMargins = New System.Windows.Forms.GroupBox
		Me.txtBottom = New System.Windows.Forms.TextBox
		Me.lblBottom = New System.Windows.Forms.Label
		Me.txtRight = New System.Windows.Forms.TextBox
		Me.lblRight = New System.Windows.Forms.Label
		Me.txtTop = New System.Windows.Forms.TextBox
		Me.lblTop = New System.Windows.Forms.Label
		Me.txtLeft = New System.Windows.Forms.TextBox
		Me.lblLeft = New System.Windows.Forms.Label
		Me.txtPaperSize = New System.Windows.Forms.TextBox
		Me.lblPaperSize = New System.Windows.Forms.Label
		Me.btnPageSetup = New System.Windows.Forms.Button
		Me.txtOrientation = New System.Windows.Forms.TextBox
		Me.lblOrientation = New System.Windows.Forms.Label
		Me.lblPrinter = New System.Windows.Forms.Label
		Me.txtPrinter = New System.Windows.Forms.TextBox
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.grpSettings = New System.Windows.Forms.GroupBox
		Me.chkPrintPageNumber = New System.Windows.Forms.CheckBox
		Me.chkDateStamp = New System.Windows.Forms.CheckBox
		Me.lblCopies = New System.Windows.Forms.Label
		Me.nudCopies = New System.Windows.Forms.NumericUpDown
		Me.btnApplyAll = New System.Windows.Forms.Button
		Me.txtPaperSource = New System.Windows.Forms.TextBox
		Me.lblPaperSource = New System.Windows.Forms.Label
		Me.pnl = New System.Windows.Forms.Panel
		Me.grpFont.SuspendLayout()
		Me.grpPage.SuspendLayout()
		Me.grpMargins.SuspendLayout()
		Me.grpSettings.SuspendLayout()
		CType(Me.nudCopies, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnl.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtRpTitle
		'
		Me.txtRpTitle.Location = New System.Drawing.Point(96, 16)
		Me.txtRpTitle.Name = "txtRpTitle"
		Me.txtRpTitle.ReadOnly = True
		Me.txtRpTitle.Size = New System.Drawing.Size(436, 20)
		Me.txtRpTitle.TabIndex = 1
		Me.txtRpTitle.TabStop = False
		Me.txtRpTitle.Text = ""
		'
		'lblRpTitle
		'
		Me.lblRpTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblRpTitle.Location = New System.Drawing.Point(20, 20)
		Me.lblRpTitle.Name = "lblRpTitle"
		Me.lblRpTitle.Size = New System.Drawing.Size(72, 16)
		Me.lblRpTitle.TabIndex = 0
		Me.lblRpTitle.Text = "Report:"
		'
		'lblTitleFont
		'
		Me.lblTitleFont.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblTitleFont.Location = New System.Drawing.Point(20, 32)
		Me.lblTitleFont.Name = "lblTitleFont"
		Me.lblTitleFont.Size = New System.Drawing.Size(76, 16)
		Me.lblTitleFont.TabIndex = 0
		Me.lblTitleFont.Text = "Title Font:"
		'
		'txtTitleFont
		'
		Me.txtTitleFont.Location = New System.Drawing.Point(100, 28)
		Me.txtTitleFont.Name = "txtTitleFont"
		Me.txtTitleFont.ReadOnly = True
		Me.txtTitleFont.Size = New System.Drawing.Size(288, 20)
		Me.txtTitleFont.TabIndex = 1
		Me.txtTitleFont.TabStop = False
		Me.txtTitleFont.Text = ""
		'
		'txtHeadingFont
		'
		Me.txtHeadingFont.Location = New System.Drawing.Point(100, 60)
		Me.txtHeadingFont.Name = "txtHeadingFont"
		Me.txtHeadingFont.ReadOnly = True
		Me.txtHeadingFont.Size = New System.Drawing.Size(288, 20)
		Me.txtHeadingFont.TabIndex = 4
		Me.txtHeadingFont.TabStop = False
		Me.txtHeadingFont.Text = ""
		'
		'lblHeadingFont
		'
		Me.lblHeadingFont.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblHeadingFont.Location = New System.Drawing.Point(20, 64)
		Me.lblHeadingFont.Name = "lblHeadingFont"
		Me.lblHeadingFont.Size = New System.Drawing.Size(76, 16)
		Me.lblHeadingFont.TabIndex = 3
		Me.lblHeadingFont.Text = "Heading Font:"
		'
		'txtBodyFont
		'
		Me.txtBodyFont.Location = New System.Drawing.Point(100, 92)
		Me.txtBodyFont.Name = "txtBodyFont"
		Me.txtBodyFont.ReadOnly = True
		Me.txtBodyFont.Size = New System.Drawing.Size(288, 20)
		Me.txtBodyFont.TabIndex = 7
		Me.txtBodyFont.TabStop = False
		Me.txtBodyFont.Text = ""
		'
		'lblBodyFont
		'
		Me.lblBodyFont.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblBodyFont.Location = New System.Drawing.Point(20, 96)
		Me.lblBodyFont.Name = "lblBodyFont"
		Me.lblBodyFont.Size = New System.Drawing.Size(76, 16)
		Me.lblBodyFont.TabIndex = 6
		Me.lblBodyFont.Text = "Body Font:"
		'
		'grpFont
		'
		Me.grpFont.Controls.Add(Me.btnBodyFont)
		Me.grpFont.Controls.Add(Me.btnHeadingFont)
		Me.grpFont.Controls.Add(Me.btnTitleFont)
		Me.grpFont.Controls.Add(Me.txtBodyFont)
		Me.grpFont.Controls.Add(Me.txtTitleFont)
		Me.grpFont.Controls.Add(Me.txtHeadingFont)
		Me.grpFont.Controls.Add(Me.lblHeadingFont)
		Me.grpFont.Controls.Add(Me.lblBodyFont)
		Me.grpFont.Controls.Add(Me.lblTitleFont)
		Me.grpFont.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpFont.Location = New System.Drawing.Point(16, 272)
		Me.grpFont.Name = "grpFont"
		Me.grpFont.Size = New System.Drawing.Size(520, 140)
		Me.grpFont.TabIndex = 8
		Me.grpFont.TabStop = False
		Me.grpFont.Text = "Report Fonts"
		'
		'btnBodyFont
		'
		Me.btnBodyFont.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnBodyFont.Location = New System.Drawing.Point(396, 92)
		Me.btnBodyFont.Name = "btnBodyFont"
		Me.btnBodyFont.Size = New System.Drawing.Size(96, 24)
		Me.btnBodyFont.TabIndex = 8
		Me.btnBodyFont.Text = "Font Setup..."
		'
		'btnHeadingFont
		'
		Me.btnHeadingFont.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHeadingFont.Location = New System.Drawing.Point(396, 60)
		Me.btnHeadingFont.Name = "btnHeadingFont"
		Me.btnHeadingFont.Size = New System.Drawing.Size(96, 24)
		Me.btnHeadingFont.TabIndex = 5
		Me.btnHeadingFont.Text = "Font Setup..."
		'
		'btnTitleFont
		'
		Me.btnTitleFont.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnTitleFont.Location = New System.Drawing.Point(396, 28)
		Me.btnTitleFont.Name = "btnTitleFont"
		Me.btnTitleFont.Size = New System.Drawing.Size(96, 24)
		Me.btnTitleFont.TabIndex = 2
		Me.btnTitleFont.Text = "Font Setup..."
		'
		'grpPage
		'
		Me.grpPage.Controls.Add(Me.pnl)
		Me.grpPage.Controls.Add(Me.txtPaperSize)
		Me.grpPage.Controls.Add(Me.lblPaperSize)
		Me.grpPage.Controls.Add(Me.btnPageSetup)
		Me.grpPage.Controls.Add(Me.txtOrientation)
		Me.grpPage.Controls.Add(Me.lblOrientation)
		Me.grpPage.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpPage.Location = New System.Drawing.Point(16, 96)
		Me.grpPage.Name = "grpPage"
		Me.grpPage.Size = New System.Drawing.Size(344, 164)
		Me.grpPage.TabIndex = 6
		Me.grpPage.TabStop = False
		Me.grpPage.Text = "Report Page Setup"
		'
		'grpMargins
		'
		Me.grpMargins.Controls.Add(Me.txtBottom)
		Me.grpMargins.Controls.Add(Me.lblBottom)
		Me.grpMargins.Controls.Add(Me.txtRight)
		Me.grpMargins.Controls.Add(Me.lblRight)
		Me.grpMargins.Controls.Add(Me.txtTop)
		Me.grpMargins.Controls.Add(Me.lblTop)
		Me.grpMargins.Controls.Add(Me.txtLeft)
		Me.grpMargins.Controls.Add(Me.lblLeft)
		Me.grpMargins.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpMargins.Location = New System.Drawing.Point(8, 4)
		Me.grpMargins.Name = "grpMargins"
		Me.grpMargins.Size = New System.Drawing.Size(192, 68)
		Me.grpMargins.TabIndex = 4
		Me.grpMargins.TabStop = False
		Me.grpMargins.Text = "Margins"
		'
		'txtBottom
		'
		Me.txtBottom.Location = New System.Drawing.Point(140, 40)
		Me.txtBottom.Name = "txtBottom"
		Me.txtBottom.ReadOnly = True
		Me.txtBottom.Size = New System.Drawing.Size(40, 20)
		Me.txtBottom.TabIndex = 7
		Me.txtBottom.TabStop = False
		Me.txtBottom.Text = ""
		'
		'lblBottom
		'
		Me.lblBottom.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblBottom.Location = New System.Drawing.Point(92, 44)
		Me.lblBottom.Name = "lblBottom"
		Me.lblBottom.Size = New System.Drawing.Size(44, 16)
		Me.lblBottom.TabIndex = 6
		Me.lblBottom.Text = "Bottom:"
		'
		'txtRight
		'
		Me.txtRight.Location = New System.Drawing.Point(140, 16)
		Me.txtRight.Name = "txtRight"
		Me.txtRight.ReadOnly = True
		Me.txtRight.Size = New System.Drawing.Size(40, 20)
		Me.txtRight.TabIndex = 5
		Me.txtRight.TabStop = False
		Me.txtRight.Text = ""
		'
		'lblRight
		'
		Me.lblRight.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblRight.Location = New System.Drawing.Point(92, 20)
		Me.lblRight.Name = "lblRight"
		Me.lblRight.Size = New System.Drawing.Size(40, 16)
		Me.lblRight.TabIndex = 4
		Me.lblRight.Text = "Right:"
		'
		'txtTop
		'
		Me.txtTop.Location = New System.Drawing.Point(44, 40)
		Me.txtTop.Name = "txtTop"
		Me.txtTop.ReadOnly = True
		Me.txtTop.Size = New System.Drawing.Size(40, 20)
		Me.txtTop.TabIndex = 3
		Me.txtTop.TabStop = False
		Me.txtTop.Text = ""
		'
		'lblTop
		'
		Me.lblTop.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblTop.Location = New System.Drawing.Point(8, 44)
		Me.lblTop.Name = "lblTop"
		Me.lblTop.Size = New System.Drawing.Size(32, 16)
		Me.lblTop.TabIndex = 2
		Me.lblTop.Text = "Top:"
		'
		'txtLeft
		'
		Me.txtLeft.Location = New System.Drawing.Point(44, 16)
		Me.txtLeft.Name = "txtLeft"
		Me.txtLeft.ReadOnly = True
		Me.txtLeft.Size = New System.Drawing.Size(40, 20)
		Me.txtLeft.TabIndex = 1
		Me.txtLeft.TabStop = False
		Me.txtLeft.Text = ""
		'
		'lblLeft
		'
		Me.lblLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblLeft.Location = New System.Drawing.Point(8, 20)
		Me.lblLeft.Name = "lblLeft"
		Me.lblLeft.Size = New System.Drawing.Size(32, 16)
		Me.lblLeft.TabIndex = 0
		Me.lblLeft.Text = "Left:"
		'
		'txtPaperSize
		'
		Me.txtPaperSize.Location = New System.Drawing.Point(96, 24)
		Me.txtPaperSize.Name = "txtPaperSize"
		Me.txtPaperSize.ReadOnly = True
		Me.txtPaperSize.Size = New System.Drawing.Size(116, 20)
		Me.txtPaperSize.TabIndex = 1
		Me.txtPaperSize.TabStop = False
		Me.txtPaperSize.Text = ""
		'
		'lblPaperSize
		'
		Me.lblPaperSize.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblPaperSize.Location = New System.Drawing.Point(20, 28)
		Me.lblPaperSize.Name = "lblPaperSize"
		Me.lblPaperSize.Size = New System.Drawing.Size(72, 16)
		Me.lblPaperSize.TabIndex = 0
		Me.lblPaperSize.Text = "Paper Size:"
		'
		'btnPageSetup
		'
		Me.btnPageSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnPageSetup.Location = New System.Drawing.Point(228, 24)
		Me.btnPageSetup.Name = "btnPageSetup"
		Me.btnPageSetup.Size = New System.Drawing.Size(96, 24)
		Me.btnPageSetup.TabIndex = 5
		Me.btnPageSetup.Text = "Page Setup..."
		'
		'txtOrientation
		'
		Me.txtOrientation.Location = New System.Drawing.Point(96, 48)
		Me.txtOrientation.Name = "txtOrientation"
		Me.txtOrientation.ReadOnly = True
		Me.txtOrientation.Size = New System.Drawing.Size(116, 20)
		Me.txtOrientation.TabIndex = 3
		Me.txtOrientation.TabStop = False
		Me.txtOrientation.Text = ""
		'
		'lblOrientation
		'
		Me.lblOrientation.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblOrientation.Location = New System.Drawing.Point(20, 52)
		Me.lblOrientation.Name = "lblOrientation"
		Me.lblOrientation.Size = New System.Drawing.Size(72, 16)
		Me.lblOrientation.TabIndex = 2
		Me.lblOrientation.Text = "Orientation:"
		'
		'lblPrinter
		'
		Me.lblPrinter.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblPrinter.Location = New System.Drawing.Point(20, 44)
		Me.lblPrinter.Name = "lblPrinter"
		Me.lblPrinter.Size = New System.Drawing.Size(72, 16)
		Me.lblPrinter.TabIndex = 2
		Me.lblPrinter.Text = "Printer:"
		'
		'txtPrinter
		'
		Me.txtPrinter.Location = New System.Drawing.Point(96, 40)
		Me.txtPrinter.Name = "txtPrinter"
		Me.txtPrinter.ReadOnly = True
		Me.txtPrinter.Size = New System.Drawing.Size(436, 20)
		Me.txtPrinter.TabIndex = 3
		Me.txtPrinter.TabStop = False
		Me.txtPrinter.Text = ""
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(552, 16)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 9
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(552, 48)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 10
		Me.btnCancel.Text = "Cancel"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(552, 80)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 11
		Me.btnHelp.Text = "Help"
		'
		'grpSettings
		'
		Me.grpSettings.Controls.Add(Me.chkPrintPageNumber)
		Me.grpSettings.Controls.Add(Me.chkDateStamp)
		Me.grpSettings.Controls.Add(Me.lblCopies)
		Me.grpSettings.Controls.Add(Me.nudCopies)
		Me.grpSettings.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpSettings.Location = New System.Drawing.Point(376, 96)
		Me.grpSettings.Name = "grpSettings"
		Me.grpSettings.Size = New System.Drawing.Size(160, 164)
		Me.grpSettings.TabIndex = 7
		Me.grpSettings.TabStop = False
		Me.grpSettings.Text = "Report Settings"
		'
		'chkPrintPageNumber
		'
		Me.chkPrintPageNumber.Checked = True
		Me.chkPrintPageNumber.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkPrintPageNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkPrintPageNumber.Location = New System.Drawing.Point(16, 56)
		Me.chkPrintPageNumber.Name = "chkPrintPageNumber"
		Me.chkPrintPageNumber.Size = New System.Drawing.Size(128, 28)
		Me.chkPrintPageNumber.TabIndex = 2
		Me.chkPrintPageNumber.Text = "Include a page number on each page."
		'
		'chkDateStamp
		'
		Me.chkDateStamp.Checked = True
		Me.chkDateStamp.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkDateStamp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkDateStamp.Location = New System.Drawing.Point(16, 92)
		Me.chkDateStamp.Name = "chkDateStamp"
		Me.chkDateStamp.Size = New System.Drawing.Size(128, 28)
		Me.chkDateStamp.TabIndex = 3
		Me.chkDateStamp.Text = "Include a Date/Time stamp on each page."
		'
		'lblCopies
		'
		Me.lblCopies.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblCopies.Location = New System.Drawing.Point(16, 28)
		Me.lblCopies.Name = "lblCopies"
		Me.lblCopies.Size = New System.Drawing.Size(44, 16)
		Me.lblCopies.TabIndex = 0
		Me.lblCopies.Text = "Copies:"
		'
		'nudCopies
		'
		Me.nudCopies.Location = New System.Drawing.Point(84, 24)
		Me.nudCopies.Name = "nudCopies"
		Me.nudCopies.Size = New System.Drawing.Size(56, 20)
		Me.nudCopies.TabIndex = 1
		Me.nudCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'btnApplyAll
		'
		Me.btnApplyAll.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnApplyAll.Location = New System.Drawing.Point(552, 384)
		Me.btnApplyAll.Name = "btnApplyAll"
		Me.btnApplyAll.Size = New System.Drawing.Size(96, 24)
		Me.btnApplyAll.TabIndex = 12
		Me.btnApplyAll.Text = "Apply to All"
		Me.btnApplyAll.Visible = False
		'
		'txtPaperSource
		'
		Me.txtPaperSource.Location = New System.Drawing.Point(96, 64)
		Me.txtPaperSource.Name = "txtPaperSource"
		Me.txtPaperSource.ReadOnly = True
		Me.txtPaperSource.Size = New System.Drawing.Size(436, 20)
		Me.txtPaperSource.TabIndex = 5
		Me.txtPaperSource.TabStop = False
		Me.txtPaperSource.Text = ""
		'
		'lblPaperSource
		'
		Me.lblPaperSource.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblPaperSource.Location = New System.Drawing.Point(20, 68)
		Me.lblPaperSource.Name = "lblPaperSource"
		Me.lblPaperSource.Size = New System.Drawing.Size(72, 16)
		Me.lblPaperSource.TabIndex = 4
		Me.lblPaperSource.Text = "Paper Source:"
		'
		'pnl
		'
		Me.pnl.Controls.Add(Me.grpMargins)
		Me.pnl.Location = New System.Drawing.Point(12, 76)
		Me.pnl.Name = "pnl"
		Me.pnl.Size = New System.Drawing.Size(288, 84)
		Me.pnl.TabIndex = 6
		'
		'frmRpLayout
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(666, 432)
		Me.Controls.Add(Me.txtPaperSource)
		Me.Controls.Add(Me.lblPaperSource)
		Me.Controls.Add(Me.btnApplyAll)
		Me.Controls.Add(Me.grpSettings)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.txtPrinter)
		Me.Controls.Add(Me.lblPrinter)
		Me.Controls.Add(Me.grpPage)
		Me.Controls.Add(Me.grpFont)
		Me.Controls.Add(Me.lblRpTitle)
		Me.Controls.Add(Me.txtRpTitle)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRpLayout"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " Report Layout"
		Me.grpFont.ResumeLayout(False)
		Me.grpPage.ResumeLayout(False)
		Me.grpMargins.ResumeLayout(False)
		Me.grpSettings.ResumeLayout(False)
		CType(Me.nudCopies, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnl.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
