Partial Class frmDDIntercept
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso Not (components Is Nothing) Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents lblFile As System.Windows.Forms.Label
	Friend WithEvents lblUserName As System.Windows.Forms.Label
	Friend WithEvents lblPassword As System.Windows.Forms.Label
	Friend WithEvents txtFile As System.Windows.Forms.TextBox
	Friend WithEvents txtUserName As System.Windows.Forms.TextBox
	Friend WithEvents txtPassword As System.Windows.Forms.TextBox
	Friend WithEvents btnTransmit As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents chkPassword As System.Windows.Forms.CheckBox
	Friend WithEvents txtOriginator As System.Windows.Forms.TextBox
	Friend WithEvents lblOriginator As System.Windows.Forms.Label
	Friend WithEvents txtProxyName As System.Windows.Forms.TextBox
	Friend WithEvents chkAdvanced As System.Windows.Forms.CheckBox
	Friend WithEvents chkProxy As System.Windows.Forms.CheckBox
	Friend WithEvents txtProxyPort As System.Windows.Forms.TextBox
	Friend WithEvents lblProxyName As System.Windows.Forms.Label
	Friend WithEvents lblURL As System.Windows.Forms.Label
	Friend WithEvents lblProxyPort As System.Windows.Forms.Label
	Friend WithEvents txtURL As System.Windows.Forms.TextBox
	Friend WithEvents txtDateTime As System.Windows.Forms.TextBox
	Friend WithEvents lblDateStamp As System.Windows.Forms.Label
	Friend WithEvents grpProxy As System.Windows.Forms.GroupBox
	Friend WithEvents txtTimeOut As System.Windows.Forms.TextBox
	Friend WithEvents lblTimeOut As System.Windows.Forms.Label
	Friend WithEvents txtModifierId As System.Windows.Forms.TextBox
	Friend WithEvents lblModifierId As System.Windows.Forms.Label

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.lblFile = New System.Windows.Forms.Label
		Me.lblUserName = New System.Windows.Forms.Label
		Me.lblPassword = New System.Windows.Forms.Label
		Me.txtFile = New System.Windows.Forms.TextBox
		Me.txtUserName = New System.Windows.Forms.TextBox
		Me.txtPassword = New System.Windows.Forms.TextBox
		Me.btnTransmit = New System.Windows.Forms.Button
		Me.btnClose = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.chkPassword = New System.Windows.Forms.CheckBox
		Me.chkProxy = New System.Windows.Forms.CheckBox
		Me.txtOriginator = New System.Windows.Forms.TextBox
		Me.lblOriginator = New System.Windows.Forms.Label
		Me.txtProxyName = New System.Windows.Forms.TextBox
		Me.txtProxyPort = New System.Windows.Forms.TextBox
		Me.lblProxyName = New System.Windows.Forms.Label
		Me.lblURL = New System.Windows.Forms.Label
		Me.lblProxyPort = New System.Windows.Forms.Label
		Me.txtURL = New System.Windows.Forms.TextBox
		Me.chkAdvanced = New System.Windows.Forms.CheckBox
		Me.txtDateTime = New System.Windows.Forms.TextBox
		Me.lblDateStamp = New System.Windows.Forms.Label
		Me.grpProxy = New System.Windows.Forms.GroupBox
		Me.txtTimeOut = New System.Windows.Forms.TextBox
		Me.lblTimeOut = New System.Windows.Forms.Label
		Me.txtModifierId = New System.Windows.Forms.TextBox
		Me.lblModifierId = New System.Windows.Forms.Label
		Me.grpProxy.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblFile
		'
		Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.lblFile.Location = New System.Drawing.Point(24, 48)
		Me.lblFile.Name = "lblFile"
		Me.lblFile.Size = New System.Drawing.Size(60, 16)
		Me.lblFile.TabIndex = 0
		Me.lblFile.Text = "ACH File:"
		'
		'lblUserName
		'
		Me.lblUserName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.lblUserName.Location = New System.Drawing.Point(24, 112)
		Me.lblUserName.Name = "lblUserName"
		Me.lblUserName.Size = New System.Drawing.Size(60, 16)
		Me.lblUserName.TabIndex = 2
		Me.lblUserName.Text = "User Name:"
		'
		'lblPassword
		'
		Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.lblPassword.Location = New System.Drawing.Point(24, 136)
		Me.lblPassword.Name = "lblPassword"
		Me.lblPassword.Size = New System.Drawing.Size(60, 16)
		Me.lblPassword.TabIndex = 4
		Me.lblPassword.Text = "Password:"
		'
		'txtFile
		'
		Me.txtFile.Location = New System.Drawing.Point(88, 44)
		Me.txtFile.Name = "txtFile"
		Me.txtFile.ReadOnly = True
		Me.txtFile.Size = New System.Drawing.Size(300, 20)
		Me.txtFile.TabIndex = 1
		Me.txtFile.TabStop = False
		Me.txtFile.Text = ""
		'
		'txtUserName
		'
		Me.txtUserName.Location = New System.Drawing.Point(88, 108)
		Me.txtUserName.Name = "txtUserName"
		Me.txtUserName.Size = New System.Drawing.Size(127, 20)
		Me.txtUserName.TabIndex = 3
		Me.txtUserName.Text = ""
		'
		'txtPassword
		'
		Me.txtPassword.Location = New System.Drawing.Point(88, 132)
		Me.txtPassword.Name = "txtPassword"
		Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPassword.Size = New System.Drawing.Size(127, 20)
		Me.txtPassword.TabIndex = 5
		Me.txtPassword.Text = ""
		'
		'btnTransmit
		'
		Me.btnTransmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnTransmit.Location = New System.Drawing.Point(408, 20)
		Me.btnTransmit.Name = "btnTransmit"
		Me.btnTransmit.Size = New System.Drawing.Size(96, 24)
		Me.btnTransmit.TabIndex = 7
		Me.btnTransmit.Text = "Transmit"
		'
		'btnClose
		'
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnClose.Location = New System.Drawing.Point(408, 52)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(96, 24)
		Me.btnClose.TabIndex = 8
		Me.btnClose.Text = "Close"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnHelp.Location = New System.Drawing.Point(408, 116)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 9
		Me.btnHelp.Text = "Help"
		'
		'chkPassword
		'
		Me.chkPassword.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.chkPassword.Location = New System.Drawing.Point(224, 136)
		Me.chkPassword.Name = "chkPassword"
		Me.chkPassword.Size = New System.Drawing.Size(128, 16)
		Me.chkPassword.TabIndex = 6
		Me.chkPassword.Text = "Remember password."
		'
		'chkProxy
		'
		Me.chkProxy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.chkProxy.Location = New System.Drawing.Point(20, 24)
		Me.chkProxy.Name = "chkProxy"
		Me.chkProxy.Size = New System.Drawing.Size(220, 16)
		Me.chkProxy.TabIndex = 10
		Me.chkProxy.Text = "Use a named proxy server."
		'
		'txtOriginator
		'
		Me.txtOriginator.Location = New System.Drawing.Point(88, 20)
		Me.txtOriginator.Name = "txtOriginator"
		Me.txtOriginator.ReadOnly = True
		Me.txtOriginator.Size = New System.Drawing.Size(300, 20)
		Me.txtOriginator.TabIndex = 11
		Me.txtOriginator.TabStop = False
		Me.txtOriginator.Text = ""
		'
		'lblOriginator
		'
		Me.lblOriginator.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.lblOriginator.Location = New System.Drawing.Point(24, 24)
		Me.lblOriginator.Name = "lblOriginator"
		Me.lblOriginator.Size = New System.Drawing.Size(57, 16)
		Me.lblOriginator.TabIndex = 12
		Me.lblOriginator.Text = "Originator:"
		'
		'txtProxyName
		'
		Me.txtProxyName.Enabled = False
		Me.txtProxyName.Location = New System.Drawing.Point(112, 44)
		Me.txtProxyName.Name = "txtProxyName"
		Me.txtProxyName.Size = New System.Drawing.Size(188, 20)
		Me.txtProxyName.TabIndex = 13
		Me.txtProxyName.Text = ""
		'
		'txtProxyPort
		'
		Me.txtProxyPort.Enabled = False
		Me.txtProxyPort.Location = New System.Drawing.Point(112, 68)
		Me.txtProxyPort.Name = "txtProxyPort"
		Me.txtProxyPort.Size = New System.Drawing.Size(52, 20)
		Me.txtProxyPort.TabIndex = 14
		Me.txtProxyPort.Text = ""
		'
		'lblProxyName
		'
		Me.lblProxyName.Enabled = False
		Me.lblProxyName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.lblProxyName.Location = New System.Drawing.Point(40, 48)
		Me.lblProxyName.Name = "lblProxyName"
		Me.lblProxyName.Size = New System.Drawing.Size(68, 16)
		Me.lblProxyName.TabIndex = 16
		Me.lblProxyName.Text = "Server Name:"
		'
		'lblURL
		'
		Me.lblURL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.lblURL.Location = New System.Drawing.Point(24, 292)
		Me.lblURL.Name = "lblURL"
		Me.lblURL.Size = New System.Drawing.Size(104, 16)
		Me.lblURL.TabIndex = 17
		Me.lblURL.Text = "Intercept URL:"
		Me.lblURL.Visible = False
		'
		'lblProxyPort
		'
		Me.lblProxyPort.Enabled = False
		Me.lblProxyPort.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.lblProxyPort.Location = New System.Drawing.Point(40, 72)
		Me.lblProxyPort.Name = "lblProxyPort"
		Me.lblProxyPort.Size = New System.Drawing.Size(68, 16)
		Me.lblProxyPort.TabIndex = 18
		Me.lblProxyPort.Text = "Port:"
		'
		'txtURL
		'
		Me.txtURL.Location = New System.Drawing.Point(132, 288)
		Me.txtURL.Name = "txtURL"
		Me.txtURL.Size = New System.Drawing.Size(372, 20)
		Me.txtURL.TabIndex = 19
		Me.txtURL.TabStop = False
		Me.txtURL.Text = ""
		Me.txtURL.Visible = False
		'
		'chkAdvanced
		'
		Me.chkAdvanced.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.chkAdvanced.Location = New System.Drawing.Point(408, 84)
		Me.chkAdvanced.Name = "chkAdvanced"
		Me.chkAdvanced.Size = New System.Drawing.Size(96, 24)
		Me.chkAdvanced.TabIndex = 20
		Me.chkAdvanced.Text = "Advanced >>"
		Me.chkAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'txtDateTime
		'
		Me.txtDateTime.Location = New System.Drawing.Point(88, 68)
		Me.txtDateTime.Name = "txtDateTime"
		Me.txtDateTime.ReadOnly = True
		Me.txtDateTime.Size = New System.Drawing.Size(172, 20)
		Me.txtDateTime.TabIndex = 22
		Me.txtDateTime.TabStop = False
		Me.txtDateTime.Text = ""
		'
		'lblDateStamp
		'
		Me.lblDateStamp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.lblDateStamp.Location = New System.Drawing.Point(24, 72)
		Me.lblDateStamp.Name = "lblDateStamp"
		Me.lblDateStamp.Size = New System.Drawing.Size(60, 16)
		Me.lblDateStamp.TabIndex = 21
		Me.lblDateStamp.Text = "Date/Time:"
		'
		'grpProxy
		'
		Me.grpProxy.Controls.Add(Me.txtProxyName)
		Me.grpProxy.Controls.Add(Me.txtProxyPort)
		Me.grpProxy.Controls.Add(Me.lblProxyName)
		Me.grpProxy.Controls.Add(Me.lblProxyPort)
		Me.grpProxy.Controls.Add(Me.chkProxy)
		Me.grpProxy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.grpProxy.Location = New System.Drawing.Point(20, 168)
		Me.grpProxy.Name = "grpProxy"
		Me.grpProxy.Size = New System.Drawing.Size(364, 108)
		Me.grpProxy.TabIndex = 23
		Me.grpProxy.TabStop = False
		Me.grpProxy.Text = "Proxy Server"
		Me.grpProxy.Visible = False
		'
		'txtTimeOut
		'
		Me.txtTimeOut.Location = New System.Drawing.Point(132, 312)
		Me.txtTimeOut.Name = "txtTimeOut"
		Me.txtTimeOut.Size = New System.Drawing.Size(40, 20)
		Me.txtTimeOut.TabIndex = 25
		Me.txtTimeOut.TabStop = False
		Me.txtTimeOut.Text = ""
		Me.txtTimeOut.Visible = False
		'
		'lblTimeOut
		'
		Me.lblTimeOut.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.lblTimeOut.Location = New System.Drawing.Point(24, 316)
		Me.lblTimeOut.Name = "lblTimeOut"
		Me.lblTimeOut.Size = New System.Drawing.Size(104, 16)
		Me.lblTimeOut.TabIndex = 24
		Me.lblTimeOut.Text = "Connection Timeout:"
		Me.lblTimeOut.Visible = False
		'
		'txtModifierId
		'
		Me.txtModifierId.Location = New System.Drawing.Point(348, 68)
		Me.txtModifierId.Name = "txtModifierId"
		Me.txtModifierId.ReadOnly = True
		Me.txtModifierId.Size = New System.Drawing.Size(40, 20)
		Me.txtModifierId.TabIndex = 27
		Me.txtModifierId.TabStop = False
		Me.txtModifierId.Text = ""
		'
		'lblModifierId
		'
		Me.lblModifierId.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.lblModifierId.Location = New System.Drawing.Point(284, 72)
		Me.lblModifierId.Name = "lblModifierId"
		Me.lblModifierId.Size = New System.Drawing.Size(60, 16)
		Me.lblModifierId.TabIndex = 26
		Me.lblModifierId.Text = "Modifier Id:"
		'
		'frmDDIntercept
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(522, 356)
		Me.Controls.Add(Me.txtModifierId)
		Me.Controls.Add(Me.lblModifierId)
		Me.Controls.Add(Me.txtTimeOut)
		Me.Controls.Add(Me.lblTimeOut)
		Me.Controls.Add(Me.grpProxy)
		Me.Controls.Add(Me.txtDateTime)
		Me.Controls.Add(Me.lblDateStamp)
		Me.Controls.Add(Me.chkAdvanced)
		Me.Controls.Add(Me.txtURL)
		Me.Controls.Add(Me.lblURL)
		Me.Controls.Add(Me.lblOriginator)
		Me.Controls.Add(Me.txtOriginator)
		Me.Controls.Add(Me.txtPassword)
		Me.Controls.Add(Me.txtUserName)
		Me.Controls.Add(Me.txtFile)
		Me.Controls.Add(Me.lblFile)
		Me.Controls.Add(Me.chkPassword)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.btnTransmit)
		Me.Controls.Add(Me.lblPassword)
		Me.Controls.Add(Me.lblUserName)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmDDIntercept"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " Transmit to Intercept"
		Me.grpProxy.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
