Partial Class frmPmtEFTPS
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnEFTPS As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkAdvanced As System.Windows.Forms.CheckBox
    Friend WithEvents btnExportBrowse As System.Windows.Forms.Button
    Friend WithEvents btnExeBrowse As System.Windows.Forms.Button
    Friend WithEvents lblExportFile As System.Windows.Forms.Label
    Friend WithEvents lblExeFile As System.Windows.Forms.Label
    Friend WithEvents txtExportFile As System.Windows.Forms.TextBox
    Friend WithEvents lblParams As System.Windows.Forms.Label
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents lblPin As System.Windows.Forms.Label
    Friend WithEvents txtPIN As System.Windows.Forms.TextBox
    Friend WithEvents lblTin As System.Windows.Forms.Label
    Friend WithEvents lblTaxType As System.Windows.Forms.Label
    Friend WithEvents lblResonCode As System.Windows.Forms.Label
    Friend WithEvents lblVerify As System.Windows.Forms.Label
    Friend WithEvents lblSettlement As System.Windows.Forms.Label
    Friend WithEvents txtTin As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxType As System.Windows.Forms.TextBox
    Friend WithEvents txtReasonCode As System.Windows.Forms.TextBox
    Friend WithEvents txtVerify As System.Windows.Forms.TextBox
    Friend WithEvents txtSettlement As System.Windows.Forms.TextBox
    Friend WithEvents lblEFTPS As System.Windows.Forms.Label
    Friend WithEvents cboEFTPS As System.Windows.Forms.ComboBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents txtPeriod As System.Windows.Forms.TextBox
    Friend WithEvents txtUserId As System.Windows.Forms.TextBox
    Friend WithEvents lblUserId As System.Windows.Forms.Label
    Friend WithEvents chkRetainPin As System.Windows.Forms.CheckBox
    Friend WithEvents txtExportExe As System.Windows.Forms.TextBox
    Friend WithEvents txtExportParam As System.Windows.Forms.TextBox
    Friend WithEvents grpTech As System.Windows.Forms.GroupBox
    Friend WithEvents lblQual As System.Windows.Forms.Label
    Friend WithEvents txtQual As System.Windows.Forms.TextBox
    Friend WithEvents pnl As System.Windows.Forms.Panel
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnEFTPS = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.chkAdvanced = New System.Windows.Forms.CheckBox
        Me.lblExportFile = New System.Windows.Forms.Label
        Me.lblExeFile = New System.Windows.Forms.Label
        Me.txtExportFile = New System.Windows.Forms.TextBox
        Me.txtExportExe = New System.Windows.Forms.TextBox
        Me.lblParams = New System.Windows.Forms.Label
        Me.txtExportParam = New System.Windows.Forms.TextBox
        Me.btnExportBrowse = New System.Windows.Forms.Button
        Me.btnExeBrowse = New System.Windows.Forms.Button
        Me.btnDefault = New System.Windows.Forms.Button
        Me.lblEFTPS = New System.Windows.Forms.Label
        Me.cboEFTPS = New System.Windows.Forms.ComboBox
        Me.lblPin = New System.Windows.Forms.Label
        Me.txtPIN = New System.Windows.Forms.TextBox
        Me.chkRetainPin = New System.Windows.Forms.CheckBox
        Me.txtUserId = New System.Windows.Forms.TextBox
        Me.lblUserId = New System.Windows.Forms.Label
        Me.lblTin = New System.Windows.Forms.Label
        Me.lblTaxType = New System.Windows.Forms.Label
        Me.lblResonCode = New System.Windows.Forms.Label
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.lblVerify = New System.Windows.Forms.Label
        Me.lblSettlement = New System.Windows.Forms.Label
        Me.txtTin = New System.Windows.Forms.TextBox
        Me.txtTaxType = New System.Windows.Forms.TextBox
        Me.txtReasonCode = New System.Windows.Forms.TextBox
        Me.txtPeriod = New System.Windows.Forms.TextBox
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.txtVerify = New System.Windows.Forms.TextBox
        Me.txtSettlement = New System.Windows.Forms.TextBox
        Me.grpTech = New System.Windows.Forms.GroupBox
        Me.lblQual = New System.Windows.Forms.Label
        Me.txtQual = New System.Windows.Forms.TextBox
        Me.pnl = New System.Windows.Forms.Panel
        Me.grpTech.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExport.Location = New System.Drawing.Point(440, 20)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(96, 24)
        Me.btnExport.TabIndex = 17
        Me.btnExport.Text = "Export Data"
        '
        'btnEFTPS
        '
        Me.btnEFTPS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEFTPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEFTPS.Location = New System.Drawing.Point(440, 52)
        Me.btnEFTPS.Name = "btnEFTPS"
        Me.btnEFTPS.Size = New System.Drawing.Size(96, 24)
        Me.btnEFTPS.TabIndex = 18
        Me.btnEFTPS.Text = "Run EFTPS"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(440, 84)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(440, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 20
        Me.btnHelp.Text = "Help"
        '
        'chkAdvanced
        '
        Me.chkAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAdvanced.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvanced.Location = New System.Drawing.Point(440, 180)
        Me.chkAdvanced.Name = "chkAdvanced"
        Me.chkAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.chkAdvanced.TabIndex = 21
        Me.chkAdvanced.Text = "Advanced >>"
        Me.chkAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblExportFile
        '
        Me.lblExportFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblExportFile.Location = New System.Drawing.Point(12, 8)
        Me.lblExportFile.Name = "lblExportFile"
        Me.lblExportFile.Size = New System.Drawing.Size(84, 16)
        Me.lblExportFile.TabIndex = 0
        Me.lblExportFile.Text = "Export File: "
        '
        'lblExeFile
        '
        Me.lblExeFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblExeFile.Location = New System.Drawing.Point(12, 32)
        Me.lblExeFile.Name = "lblExeFile"
        Me.lblExeFile.Size = New System.Drawing.Size(84, 16)
        Me.lblExeFile.TabIndex = 3
        Me.lblExeFile.Text = "Executable: "
        '
        'txtExportFile
        '
        Me.txtExportFile.Location = New System.Drawing.Point(104, 4)
        Me.txtExportFile.Name = "txtExportFile"
        Me.txtExportFile.Size = New System.Drawing.Size(308, 20)
        Me.txtExportFile.TabIndex = 1
        Me.txtExportFile.Text = ""
        '
        'txtExportExe
        '
        Me.txtExportExe.Location = New System.Drawing.Point(104, 28)
        Me.txtExportExe.Name = "txtExportExe"
        Me.txtExportExe.Size = New System.Drawing.Size(308, 20)
        Me.txtExportExe.TabIndex = 4
        Me.txtExportExe.Text = ""
        '
        'lblParams
        '
        Me.lblParams.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblParams.Location = New System.Drawing.Point(12, 56)
        Me.lblParams.Name = "lblParams"
        Me.lblParams.Size = New System.Drawing.Size(84, 16)
        Me.lblParams.TabIndex = 6
        Me.lblParams.Text = "Parameters: "
        '
        'txtExportParam
        '
        Me.txtExportParam.Location = New System.Drawing.Point(104, 52)
        Me.txtExportParam.Name = "txtExportParam"
        Me.txtExportParam.Size = New System.Drawing.Size(308, 20)
        Me.txtExportParam.TabIndex = 7
        Me.txtExportParam.Text = ""
        '
        'btnExportBrowse
        '
        Me.btnExportBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExportBrowse.Location = New System.Drawing.Point(416, 4)
        Me.btnExportBrowse.Name = "btnExportBrowse"
        Me.btnExportBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btnExportBrowse.TabIndex = 2
        Me.btnExportBrowse.Text = "..."
        '
        'btnExeBrowse
        '
        Me.btnExeBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExeBrowse.Location = New System.Drawing.Point(416, 28)
        Me.btnExeBrowse.Name = "btnExeBrowse"
        Me.btnExeBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btnExeBrowse.TabIndex = 5
        Me.btnExeBrowse.Text = "..."
        '
        'btnDefault
        '
        Me.btnDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDefault.Location = New System.Drawing.Point(416, 52)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(64, 20)
        Me.btnDefault.TabIndex = 8
        Me.btnDefault.Text = "Default"
        '
        'lblEFTPS
        '
        Me.lblEFTPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEFTPS.Location = New System.Drawing.Point(20, 24)
        Me.lblEFTPS.Name = "lblEFTPS"
        Me.lblEFTPS.Size = New System.Drawing.Size(84, 16)
        Me.lblEFTPS.TabIndex = 0
        Me.lblEFTPS.Text = "EFTPS Program: "
        '
        'cboEFTPS
        '
        Me.cboEFTPS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEFTPS.Items.AddRange(New Object() {"Northern States, Anexsys", "Southern States, Bank of America", "Southern States, Bank of America (version 1.0.7)"})
        Me.cboEFTPS.Location = New System.Drawing.Point(112, 20)
        Me.cboEFTPS.Name = "cboEFTPS"
        Me.cboEFTPS.Size = New System.Drawing.Size(308, 21)
        Me.cboEFTPS.TabIndex = 1
        '
        'lblPin
        '
        Me.lblPin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPin.Location = New System.Drawing.Point(20, 48)
        Me.lblPin.Name = "lblPin"
        Me.lblPin.Size = New System.Drawing.Size(84, 16)
        Me.lblPin.TabIndex = 2
        Me.lblPin.Text = "PIN: "
        '
        'txtPIN
        '
        Me.txtPIN.Location = New System.Drawing.Point(112, 44)
        Me.txtPIN.Name = "txtPIN"
        Me.txtPIN.TabIndex = 3
        Me.txtPIN.Text = ""
        '
        'chkRetainPin
        '
        Me.chkRetainPin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRetainPin.Location = New System.Drawing.Point(224, 48)
        Me.chkRetainPin.Name = "chkRetainPin"
        Me.chkRetainPin.Size = New System.Drawing.Size(132, 16)
        Me.chkRetainPin.TabIndex = 4
        Me.chkRetainPin.Text = "Retain this number"
        '
        'txtUserId
        '
        Me.txtUserId.Location = New System.Drawing.Point(112, 68)
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.TabIndex = 6
        Me.txtUserId.Text = ""
        '
        'lblUserId
        '
        Me.lblUserId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUserId.Location = New System.Drawing.Point(20, 72)
        Me.lblUserId.Name = "lblUserId"
        Me.lblUserId.Size = New System.Drawing.Size(84, 16)
        Me.lblUserId.TabIndex = 5
        Me.lblUserId.Text = "User ID: "
        '
        'lblTin
        '
        Me.lblTin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTin.Location = New System.Drawing.Point(16, 26)
        Me.lblTin.Name = "lblTin"
        Me.lblTin.Size = New System.Drawing.Size(84, 16)
        Me.lblTin.TabIndex = 0
        Me.lblTin.Text = "TIN: "
        '
        'lblTaxType
        '
        Me.lblTaxType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTaxType.Location = New System.Drawing.Point(20, 108)
        Me.lblTaxType.Name = "lblTaxType"
        Me.lblTaxType.Size = New System.Drawing.Size(84, 16)
        Me.lblTaxType.TabIndex = 7
        Me.lblTaxType.Text = "Tax Type: "
        '
        'lblResonCode
        '
        Me.lblResonCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblResonCode.Location = New System.Drawing.Point(16, 50)
        Me.lblResonCode.Name = "lblResonCode"
        Me.lblResonCode.Size = New System.Drawing.Size(84, 16)
        Me.lblResonCode.TabIndex = 2
        Me.lblResonCode.Text = "Reason Code: "
        '
        'lblPeriod
        '
        Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPeriod.Location = New System.Drawing.Point(20, 132)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(84, 16)
        Me.lblPeriod.TabIndex = 9
        Me.lblPeriod.Text = "Tax Period: "
        '
        'lblAmount
        '
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.Location = New System.Drawing.Point(20, 180)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(84, 16)
        Me.lblAmount.TabIndex = 13
        Me.lblAmount.Text = "Amount: "
        '
        'lblVerify
        '
        Me.lblVerify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerify.Location = New System.Drawing.Point(16, 74)
        Me.lblVerify.Name = "lblVerify"
        Me.lblVerify.Size = New System.Drawing.Size(84, 16)
        Me.lblVerify.TabIndex = 4
        Me.lblVerify.Text = "Verification: "
        '
        'lblSettlement
        '
        Me.lblSettlement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSettlement.Location = New System.Drawing.Point(20, 156)
        Me.lblSettlement.Name = "lblSettlement"
        Me.lblSettlement.Size = New System.Drawing.Size(84, 16)
        Me.lblSettlement.TabIndex = 11
        Me.lblSettlement.Text = "Settlement: "
        '
        'txtTin
        '
        Me.txtTin.Location = New System.Drawing.Point(108, 24)
        Me.txtTin.Name = "txtTin"
        Me.txtTin.ReadOnly = True
        Me.txtTin.Size = New System.Drawing.Size(72, 20)
        Me.txtTin.TabIndex = 1
        Me.txtTin.Text = ""
        '
        'txtTaxType
        '
        Me.txtTaxType.Location = New System.Drawing.Point(112, 108)
        Me.txtTaxType.Name = "txtTaxType"
        Me.txtTaxType.ReadOnly = True
        Me.txtTaxType.TabIndex = 8
        Me.txtTaxType.TabStop = False
        Me.txtTaxType.Text = ""
        '
        'txtReasonCode
        '
        Me.txtReasonCode.Location = New System.Drawing.Point(108, 48)
        Me.txtReasonCode.Name = "txtReasonCode"
        Me.txtReasonCode.ReadOnly = True
        Me.txtReasonCode.Size = New System.Drawing.Size(72, 20)
        Me.txtReasonCode.TabIndex = 3
        Me.txtReasonCode.Text = ""
        '
        'txtPeriod
        '
        Me.txtPeriod.Location = New System.Drawing.Point(112, 132)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.TabIndex = 10
        Me.txtPeriod.TabStop = False
        Me.txtPeriod.Text = ""
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(112, 180)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.ReadOnly = True
        Me.txtAmount.TabIndex = 14
        Me.txtAmount.TabStop = False
        Me.txtAmount.Text = ""
        '
        'txtVerify
        '
        Me.txtVerify.Location = New System.Drawing.Point(108, 72)
        Me.txtVerify.Name = "txtVerify"
        Me.txtVerify.ReadOnly = True
        Me.txtVerify.Size = New System.Drawing.Size(72, 20)
        Me.txtVerify.TabIndex = 5
        Me.txtVerify.Text = ""
        '
        'txtSettlement
        '
        Me.txtSettlement.Location = New System.Drawing.Point(112, 156)
        Me.txtSettlement.Name = "txtSettlement"
        Me.txtSettlement.ReadOnly = True
        Me.txtSettlement.TabIndex = 12
        Me.txtSettlement.TabStop = False
        Me.txtSettlement.Text = ""
        '
        'grpTech
        '
        Me.grpTech.Controls.Add(Me.lblQual)
        Me.grpTech.Controls.Add(Me.txtQual)
        Me.grpTech.Controls.Add(Me.txtTin)
        Me.grpTech.Controls.Add(Me.txtReasonCode)
        Me.grpTech.Controls.Add(Me.lblResonCode)
        Me.grpTech.Controls.Add(Me.lblTin)
        Me.grpTech.Controls.Add(Me.lblVerify)
        Me.grpTech.Controls.Add(Me.txtVerify)
        Me.grpTech.ForeColor = System.Drawing.Color.Red
        Me.grpTech.Location = New System.Drawing.Point(224, 72)
        Me.grpTech.Name = "grpTech"
        Me.grpTech.Size = New System.Drawing.Size(196, 128)
        Me.grpTech.TabIndex = 16
        Me.grpTech.TabStop = False
        Me.grpTech.Text = "Tech Support"
        Me.grpTech.Visible = False
        '
        'lblQual
        '
        Me.lblQual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQual.Location = New System.Drawing.Point(16, 98)
        Me.lblQual.Name = "lblQual"
        Me.lblQual.Size = New System.Drawing.Size(84, 16)
        Me.lblQual.TabIndex = 6
        Me.lblQual.Text = "Qualifier: "
        '
        'txtQual
        '
        Me.txtQual.Location = New System.Drawing.Point(108, 96)
        Me.txtQual.Name = "txtQual"
        Me.txtQual.ReadOnly = True
        Me.txtQual.Size = New System.Drawing.Size(72, 20)
        Me.txtQual.TabIndex = 7
        Me.txtQual.Text = ""
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.txtExportParam)
        Me.pnl.Controls.Add(Me.lblParams)
        Me.pnl.Controls.Add(Me.txtExportExe)
        Me.pnl.Controls.Add(Me.txtExportFile)
        Me.pnl.Controls.Add(Me.lblExeFile)
        Me.pnl.Controls.Add(Me.lblExportFile)
        Me.pnl.Controls.Add(Me.btnDefault)
        Me.pnl.Controls.Add(Me.btnExeBrowse)
        Me.pnl.Controls.Add(Me.btnExportBrowse)
        Me.pnl.Location = New System.Drawing.Point(8, 220)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(492, 80)
        Me.pnl.TabIndex = 15
        Me.pnl.Visible = False
        '
        'frmPmtEFTPS
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(554, 320)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.grpTech)
        Me.Controls.Add(Me.txtSettlement)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.txtTaxType)
        Me.Controls.Add(Me.txtUserId)
        Me.Controls.Add(Me.txtPIN)
        Me.Controls.Add(Me.lblSettlement)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.lblTaxType)
        Me.Controls.Add(Me.lblUserId)
        Me.Controls.Add(Me.chkRetainPin)
        Me.Controls.Add(Me.lblPin)
        Me.Controls.Add(Me.cboEFTPS)
        Me.Controls.Add(Me.lblEFTPS)
        Me.Controls.Add(Me.chkAdvanced)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnEFTPS)
        Me.Controls.Add(Me.btnExport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPmtEFTPS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Electronic Federal Tax Payment System"
        Me.grpTech.ResumeLayout(False)
        Me.pnl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
