<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTX_Form1099_SetupRc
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.pnlCommon = New System.Windows.Forms.Panel
		Me.chkCorrected = New System.Windows.Forms.CheckBox
		Me.chkVoid = New System.Windows.Forms.CheckBox
		Me.txtRecipient = New System.Windows.Forms.TextBox
		Me.lblRecipient = New System.Windows.Forms.Label
		Me.btnHelp = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.pnlMISC = New System.Windows.Forms.Panel
		Me.txtMISC_Data = New System.Windows.Forms.TextBox
		Me.lblMISC_Data = New System.Windows.Forms.Label
		Me.chkMISC_DirectSales = New System.Windows.Forms.CheckBox
		Me.chkMISC_2ndTIN = New System.Windows.Forms.CheckBox
		Me.pnlDIV = New System.Windows.Forms.Panel
		Me.chkDIV_2ndTIN = New System.Windows.Forms.CheckBox
		Me.pnlINT = New System.Windows.Forms.Panel
		Me.txtINT_RTN = New System.Windows.Forms.TextBox
		Me.lblINT_RTN = New System.Windows.Forms.Label
		Me.chkINT_2ndTIN = New System.Windows.Forms.CheckBox
		Me.pnlR = New System.Windows.Forms.Panel
		Me.txtR_TotalContribution = New System.Windows.Forms.TextBox
		Me.lblR_TotalContribution = New System.Windows.Forms.Label
		Me.txtR_PercentOfTotal = New System.Windows.Forms.TextBox
		Me.lblR_PercentOfTotal = New System.Windows.Forms.Label
		Me.txtR_OtherPercent = New System.Windows.Forms.TextBox
		Me.lblR_OtherPercent = New System.Windows.Forms.Label
		Me.txtR_Other = New System.Windows.Forms.TextBox
		Me.lblR_Other = New System.Windows.Forms.Label
		Me.txtR_Appreciation = New System.Windows.Forms.TextBox
		Me.lblR_Appreciation = New System.Windows.Forms.Label
		Me.txtR_Contributions = New System.Windows.Forms.TextBox
		Me.lblR_Contributions = New System.Windows.Forms.Label
		Me.txtR_CapitalGain = New System.Windows.Forms.TextBox
		Me.lblR_CapitalGain = New System.Windows.Forms.Label
		Me.chkR_TotalDistribution = New System.Windows.Forms.CheckBox
		Me.chkR_TaxableNotDetermined = New System.Windows.Forms.CheckBox
		Me.pnlCommon.SuspendLayout()
		Me.pnlMISC.SuspendLayout()
		Me.pnlDIV.SuspendLayout()
		Me.pnlINT.SuspendLayout()
		Me.pnlR.SuspendLayout()
		Me.SuspendLayout()
		'
		'pnlCommon
		'
		Me.pnlCommon.Controls.Add(Me.chkCorrected)
		Me.pnlCommon.Controls.Add(Me.chkVoid)
		Me.pnlCommon.Location = New System.Drawing.Point(24, 52)
		Me.pnlCommon.Name = "pnlCommon"
		Me.pnlCommon.Size = New System.Drawing.Size(388, 44)
		Me.pnlCommon.TabIndex = 2
		'
		'chkCorrected
		'
		Me.chkCorrected.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkCorrected.Location = New System.Drawing.Point(132, 24)
		Me.chkCorrected.Name = "chkCorrected"
		Me.chkCorrected.Size = New System.Drawing.Size(212, 16)
		Me.chkCorrected.TabIndex = 1
		Me.chkCorrected.Text = "Check the  ''Corrected'' box."
		'
		'chkVoid
		'
		Me.chkVoid.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkVoid.Location = New System.Drawing.Point(132, 0)
		Me.chkVoid.Name = "chkVoid"
		Me.chkVoid.Size = New System.Drawing.Size(212, 16)
		Me.chkVoid.TabIndex = 0
		Me.chkVoid.Text = "Check the  ''Void'' box."
		'
		'txtRecipient
		'
		Me.txtRecipient.Location = New System.Drawing.Point(156, 20)
		Me.txtRecipient.Name = "txtRecipient"
		Me.txtRecipient.ReadOnly = True
		Me.txtRecipient.Size = New System.Drawing.Size(224, 20)
		Me.txtRecipient.TabIndex = 1
		Me.txtRecipient.TabStop = False
		Me.txtRecipient.Text = ""
		'
		'lblRecipient
		'
		Me.lblRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblRecipient.Location = New System.Drawing.Point(28, 24)
		Me.lblRecipient.Name = "lblRecipient"
		Me.lblRecipient.Size = New System.Drawing.Size(124, 16)
		Me.lblRecipient.TabIndex = 0
		Me.lblRecipient.Text = "Recipient:"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(432, 84)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 9
		Me.btnHelp.Text = "Help"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(432, 52)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 8
		Me.btnCancel.Text = "Cancel"
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(432, 20)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 7
		Me.btnOK.Text = "OK"
		'
		'pnlMISC
		'
		Me.pnlMISC.Controls.Add(Me.txtMISC_Data)
		Me.pnlMISC.Controls.Add(Me.lblMISC_Data)
		Me.pnlMISC.Controls.Add(Me.chkMISC_DirectSales)
		Me.pnlMISC.Controls.Add(Me.chkMISC_2ndTIN)
		Me.pnlMISC.Location = New System.Drawing.Point(24, 96)
		Me.pnlMISC.Name = "pnlMISC"
		Me.pnlMISC.Size = New System.Drawing.Size(388, 84)
		Me.pnlMISC.TabIndex = 3
		Me.pnlMISC.Visible = False
		'
		'txtMISC_Data
		'
		Me.txtMISC_Data.Location = New System.Drawing.Point(132, 52)
		Me.txtMISC_Data.MaxLength = 30
		Me.txtMISC_Data.Name = "txtMISC_Data"
		Me.txtMISC_Data.Size = New System.Drawing.Size(228, 20)
		Me.txtMISC_Data.TabIndex = 3
		Me.txtMISC_Data.Text = ""
		Me.txtMISC_Data.Visible = False
		'
		'lblMISC_Data
		'
		Me.lblMISC_Data.Location = New System.Drawing.Point(4, 56)
		Me.lblMISC_Data.Name = "lblMISC_Data"
		Me.lblMISC_Data.Size = New System.Drawing.Size(120, 16)
		Me.lblMISC_Data.TabIndex = 2
		Me.lblMISC_Data.Text = "Box 15 Data:"
		Me.lblMISC_Data.Visible = False
		'
		'chkMISC_DirectSales
		'
		Me.chkMISC_DirectSales.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkMISC_DirectSales.Location = New System.Drawing.Point(132, 28)
		Me.chkMISC_DirectSales.Name = "chkMISC_DirectSales"
		Me.chkMISC_DirectSales.Size = New System.Drawing.Size(236, 16)
		Me.chkMISC_DirectSales.TabIndex = 1
		Me.chkMISC_DirectSales.Text = "Check box 9: Direct sales over $5,000."
		'
		'chkMISC_2ndTIN
		'
		Me.chkMISC_2ndTIN.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkMISC_2ndTIN.Location = New System.Drawing.Point(132, 4)
		Me.chkMISC_2ndTIN.Name = "chkMISC_2ndTIN"
		Me.chkMISC_2ndTIN.Size = New System.Drawing.Size(236, 16)
		Me.chkMISC_2ndTIN.TabIndex = 0
		Me.chkMISC_2ndTIN.Text = "Check the  ''2nd TIN Not.'' box."
		'
		'pnlDIV
		'
		Me.pnlDIV.Controls.Add(Me.chkDIV_2ndTIN)
		Me.pnlDIV.Location = New System.Drawing.Point(24, 188)
		Me.pnlDIV.Name = "pnlDIV"
		Me.pnlDIV.Size = New System.Drawing.Size(388, 32)
		Me.pnlDIV.TabIndex = 4
		Me.pnlDIV.Visible = False
		'
		'chkDIV_2ndTIN
		'
		Me.chkDIV_2ndTIN.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkDIV_2ndTIN.Location = New System.Drawing.Point(132, 4)
		Me.chkDIV_2ndTIN.Name = "chkDIV_2ndTIN"
		Me.chkDIV_2ndTIN.Size = New System.Drawing.Size(188, 16)
		Me.chkDIV_2ndTIN.TabIndex = 0
		Me.chkDIV_2ndTIN.Text = "Check the  ''2nd TIN Not.'' box."
		'
		'pnlINT
		'
		Me.pnlINT.Controls.Add(Me.txtINT_RTN)
		Me.pnlINT.Controls.Add(Me.lblINT_RTN)
		Me.pnlINT.Controls.Add(Me.chkINT_2ndTIN)
		Me.pnlINT.Location = New System.Drawing.Point(24, 232)
		Me.pnlINT.Name = "pnlINT"
		Me.pnlINT.Size = New System.Drawing.Size(388, 52)
		Me.pnlINT.TabIndex = 5
		Me.pnlINT.Visible = False
		'
		'txtINT_RTN
		'
		Me.txtINT_RTN.Location = New System.Drawing.Point(132, 28)
		Me.txtINT_RTN.MaxLength = 15
		Me.txtINT_RTN.Name = "txtINT_RTN"
		Me.txtINT_RTN.Size = New System.Drawing.Size(108, 20)
		Me.txtINT_RTN.TabIndex = 2
		Me.txtINT_RTN.Text = ""
		'
		'lblINT_RTN
		'
		Me.lblINT_RTN.Location = New System.Drawing.Point(4, 32)
		Me.lblINT_RTN.Name = "lblINT_RTN"
		Me.lblINT_RTN.Size = New System.Drawing.Size(124, 16)
		Me.lblINT_RTN.TabIndex = 1
		Me.lblINT_RTN.Text = "Payer's RTN:"
		'
		'chkINT_2ndTIN
		'
		Me.chkINT_2ndTIN.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkINT_2ndTIN.Location = New System.Drawing.Point(132, 4)
		Me.chkINT_2ndTIN.Name = "chkINT_2ndTIN"
		Me.chkINT_2ndTIN.Size = New System.Drawing.Size(260, 16)
		Me.chkINT_2ndTIN.TabIndex = 0
		Me.chkINT_2ndTIN.Text = "Check the  ''2nd TIN Not.'' box."
		'
		'pnlR
		'
		Me.pnlR.Controls.Add(Me.txtR_TotalContribution)
		Me.pnlR.Controls.Add(Me.lblR_TotalContribution)
		Me.pnlR.Controls.Add(Me.txtR_PercentOfTotal)
		Me.pnlR.Controls.Add(Me.lblR_PercentOfTotal)
		Me.pnlR.Controls.Add(Me.txtR_OtherPercent)
		Me.pnlR.Controls.Add(Me.lblR_OtherPercent)
		Me.pnlR.Controls.Add(Me.txtR_Other)
		Me.pnlR.Controls.Add(Me.lblR_Other)
		Me.pnlR.Controls.Add(Me.txtR_Appreciation)
		Me.pnlR.Controls.Add(Me.lblR_Appreciation)
		Me.pnlR.Controls.Add(Me.txtR_Contributions)
		Me.pnlR.Controls.Add(Me.lblR_Contributions)
		Me.pnlR.Controls.Add(Me.txtR_CapitalGain)
		Me.pnlR.Controls.Add(Me.lblR_CapitalGain)
		Me.pnlR.Controls.Add(Me.chkR_TotalDistribution)
		Me.pnlR.Controls.Add(Me.chkR_TaxableNotDetermined)
		Me.pnlR.Location = New System.Drawing.Point(24, 292)
		Me.pnlR.Name = "pnlR"
		Me.pnlR.Size = New System.Drawing.Size(388, 200)
		Me.pnlR.TabIndex = 6
		'
		'txtR_TotalContribution
		'
		Me.txtR_TotalContribution.Location = New System.Drawing.Point(132, 172)
		Me.txtR_TotalContribution.MaxLength = 15
		Me.txtR_TotalContribution.Name = "txtR_TotalContribution"
		Me.txtR_TotalContribution.Size = New System.Drawing.Size(108, 20)
		Me.txtR_TotalContribution.TabIndex = 15
		Me.txtR_TotalContribution.Text = ""
		'
		'lblR_TotalContribution
		'
		Me.lblR_TotalContribution.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblR_TotalContribution.Location = New System.Drawing.Point(4, 176)
		Me.lblR_TotalContribution.Name = "lblR_TotalContribution"
		Me.lblR_TotalContribution.Size = New System.Drawing.Size(128, 16)
		Me.lblR_TotalContribution.TabIndex = 14
		Me.lblR_TotalContribution.Text = "Box 9b: Total Contribution:"
		'
		'txtR_PercentOfTotal
		'
		Me.txtR_PercentOfTotal.Location = New System.Drawing.Point(132, 148)
		Me.txtR_PercentOfTotal.MaxLength = 15
		Me.txtR_PercentOfTotal.Name = "txtR_PercentOfTotal"
		Me.txtR_PercentOfTotal.Size = New System.Drawing.Size(108, 20)
		Me.txtR_PercentOfTotal.TabIndex = 13
		Me.txtR_PercentOfTotal.Text = ""
		'
		'lblR_PercentOfTotal
		'
		Me.lblR_PercentOfTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblR_PercentOfTotal.Location = New System.Drawing.Point(4, 152)
		Me.lblR_PercentOfTotal.Name = "lblR_PercentOfTotal"
		Me.lblR_PercentOfTotal.Size = New System.Drawing.Size(124, 16)
		Me.lblR_PercentOfTotal.TabIndex = 12
		Me.lblR_PercentOfTotal.Text = "Box 9a: Your Percentage:"
		'
		'txtR_OtherPercent
		'
		Me.txtR_OtherPercent.Location = New System.Drawing.Point(300, 124)
		Me.txtR_OtherPercent.MaxLength = 15
		Me.txtR_OtherPercent.Name = "txtR_OtherPercent"
		Me.txtR_OtherPercent.Size = New System.Drawing.Size(52, 20)
		Me.txtR_OtherPercent.TabIndex = 11
		Me.txtR_OtherPercent.Text = ""
		'
		'lblR_OtherPercent
		'
		Me.lblR_OtherPercent.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblR_OtherPercent.Location = New System.Drawing.Point(252, 128)
		Me.lblR_OtherPercent.Name = "lblR_OtherPercent"
		Me.lblR_OtherPercent.Size = New System.Drawing.Size(44, 16)
		Me.lblR_OtherPercent.TabIndex = 10
		Me.lblR_OtherPercent.Text = "Percent:"
		'
		'txtR_Other
		'
		Me.txtR_Other.Location = New System.Drawing.Point(132, 124)
		Me.txtR_Other.MaxLength = 15
		Me.txtR_Other.Name = "txtR_Other"
		Me.txtR_Other.Size = New System.Drawing.Size(108, 20)
		Me.txtR_Other.TabIndex = 9
		Me.txtR_Other.Text = ""
		'
		'lblR_Other
		'
		Me.lblR_Other.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblR_Other.Location = New System.Drawing.Point(4, 128)
		Me.lblR_Other.Name = "lblR_Other"
		Me.lblR_Other.Size = New System.Drawing.Size(124, 16)
		Me.lblR_Other.TabIndex = 8
		Me.lblR_Other.Text = "Box 8: Other:"
		'
		'txtR_Appreciation
		'
		Me.txtR_Appreciation.Location = New System.Drawing.Point(132, 100)
		Me.txtR_Appreciation.MaxLength = 15
		Me.txtR_Appreciation.Name = "txtR_Appreciation"
		Me.txtR_Appreciation.Size = New System.Drawing.Size(108, 20)
		Me.txtR_Appreciation.TabIndex = 7
		Me.txtR_Appreciation.Text = ""
		'
		'lblR_Appreciation
		'
		Me.lblR_Appreciation.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblR_Appreciation.Location = New System.Drawing.Point(4, 104)
		Me.lblR_Appreciation.Name = "lblR_Appreciation"
		Me.lblR_Appreciation.Size = New System.Drawing.Size(124, 16)
		Me.lblR_Appreciation.TabIndex = 6
		Me.lblR_Appreciation.Text = "Box 6: Appreciation:"
		'
		'txtR_Contributions
		'
		Me.txtR_Contributions.Location = New System.Drawing.Point(132, 76)
		Me.txtR_Contributions.MaxLength = 15
		Me.txtR_Contributions.Name = "txtR_Contributions"
		Me.txtR_Contributions.Size = New System.Drawing.Size(108, 20)
		Me.txtR_Contributions.TabIndex = 5
		Me.txtR_Contributions.Text = ""
		'
		'lblR_Contributions
		'
		Me.lblR_Contributions.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblR_Contributions.Location = New System.Drawing.Point(4, 80)
		Me.lblR_Contributions.Name = "lblR_Contributions"
		Me.lblR_Contributions.Size = New System.Drawing.Size(124, 16)
		Me.lblR_Contributions.TabIndex = 4
		Me.lblR_Contributions.Text = "Box 5: Contributions:"
		'
		'txtR_CapitalGain
		'
		Me.txtR_CapitalGain.Location = New System.Drawing.Point(132, 52)
		Me.txtR_CapitalGain.MaxLength = 15
		Me.txtR_CapitalGain.Name = "txtR_CapitalGain"
		Me.txtR_CapitalGain.Size = New System.Drawing.Size(108, 20)
		Me.txtR_CapitalGain.TabIndex = 3
		Me.txtR_CapitalGain.Text = ""
		'
		'lblR_CapitalGain
		'
		Me.lblR_CapitalGain.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblR_CapitalGain.Location = New System.Drawing.Point(4, 56)
		Me.lblR_CapitalGain.Name = "lblR_CapitalGain"
		Me.lblR_CapitalGain.Size = New System.Drawing.Size(124, 16)
		Me.lblR_CapitalGain.TabIndex = 2
		Me.lblR_CapitalGain.Text = "Box 3: Capital Gain:"
		'
		'chkR_TotalDistribution
		'
		Me.chkR_TotalDistribution.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkR_TotalDistribution.Location = New System.Drawing.Point(132, 28)
		Me.chkR_TotalDistribution.Name = "chkR_TotalDistribution"
		Me.chkR_TotalDistribution.Size = New System.Drawing.Size(252, 16)
		Me.chkR_TotalDistribution.TabIndex = 1
		Me.chkR_TotalDistribution.Text = "Check Box 2a: ''Total distribution''"
		'
		'chkR_TaxableNotDetermined
		'
		Me.chkR_TaxableNotDetermined.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkR_TaxableNotDetermined.Location = New System.Drawing.Point(132, 4)
		Me.chkR_TaxableNotDetermined.Name = "chkR_TaxableNotDetermined"
		Me.chkR_TaxableNotDetermined.Size = New System.Drawing.Size(252, 16)
		Me.chkR_TaxableNotDetermined.TabIndex = 0
		Me.chkR_TaxableNotDetermined.Text = "Check Box 2a: ''Taxable amount not determined''"
		'
		'frmRpTX_Form1099_SetupRc
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(546, 516)
		Me.Controls.Add(Me.pnlR)
		Me.Controls.Add(Me.pnlINT)
		Me.Controls.Add(Me.pnlDIV)
		Me.Controls.Add(Me.pnlMISC)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.txtRecipient)
		Me.Controls.Add(Me.lblRecipient)
		Me.Controls.Add(Me.pnlCommon)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRpTX_Form1099_SetupRc"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.pnlCommon.ResumeLayout(False)
		Me.pnlMISC.ResumeLayout(False)
		Me.pnlDIV.ResumeLayout(False)
		Me.pnlINT.ResumeLayout(False)
		Me.pnlR.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents chkVoid As System.Windows.Forms.CheckBox
	Friend WithEvents chkMISC_DirectSales As System.Windows.Forms.CheckBox
	Friend WithEvents pnlCommon As System.Windows.Forms.Panel
	Friend WithEvents chkMISC_2ndTIN As System.Windows.Forms.CheckBox
	Friend WithEvents lblR_OtherPercent As System.Windows.Forms.Label
	Friend WithEvents chkDIV_2ndTIN As System.Windows.Forms.CheckBox
	Friend WithEvents chkINT_2ndTIN As System.Windows.Forms.CheckBox
	Friend WithEvents txtINT_RTN As System.Windows.Forms.TextBox
	Friend WithEvents lblR_Other As System.Windows.Forms.Label
	Friend WithEvents lblMISC_Data As System.Windows.Forms.Label
	Friend WithEvents txtMISC_Data As System.Windows.Forms.TextBox
	Friend WithEvents chkR_TaxableNotDetermined As System.Windows.Forms.CheckBox
	Friend WithEvents chkR_TotalDistribution As System.Windows.Forms.CheckBox
	Friend WithEvents lblR_CapitalGain As System.Windows.Forms.Label
	Friend WithEvents txtR_CapitalGain As System.Windows.Forms.TextBox
	Friend WithEvents lblR_PercentOfTotal As System.Windows.Forms.Label
	Friend WithEvents txtR_Contributions As System.Windows.Forms.TextBox
	Friend WithEvents lblR_Appreciation As System.Windows.Forms.Label
	Friend WithEvents lblR_Contributions As System.Windows.Forms.Label
	Friend WithEvents txtR_Appreciation As System.Windows.Forms.TextBox
	Friend WithEvents lblR_TotalContribution As System.Windows.Forms.Label
	Friend WithEvents txtR_Other As System.Windows.Forms.TextBox
	Friend WithEvents txtR_OtherPercent As System.Windows.Forms.TextBox
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents txtR_PercentOfTotal As System.Windows.Forms.TextBox
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents txtR_TotalContribution As System.Windows.Forms.TextBox
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents txtRecipient As System.Windows.Forms.TextBox
	Friend WithEvents lblRecipient As System.Windows.Forms.Label
	Friend WithEvents pnlMISC As System.Windows.Forms.Panel
	Friend WithEvents lblINT_RTN As System.Windows.Forms.Label
	Friend WithEvents pnlR As System.Windows.Forms.Panel
	Friend WithEvents pnlDIV As System.Windows.Forms.Panel
	Friend WithEvents pnlINT As System.Windows.Forms.Panel
	Friend WithEvents chkCorrected As System.Windows.Forms.CheckBox
End Class
