<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTM_Certified_Leadin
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
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents cboPayDate As System.Windows.Forms.ComboBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblWeek As System.Windows.Forms.Label
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents chkFinal As System.Windows.Forms.CheckBox
    Friend WithEvents dtpDateOfReport As RenbeTix.Controls.DatePicker
    Friend WithEvents lblDateOfReport As System.Windows.Forms.Label
    Friend WithEvents grpSignatory As System.Windows.Forms.GroupBox
    Friend WithEvents lblSignName As System.Windows.Forms.Label
    Friend WithEvents lblSignTitle As System.Windows.Forms.Label
    Friend WithEvents grpCertify As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncludeCertification As System.Windows.Forms.CheckBox
    Friend WithEvents grpFringe As System.Windows.Forms.GroupBox
    Friend WithEvents chkCertButton As System.Windows.Forms.CheckBox
    Friend WithEvents txtSignatoryTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtSignatoryName As System.Windows.Forms.TextBox
    Friend WithEvents chkFringeCash As System.Windows.Forms.CheckBox
    Friend WithEvents chkFringeProgram As System.Windows.Forms.CheckBox
    Friend WithEvents dtpWeekEnding As RenbeTix.Controls.DatePicker
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents pnl As System.Windows.Forms.Panel
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.cboPayDate = New System.Windows.Forms.ComboBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblWeek = New System.Windows.Forms.Label
        Me.dtpWeekEnding = New RenbeTix.Controls.DatePicker
        Me.lblNumber = New System.Windows.Forms.Label
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.chkFinal = New System.Windows.Forms.CheckBox
        Me.dtpDateOfReport = New RenbeTix.Controls.DatePicker
        Me.lblDateOfReport = New System.Windows.Forms.Label
        Me.grpSignatory = New System.Windows.Forms.GroupBox
        Me.txtSignatoryTitle = New System.Windows.Forms.TextBox
        Me.lblSignTitle = New System.Windows.Forms.Label
        Me.txtSignatoryName = New System.Windows.Forms.TextBox
        Me.lblSignName = New System.Windows.Forms.Label
        Me.grpCertify = New System.Windows.Forms.GroupBox
        Me.grpFringe = New System.Windows.Forms.GroupBox
        Me.chkFringeCash = New System.Windows.Forms.CheckBox
        Me.chkFringeProgram = New System.Windows.Forms.CheckBox
        Me.chkIncludeCertification = New System.Windows.Forms.CheckBox
        Me.chkCertButton = New System.Windows.Forms.CheckBox
        Me.pnl = New System.Windows.Forms.Panel
        Me.grpSignatory.SuspendLayout()
        Me.grpCertify.SuspendLayout()
        Me.grpFringe.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(408, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(408, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(408, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 14
        Me.btnHelp.Text = "Help"
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(20, 76)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(88, 16)
        Me.lblPayDate.TabIndex = 4
        Me.lblPayDate.Text = "Pay Date:"
        '
        'cboPayDate
        '
        Me.cboPayDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayDate.Location = New System.Drawing.Point(112, 72)
        Me.cboPayDate.Name = "cboPayDate"
        Me.cboPayDate.Size = New System.Drawing.Size(136, 21)
        Me.cboPayDate.TabIndex = 5
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(20, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(88, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Project:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(112, 16)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(272, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.TabStop = False
        Me.txtTitle.Text = ""
        '
        'lblWeek
        '
        Me.lblWeek.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWeek.Location = New System.Drawing.Point(20, 104)
        Me.lblWeek.Name = "lblWeek"
        Me.lblWeek.Size = New System.Drawing.Size(88, 16)
        Me.lblWeek.TabIndex = 6
        Me.lblWeek.Text = "For Week Ending:"
        '
        'dtpWeekEnding
        '
        Me.dtpWeekEnding.Location = New System.Drawing.Point(112, 100)
        Me.dtpWeekEnding.Name = "dtpWeekEnding"
        Me.dtpWeekEnding.Size = New System.Drawing.Size(136, 20)
        Me.dtpWeekEnding.TabIndex = 7
        Me.dtpWeekEnding.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblNumber
        '
        Me.lblNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNumber.Location = New System.Drawing.Point(20, 132)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(88, 16)
        Me.lblNumber.TabIndex = 8
        Me.lblNumber.Text = "Payroll Number:"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(112, 128)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(44, 20)
        Me.txtNumber.TabIndex = 9
        Me.txtNumber.Text = ""
        '
        'chkFinal
        '
        Me.chkFinal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFinal.Location = New System.Drawing.Point(164, 132)
        Me.chkFinal.Name = "chkFinal"
        Me.chkFinal.Size = New System.Drawing.Size(156, 16)
        Me.chkFinal.TabIndex = 10
        Me.chkFinal.Text = "Final payroll for project."
        '
        'dtpDateOfReport
        '
        Me.dtpDateOfReport.Location = New System.Drawing.Point(112, 44)
        Me.dtpDateOfReport.Name = "dtpDateOfReport"
        Me.dtpDateOfReport.Size = New System.Drawing.Size(136, 20)
        Me.dtpDateOfReport.TabIndex = 3
        Me.dtpDateOfReport.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblDateOfReport
        '
        Me.lblDateOfReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDateOfReport.Location = New System.Drawing.Point(20, 48)
        Me.lblDateOfReport.Name = "lblDateOfReport"
        Me.lblDateOfReport.Size = New System.Drawing.Size(88, 16)
        Me.lblDateOfReport.TabIndex = 2
        Me.lblDateOfReport.Text = "Date of Report:"
        '
        'grpSignatory
        '
        Me.grpSignatory.Controls.Add(Me.txtSignatoryTitle)
        Me.grpSignatory.Controls.Add(Me.lblSignTitle)
        Me.grpSignatory.Controls.Add(Me.txtSignatoryName)
        Me.grpSignatory.Controls.Add(Me.lblSignName)
        Me.grpSignatory.Enabled = False
        Me.grpSignatory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSignatory.Location = New System.Drawing.Point(8, 96)
        Me.grpSignatory.Name = "grpSignatory"
        Me.grpSignatory.Size = New System.Drawing.Size(436, 92)
        Me.grpSignatory.TabIndex = 2
        Me.grpSignatory.TabStop = False
        Me.grpSignatory.Text = "Signatory Party"
        '
        'txtSignatoryTitle
        '
        Me.txtSignatoryTitle.Location = New System.Drawing.Point(92, 52)
        Me.txtSignatoryTitle.Name = "txtSignatoryTitle"
        Me.txtSignatoryTitle.Size = New System.Drawing.Size(264, 20)
        Me.txtSignatoryTitle.TabIndex = 3
        Me.txtSignatoryTitle.Text = ""
        '
        'lblSignTitle
        '
        Me.lblSignTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSignTitle.Location = New System.Drawing.Point(16, 56)
        Me.lblSignTitle.Name = "lblSignTitle"
        Me.lblSignTitle.Size = New System.Drawing.Size(72, 16)
        Me.lblSignTitle.TabIndex = 2
        Me.lblSignTitle.Text = "Title:"
        '
        'txtSignatoryName
        '
        Me.txtSignatoryName.Location = New System.Drawing.Point(92, 24)
        Me.txtSignatoryName.Name = "txtSignatoryName"
        Me.txtSignatoryName.Size = New System.Drawing.Size(264, 20)
        Me.txtSignatoryName.TabIndex = 1
        Me.txtSignatoryName.Text = ""
        '
        'lblSignName
        '
        Me.lblSignName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSignName.Location = New System.Drawing.Point(16, 28)
        Me.lblSignName.Name = "lblSignName"
        Me.lblSignName.Size = New System.Drawing.Size(72, 16)
        Me.lblSignName.TabIndex = 0
        Me.lblSignName.Text = "Name:"
        '
        'grpCertify
        '
        Me.grpCertify.Controls.Add(Me.pnl)
        Me.grpCertify.Controls.Add(Me.chkIncludeCertification)
        Me.grpCertify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCertify.Location = New System.Drawing.Point(20, 164)
        Me.grpCertify.Name = "grpCertify"
        Me.grpCertify.Size = New System.Drawing.Size(480, 252)
        Me.grpCertify.TabIndex = 11
        Me.grpCertify.TabStop = False
        Me.grpCertify.Text = "Certification"
        Me.grpCertify.Visible = False
        '
        'grpFringe
        '
        Me.grpFringe.Controls.Add(Me.chkFringeCash)
        Me.grpFringe.Controls.Add(Me.chkFringeProgram)
        Me.grpFringe.Enabled = False
        Me.grpFringe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFringe.Location = New System.Drawing.Point(8, 8)
        Me.grpFringe.Name = "grpFringe"
        Me.grpFringe.Size = New System.Drawing.Size(436, 80)
        Me.grpFringe.TabIndex = 1
        Me.grpFringe.TabStop = False
        Me.grpFringe.Text = "Fringe Benefits"
        '
        'chkFringeCash
        '
        Me.chkFringeCash.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFringeCash.Location = New System.Drawing.Point(16, 48)
        Me.chkFringeCash.Name = "chkFringeCash"
        Me.chkFringeCash.Size = New System.Drawing.Size(384, 16)
        Me.chkFringeCash.TabIndex = 1
        Me.chkFringeCash.Text = "Fringe benefits are paid in cash."
        '
        'chkFringeProgram
        '
        Me.chkFringeProgram.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFringeProgram.Location = New System.Drawing.Point(16, 24)
        Me.chkFringeProgram.Name = "chkFringeProgram"
        Me.chkFringeProgram.Size = New System.Drawing.Size(384, 16)
        Me.chkFringeProgram.TabIndex = 0
        Me.chkFringeProgram.Text = "Fringe benefits are paid to approved plans, funds, or programs."
        '
        'chkIncludeCertification
        '
        Me.chkIncludeCertification.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeCertification.Location = New System.Drawing.Point(20, 24)
        Me.chkIncludeCertification.Name = "chkIncludeCertification"
        Me.chkIncludeCertification.Size = New System.Drawing.Size(272, 16)
        Me.chkIncludeCertification.TabIndex = 0
        Me.chkIncludeCertification.Text = "Include the certification page."
        '
        'chkCertButton
        '
        Me.chkCertButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCertButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCertButton.Location = New System.Drawing.Point(408, 84)
        Me.chkCertButton.Name = "chkCertButton"
        Me.chkCertButton.Size = New System.Drawing.Size(96, 24)
        Me.chkCertButton.TabIndex = 15
        Me.chkCertButton.Text = "Certification >>"
        Me.chkCertButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.grpSignatory)
        Me.pnl.Controls.Add(Me.grpFringe)
        Me.pnl.Location = New System.Drawing.Point(16, 44)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(456, 196)
        Me.pnl.TabIndex = 3
        '
        'frmRpTM_Certified_Leadin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(522, 432)
        Me.Controls.Add(Me.chkCertButton)
        Me.Controls.Add(Me.grpCertify)
        Me.Controls.Add(Me.dtpDateOfReport)
        Me.Controls.Add(Me.lblDateOfReport)
        Me.Controls.Add(Me.chkFinal)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.dtpWeekEnding)
        Me.Controls.Add(Me.lblWeek)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cboPayDate)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTM_Certified_Leadin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Certified Payroll Report"
        Me.grpSignatory.ResumeLayout(False)
        Me.grpCertify.ResumeLayout(False)
        Me.grpFringe.ResumeLayout(False)
        Me.pnl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
