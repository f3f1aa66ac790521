<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoModStateAdditional
#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnHelp = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.pnlTX = New System.Windows.Forms.Panel
		Me.txtTX_NAICSCode = New System.Windows.Forms.TextBox
		Me.lblTX_NAICSCode = New System.Windows.Forms.Label
		Me.lblCA_Header = New System.Windows.Forms.Label
		Me.txtTX_MostEmployees = New System.Windows.Forms.TextBox
		Me.lblTX_MostEmployees = New System.Windows.Forms.Label
		Me.txtTX_CountyCode = New System.Windows.Forms.TextBox
		Me.lblTX_CountyCode = New System.Windows.Forms.Label
		Me.pnlCA = New System.Windows.Forms.Panel
		Me.txtCA_Branch = New System.Windows.Forms.TextBox
		Me.lblCA_Branch = New System.Windows.Forms.Label
		Me.cboCA_WageCode = New System.Windows.Forms.ComboBox
		Me.lblCA_WagePlan = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.pnlNJ = New System.Windows.Forms.Panel
		Me.txtNJ_Syn = New System.Windows.Forms.TextBox
		Me.lblNJ_Syn = New System.Windows.Forms.Label
		Me.lblNJ_Header = New System.Windows.Forms.Label
		Me.pnlSC = New System.Windows.Forms.Panel
		Me.dtpSC_Accomplish = New RenbeTix.Controls.DatePicker
		Me.lblSC_Accomplish = New System.Windows.Forms.Label
		Me.dtpSC_Establish = New RenbeTix.Controls.DatePicker
		Me.lblSC_Establish = New System.Windows.Forms.Label
		Me.lblSC_Header = New System.Windows.Forms.Label
		Me.pnlOH = New System.Windows.Forms.Panel
		Me.txtOH_Unit = New System.Windows.Forms.TextBox
		Me.lblOH_Unit = New System.Windows.Forms.Label
		Me.lblOH_Header = New System.Windows.Forms.Label
		Me.pnlIL = New System.Windows.Forms.Panel
		Me.txtIL_Plant = New System.Windows.Forms.TextBox
		Me.lblIL_Plant = New System.Windows.Forms.Label
		Me.lblIL_Header = New System.Windows.Forms.Label
		Me.tbs = New System.Windows.Forms.TabControl
		Me.tabCA = New System.Windows.Forms.TabPage
		Me.tabIL = New System.Windows.Forms.TabPage
		Me.tabNJ = New System.Windows.Forms.TabPage
		Me.tabOH = New System.Windows.Forms.TabPage
		Me.tabSC = New System.Windows.Forms.TabPage
		Me.tabTX = New System.Windows.Forms.TabPage
		Me.tabLA = New System.Windows.Forms.TabPage
		Me.pnlLA = New System.Windows.Forms.Panel
		Me.lblLA_Header = New System.Windows.Forms.Label
		Me.chkLA_Electric = New System.Windows.Forms.CheckBox
		Me.pnlTX.SuspendLayout()
		Me.pnlCA.SuspendLayout()
		Me.pnlNJ.SuspendLayout()
		Me.pnlSC.SuspendLayout()
		Me.pnlOH.SuspendLayout()
		Me.pnlIL.SuspendLayout()
		Me.tbs.SuspendLayout()
		Me.tabCA.SuspendLayout()
		Me.tabIL.SuspendLayout()
		Me.tabNJ.SuspendLayout()
		Me.tabOH.SuspendLayout()
		Me.tabSC.SuspendLayout()
		Me.tabTX.SuspendLayout()
		Me.tabLA.SuspendLayout()
		Me.pnlLA.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnHelp
		'
		Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(288, 200)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 3
		Me.btnHelp.Text = "Help"
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(184, 200)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 2
		Me.btnCancel.Text = "Cancel"
		'
		'btnOK
		'
		Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(80, 200)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 1
		Me.btnOK.Text = "OK"
		'
		'pnlTX
		'
		Me.pnlTX.Controls.Add(Me.txtTX_NAICSCode)
		Me.pnlTX.Controls.Add(Me.lblTX_NAICSCode)
		Me.pnlTX.Controls.Add(Me.lblCA_Header)
		Me.pnlTX.Controls.Add(Me.txtTX_MostEmployees)
		Me.pnlTX.Controls.Add(Me.lblTX_MostEmployees)
		Me.pnlTX.Controls.Add(Me.txtTX_CountyCode)
		Me.pnlTX.Controls.Add(Me.lblTX_CountyCode)
		Me.pnlTX.Location = New System.Drawing.Point(8, 8)
		Me.pnlTX.Name = "pnlTX"
		Me.pnlTX.Size = New System.Drawing.Size(344, 128)
		Me.pnlTX.TabIndex = 0
		Me.pnlTX.Visible = False
		'
		'txtTX_NAICSCode
		'
		Me.txtTX_NAICSCode.Location = New System.Drawing.Point(216, 100)
		Me.txtTX_NAICSCode.Name = "txtTX_NAICSCode"
		Me.txtTX_NAICSCode.Size = New System.Drawing.Size(56, 20)
		Me.txtTX_NAICSCode.TabIndex = 6
		Me.txtTX_NAICSCode.Text = ""
		'
		'lblTX_NAICSCode
		'
		Me.lblTX_NAICSCode.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblTX_NAICSCode.Location = New System.Drawing.Point(72, 104)
		Me.lblTX_NAICSCode.Name = "lblTX_NAICSCode"
		Me.lblTX_NAICSCode.Size = New System.Drawing.Size(140, 16)
		Me.lblTX_NAICSCode.TabIndex = 5
		Me.lblTX_NAICSCode.Text = "NAICS Code:"
		'
		'lblCA_Header
		'
		Me.lblCA_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblCA_Header.Location = New System.Drawing.Point(20, 16)
		Me.lblCA_Header.Name = "lblCA_Header"
		Me.lblCA_Header.Size = New System.Drawing.Size(308, 20)
		Me.lblCA_Header.TabIndex = 0
		Me.lblCA_Header.Text = "Data Required for the Texas C3/C4 Employer's Quarterly Report"
		'
		'txtTX_MostEmployees
		'
		Me.txtTX_MostEmployees.Location = New System.Drawing.Point(216, 72)
		Me.txtTX_MostEmployees.Name = "txtTX_MostEmployees"
		Me.txtTX_MostEmployees.Size = New System.Drawing.Size(56, 20)
		Me.txtTX_MostEmployees.TabIndex = 4
		Me.txtTX_MostEmployees.Text = ""
		'
		'lblTX_MostEmployees
		'
		Me.lblTX_MostEmployees.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblTX_MostEmployees.Location = New System.Drawing.Point(72, 76)
		Me.lblTX_MostEmployees.Name = "lblTX_MostEmployees"
		Me.lblTX_MostEmployees.Size = New System.Drawing.Size(140, 16)
		Me.lblTX_MostEmployees.TabIndex = 3
		Me.lblTX_MostEmployees.Text = "County with Most Employees:"
		'
		'txtTX_CountyCode
		'
		Me.txtTX_CountyCode.Location = New System.Drawing.Point(216, 44)
		Me.txtTX_CountyCode.Name = "txtTX_CountyCode"
		Me.txtTX_CountyCode.Size = New System.Drawing.Size(56, 20)
		Me.txtTX_CountyCode.TabIndex = 2
		Me.txtTX_CountyCode.Text = ""
		'
		'lblTX_CountyCode
		'
		Me.lblTX_CountyCode.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblTX_CountyCode.Location = New System.Drawing.Point(72, 48)
		Me.lblTX_CountyCode.Name = "lblTX_CountyCode"
		Me.lblTX_CountyCode.Size = New System.Drawing.Size(140, 16)
		Me.lblTX_CountyCode.TabIndex = 1
		Me.lblTX_CountyCode.Text = "County Code:"
		'
		'pnlCA
		'
		Me.pnlCA.Controls.Add(Me.txtCA_Branch)
		Me.pnlCA.Controls.Add(Me.lblCA_Branch)
		Me.pnlCA.Controls.Add(Me.cboCA_WageCode)
		Me.pnlCA.Controls.Add(Me.lblCA_WagePlan)
		Me.pnlCA.Controls.Add(Me.Label1)
		Me.pnlCA.Location = New System.Drawing.Point(8, 8)
		Me.pnlCA.Name = "pnlCA"
		Me.pnlCA.Size = New System.Drawing.Size(344, 128)
		Me.pnlCA.TabIndex = 0
		Me.pnlCA.Visible = False
		'
		'txtCA_Branch
		'
		Me.txtCA_Branch.Location = New System.Drawing.Point(84, 84)
		Me.txtCA_Branch.MaxLength = 3
		Me.txtCA_Branch.Name = "txtCA_Branch"
		Me.txtCA_Branch.Size = New System.Drawing.Size(56, 20)
		Me.txtCA_Branch.TabIndex = 4
		Me.txtCA_Branch.Text = ""
		'
		'lblCA_Branch
		'
		Me.lblCA_Branch.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblCA_Branch.Location = New System.Drawing.Point(20, 88)
		Me.lblCA_Branch.Name = "lblCA_Branch"
		Me.lblCA_Branch.Size = New System.Drawing.Size(60, 16)
		Me.lblCA_Branch.TabIndex = 3
		Me.lblCA_Branch.Text = "Branch:"
		'
		'cboCA_WageCode
		'
		Me.cboCA_WageCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCA_WageCode.Location = New System.Drawing.Point(84, 56)
		Me.cboCA_WageCode.Name = "cboCA_WageCode"
		Me.cboCA_WageCode.Size = New System.Drawing.Size(244, 21)
		Me.cboCA_WageCode.TabIndex = 2
		'
		'lblCA_WagePlan
		'
		Me.lblCA_WagePlan.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblCA_WagePlan.Location = New System.Drawing.Point(20, 60)
		Me.lblCA_WagePlan.Name = "lblCA_WagePlan"
		Me.lblCA_WagePlan.Size = New System.Drawing.Size(60, 16)
		Me.lblCA_WagePlan.TabIndex = 1
		Me.lblCA_WagePlan.Text = "Wage Plan:"
		'
		'Label1
		'
		Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label1.Location = New System.Drawing.Point(20, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(320, 32)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Data Required for the California DE-6, Quarterly Wage and Withholding Repo" & _
		"rt, when filing via magnetic media."
		'
		'pnlNJ
		'
		Me.pnlNJ.Controls.Add(Me.txtNJ_Syn)
		Me.pnlNJ.Controls.Add(Me.lblNJ_Syn)
		Me.pnlNJ.Controls.Add(Me.lblNJ_Header)
		Me.pnlNJ.Location = New System.Drawing.Point(8, 8)
		Me.pnlNJ.Name = "pnlNJ"
		Me.pnlNJ.Size = New System.Drawing.Size(344, 128)
		Me.pnlNJ.TabIndex = 0
		Me.pnlNJ.Visible = False
		'
		'txtNJ_Syn
		'
		Me.txtNJ_Syn.Location = New System.Drawing.Point(212, 44)
		Me.txtNJ_Syn.MaxLength = 6
		Me.txtNJ_Syn.Name = "txtNJ_Syn"
		Me.txtNJ_Syn.Size = New System.Drawing.Size(56, 20)
		Me.txtNJ_Syn.TabIndex = 2
		Me.txtNJ_Syn.Text = ""
		'
		'lblNJ_Syn
		'
		Me.lblNJ_Syn.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblNJ_Syn.Location = New System.Drawing.Point(68, 48)
		Me.lblNJ_Syn.Name = "lblNJ_Syn"
		Me.lblNJ_Syn.Size = New System.Drawing.Size(140, 16)
		Me.lblNJ_Syn.TabIndex = 1
		Me.lblNJ_Syn.Text = "Multi-Site Identification:"
		'
		'lblNJ_Header
		'
		Me.lblNJ_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblNJ_Header.Location = New System.Drawing.Point(20, 16)
		Me.lblNJ_Header.Name = "lblNJ_Header"
		Me.lblNJ_Header.Size = New System.Drawing.Size(244, 16)
		Me.lblNJ_Header.TabIndex = 0
		Me.lblNJ_Header.Text = "Data required for New Jersey Form WR-30."
		'
		'pnlSC
		'
		Me.pnlSC.Controls.Add(Me.dtpSC_Accomplish)
		Me.pnlSC.Controls.Add(Me.lblSC_Accomplish)
		Me.pnlSC.Controls.Add(Me.dtpSC_Establish)
		Me.pnlSC.Controls.Add(Me.lblSC_Establish)
		Me.pnlSC.Controls.Add(Me.lblSC_Header)
		Me.pnlSC.Location = New System.Drawing.Point(8, 8)
		Me.pnlSC.Name = "pnlSC"
		Me.pnlSC.Size = New System.Drawing.Size(344, 128)
		Me.pnlSC.TabIndex = 0
		Me.pnlSC.Visible = False
		'
		'dtpSC_Accomplish
		'
		Me.dtpSC_Accomplish.Location = New System.Drawing.Point(168, 74)
		Me.dtpSC_Accomplish.Name = "dtpSC_Accomplish"
		Me.dtpSC_Accomplish.Size = New System.Drawing.Size(116, 20)
		Me.dtpSC_Accomplish.TabIndex = 4
		Me.dtpSC_Accomplish.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
		'
		'lblSC_Accomplish
		'
		Me.lblSC_Accomplish.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblSC_Accomplish.Location = New System.Drawing.Point(36, 78)
		Me.lblSC_Accomplish.Name = "lblSC_Accomplish"
		Me.lblSC_Accomplish.Size = New System.Drawing.Size(128, 16)
		Me.lblSC_Accomplish.TabIndex = 3
		Me.lblSC_Accomplish.Text = "Liability Accomplish Date:"
		'
		'dtpSC_Establish
		'
		Me.dtpSC_Establish.Location = New System.Drawing.Point(168, 44)
		Me.dtpSC_Establish.Name = "dtpSC_Establish"
		Me.dtpSC_Establish.Size = New System.Drawing.Size(116, 20)
		Me.dtpSC_Establish.TabIndex = 2
		Me.dtpSC_Establish.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
		'
		'lblSC_Establish
		'
		Me.lblSC_Establish.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblSC_Establish.Location = New System.Drawing.Point(36, 48)
		Me.lblSC_Establish.Name = "lblSC_Establish"
		Me.lblSC_Establish.Size = New System.Drawing.Size(128, 16)
		Me.lblSC_Establish.TabIndex = 1
		Me.lblSC_Establish.Text = "Liability Establish Date:"
		'
		'lblSC_Header
		'
		Me.lblSC_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblSC_Header.Location = New System.Drawing.Point(20, 16)
		Me.lblSC_Header.Name = "lblSC_Header"
		Me.lblSC_Header.Size = New System.Drawing.Size(244, 16)
		Me.lblSC_Header.TabIndex = 0
		Me.lblSC_Header.Text = "Data required for South Carolina Form UCE-120"
		'
		'pnlOH
		'
		Me.pnlOH.Controls.Add(Me.txtOH_Unit)
		Me.pnlOH.Controls.Add(Me.lblOH_Unit)
		Me.pnlOH.Controls.Add(Me.lblOH_Header)
		Me.pnlOH.Location = New System.Drawing.Point(8, 8)
		Me.pnlOH.Name = "pnlOH"
		Me.pnlOH.Size = New System.Drawing.Size(344, 128)
		Me.pnlOH.TabIndex = 0
		Me.pnlOH.Visible = False
		'
		'txtOH_Unit
		'
		Me.txtOH_Unit.Location = New System.Drawing.Point(112, 44)
		Me.txtOH_Unit.MaxLength = 3
		Me.txtOH_Unit.Name = "txtOH_Unit"
		Me.txtOH_Unit.Size = New System.Drawing.Size(56, 20)
		Me.txtOH_Unit.TabIndex = 2
		Me.txtOH_Unit.Text = ""
		'
		'lblOH_Unit
		'
		Me.lblOH_Unit.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblOH_Unit.Location = New System.Drawing.Point(52, 48)
		Me.lblOH_Unit.Name = "lblOH_Unit"
		Me.lblOH_Unit.Size = New System.Drawing.Size(56, 16)
		Me.lblOH_Unit.TabIndex = 1
		Me.lblOH_Unit.Text = "Unit/Plant:"
		'
		'lblOH_Header
		'
		Me.lblOH_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblOH_Header.Location = New System.Drawing.Point(20, 16)
		Me.lblOH_Header.Name = "lblOH_Header"
		Me.lblOH_Header.Size = New System.Drawing.Size(312, 16)
		Me.lblOH_Header.TabIndex = 0
		Me.lblOH_Header.Text = "Data required for Ohio JFS-66113 Mag Media Processing."
		'
		'pnlIL
		'
		Me.pnlIL.Controls.Add(Me.txtIL_Plant)
		Me.pnlIL.Controls.Add(Me.lblIL_Plant)
		Me.pnlIL.Controls.Add(Me.lblIL_Header)
		Me.pnlIL.Location = New System.Drawing.Point(8, 8)
		Me.pnlIL.Name = "pnlIL"
		Me.pnlIL.Size = New System.Drawing.Size(344, 128)
		Me.pnlIL.TabIndex = 0
		Me.pnlIL.Visible = False
		'
		'txtIL_Plant
		'
		Me.txtIL_Plant.Location = New System.Drawing.Point(112, 44)
		Me.txtIL_Plant.MaxLength = 3
		Me.txtIL_Plant.Name = "txtIL_Plant"
		Me.txtIL_Plant.Size = New System.Drawing.Size(56, 20)
		Me.txtIL_Plant.TabIndex = 2
		Me.txtIL_Plant.Text = ""
		'
		'lblIL_Plant
		'
		Me.lblIL_Plant.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblIL_Plant.Location = New System.Drawing.Point(52, 48)
		Me.lblIL_Plant.Name = "lblIL_Plant"
		Me.lblIL_Plant.Size = New System.Drawing.Size(56, 16)
		Me.lblIL_Plant.TabIndex = 1
		Me.lblIL_Plant.Text = "Plant Code:"
		'
		'lblIL_Header
		'
		Me.lblIL_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblIL_Header.Location = New System.Drawing.Point(20, 16)
		Me.lblIL_Header.Name = "lblIL_Header"
		Me.lblIL_Header.Size = New System.Drawing.Size(312, 16)
		Me.lblIL_Header.TabIndex = 0
		Me.lblIL_Header.Text = "Data required for Illinois UI-3/40A and Mag Media Processing."
		'
		'tbs
		'
		Me.tbs.Controls.Add(Me.tabCA)
		Me.tbs.Controls.Add(Me.tabIL)
		Me.tbs.Controls.Add(Me.tabLA)
		Me.tbs.Controls.Add(Me.tabNJ)
		Me.tbs.Controls.Add(Me.tabOH)
		Me.tbs.Controls.Add(Me.tabSC)
		Me.tbs.Controls.Add(Me.tabTX)
		Me.tbs.Location = New System.Drawing.Point(16, 16)
		Me.tbs.Name = "tbs"
		Me.tbs.SelectedIndex = 0
		Me.tbs.Size = New System.Drawing.Size(368, 168)
		Me.tbs.TabIndex = 0
		Me.tbs.Visible = False
		'
		'tabCA
		'
		Me.tabCA.Controls.Add(Me.pnlCA)
		Me.tabCA.Location = New System.Drawing.Point(4, 22)
		Me.tabCA.Name = "tabCA"
		Me.tabCA.Size = New System.Drawing.Size(360, 142)
		Me.tabCA.TabIndex = 0
		Me.tabCA.Text = "CA"
		'
		'tabIL
		'
		Me.tabIL.Controls.Add(Me.pnlIL)
		Me.tabIL.Location = New System.Drawing.Point(4, 22)
		Me.tabIL.Name = "tabIL"
		Me.tabIL.Size = New System.Drawing.Size(360, 142)
		Me.tabIL.TabIndex = 1
		Me.tabIL.Text = "IL"
		'
		'tabNJ
		'
		Me.tabNJ.Controls.Add(Me.pnlNJ)
		Me.tabNJ.Location = New System.Drawing.Point(4, 22)
		Me.tabNJ.Name = "tabNJ"
		Me.tabNJ.Size = New System.Drawing.Size(360, 142)
		Me.tabNJ.TabIndex = 2
		Me.tabNJ.Text = "NJ"
		'
		'tabOH
		'
		Me.tabOH.Controls.Add(Me.pnlOH)
		Me.tabOH.Location = New System.Drawing.Point(4, 22)
		Me.tabOH.Name = "tabOH"
		Me.tabOH.Size = New System.Drawing.Size(360, 142)
		Me.tabOH.TabIndex = 3
		Me.tabOH.Text = "OH"
		'
		'tabSC
		'
		Me.tabSC.Controls.Add(Me.pnlSC)
		Me.tabSC.Location = New System.Drawing.Point(4, 22)
		Me.tabSC.Name = "tabSC"
		Me.tabSC.Size = New System.Drawing.Size(360, 142)
		Me.tabSC.TabIndex = 4
		Me.tabSC.Text = "SC"
		'
		'tabTX
		'
		Me.tabTX.Controls.Add(Me.pnlTX)
		Me.tabTX.Location = New System.Drawing.Point(4, 22)
		Me.tabTX.Name = "tabTX"
		Me.tabTX.Size = New System.Drawing.Size(360, 142)
		Me.tabTX.TabIndex = 5
		Me.tabTX.Text = "TX"
		'
		'tabLA
		'
		Me.tabLA.Controls.Add(Me.pnlLA)
		Me.tabLA.Location = New System.Drawing.Point(4, 22)
		Me.tabLA.Name = "tabLA"
		Me.tabLA.Size = New System.Drawing.Size(360, 142)
		Me.tabLA.TabIndex = 6
		Me.tabLA.Text = "LA"
		'
		'pnlLA
		'
		Me.pnlLA.Controls.Add(Me.chkLA_Electric)
		Me.pnlLA.Controls.Add(Me.lblLA_Header)
		Me.pnlLA.Location = New System.Drawing.Point(8, 7)
		Me.pnlLA.Name = "pnlLA"
		Me.pnlLA.Size = New System.Drawing.Size(344, 128)
		Me.pnlLA.TabIndex = 0
		Me.pnlLA.Visible = False
		'
		'lblLA_Header
		'
		Me.lblLA_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblLA_Header.Location = New System.Drawing.Point(20, 16)
		Me.lblLA_Header.Name = "lblLA_Header"
		Me.lblLA_Header.Size = New System.Drawing.Size(312, 16)
		Me.lblLA_Header.TabIndex = 0
		Me.lblLA_Header.Text = "Data required for Louisiana ES-4 Mag Media Processing."
		'
		'chkLA_Electric
		'
		Me.chkLA_Electric.Location = New System.Drawing.Point(24, 44)
		Me.chkLA_Electric.Name = "chkLA_Electric"
		Me.chkLA_Electric.Size = New System.Drawing.Size(248, 32)
		Me.chkLA_Electric.TabIndex = 1
		Me.chkLA_Electric.Text = "Participates in electronic funds transfer of quarterly UI payroll taxes."
		'
		'frmCoModStateAdditional
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(402, 244)
		Me.Controls.Add(Me.tbs)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmCoModStateAdditional"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " Addtional State Data"
		Me.pnlTX.ResumeLayout(False)
		Me.pnlCA.ResumeLayout(False)
		Me.pnlNJ.ResumeLayout(False)
		Me.pnlSC.ResumeLayout(False)
		Me.pnlOH.ResumeLayout(False)
		Me.pnlIL.ResumeLayout(False)
		Me.tbs.ResumeLayout(False)
		Me.tabCA.ResumeLayout(False)
		Me.tabIL.ResumeLayout(False)
		Me.tabNJ.ResumeLayout(False)
		Me.tabOH.ResumeLayout(False)
		Me.tabSC.ResumeLayout(False)
		Me.tabTX.ResumeLayout(False)
		Me.tabLA.ResumeLayout(False)
		Me.pnlLA.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region

	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents pnlTX As System.Windows.Forms.Panel
	Friend WithEvents txtTX_CountyCode As System.Windows.Forms.TextBox
	Friend WithEvents lblTX_CountyCode As System.Windows.Forms.Label
	Friend WithEvents txtTX_MostEmployees As System.Windows.Forms.TextBox
	Friend WithEvents lblTX_MostEmployees As System.Windows.Forms.Label
	Friend WithEvents lblCA_Header As System.Windows.Forms.Label
	Friend WithEvents pnlCA As System.Windows.Forms.Panel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lblCA_WagePlan As System.Windows.Forms.Label
	Friend WithEvents cboCA_WageCode As System.Windows.Forms.ComboBox
	Friend WithEvents lblCA_Branch As System.Windows.Forms.Label
	Friend WithEvents txtCA_Branch As System.Windows.Forms.TextBox
	Friend WithEvents txtTX_NAICSCode As System.Windows.Forms.TextBox
	Friend WithEvents lblTX_NAICSCode As System.Windows.Forms.Label
	Friend WithEvents pnlNJ As System.Windows.Forms.Panel
	Friend WithEvents lblNJ_Header As System.Windows.Forms.Label
	Friend WithEvents txtNJ_Syn As System.Windows.Forms.TextBox
	Friend WithEvents lblNJ_Syn As System.Windows.Forms.Label
	Friend WithEvents pnlSC As System.Windows.Forms.Panel
	Friend WithEvents lblSC_Header As System.Windows.Forms.Label
	Friend WithEvents lblSC_Establish As System.Windows.Forms.Label
	Friend WithEvents dtpSC_Establish As RenbeTix.Controls.DatePicker
	Friend WithEvents dtpSC_Accomplish As RenbeTix.Controls.DatePicker
	Friend WithEvents lblSC_Accomplish As System.Windows.Forms.Label
	Friend WithEvents pnlOH As System.Windows.Forms.Panel
	Friend WithEvents lblOH_Header As System.Windows.Forms.Label
	Friend WithEvents txtOH_Unit As System.Windows.Forms.TextBox
	Friend WithEvents lblOH_Unit As System.Windows.Forms.Label
	Friend WithEvents pnlIL As System.Windows.Forms.Panel
	Friend WithEvents txtIL_Plant As System.Windows.Forms.TextBox
	Friend WithEvents lblIL_Plant As System.Windows.Forms.Label
	Friend WithEvents lblIL_Header As System.Windows.Forms.Label
	Friend WithEvents tbs As System.Windows.Forms.TabControl
	Friend WithEvents tabCA As System.Windows.Forms.TabPage
	Friend WithEvents tabIL As System.Windows.Forms.TabPage
	Friend WithEvents tabNJ As System.Windows.Forms.TabPage
	Friend WithEvents tabOH As System.Windows.Forms.TabPage
	Friend WithEvents tabSC As System.Windows.Forms.TabPage
	Friend WithEvents tabTX As System.Windows.Forms.TabPage
	Friend WithEvents tabLA As System.Windows.Forms.TabPage
	Friend WithEvents pnlLA As System.Windows.Forms.Panel
	Friend WithEvents lblLA_Header As System.Windows.Forms.Label
	Friend WithEvents chkLA_Electric As System.Windows.Forms.CheckBox
End Class
