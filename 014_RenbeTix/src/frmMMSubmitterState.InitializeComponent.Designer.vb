Partial Class frmMMSubmitterState
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpVA_Media = New System.Windows.Forms.GroupBox
        Me.rdoVA_Disk = New System.Windows.Forms.RadioButton
        Me.rdoVA_CD = New System.Windows.Forms.RadioButton
        Me.lblVA_Verbiage = New System.Windows.Forms.Label
        Me.grpNY_Media = New System.Windows.Forms.GroupBox
        Me.rdoNY_Disk = New System.Windows.Forms.RadioButton
        Me.rdoNY_CD = New System.Windows.Forms.RadioButton
        Me.chkNY_Test = New System.Windows.Forms.CheckBox
        Me.lblNY_Verbiage = New System.Windows.Forms.Label
        Me.lblNC_Title_UI = New System.Windows.Forms.Label
        Me.txtNC_Remitter = New System.Windows.Forms.TextBox
        Me.lblNC_Remitter = New System.Windows.Forms.Label
        Me.grpCA_Media = New System.Windows.Forms.GroupBox
        Me.rdoCA_Disk = New System.Windows.Forms.RadioButton
        Me.rdoCA_CDR = New System.Windows.Forms.RadioButton
        Me.chkCA_Test = New System.Windows.Forms.CheckBox
        Me.lblCA_Verbiage = New System.Windows.Forms.Label
        Me.lblFL_Title_UI = New System.Windows.Forms.Label
        Me.txtFL_AgentId = New System.Windows.Forms.TextBox
        Me.lblFL_AgentId = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lst = New System.Windows.Forms.ListBox
        Me.pnlCA = New System.Windows.Forms.Panel
        Me.lblCA = New System.Windows.Forms.Label
        Me.pnlFL = New System.Windows.Forms.Panel
        Me.lblFL = New System.Windows.Forms.Label
        Me.pnlAL = New System.Windows.Forms.Panel
        Me.lblAL_Account = New System.Windows.Forms.Label
        Me.txtAL_Account = New System.Windows.Forms.TextBox
        Me.chkAL_Test = New System.Windows.Forms.CheckBox
        Me.lblAL_Computer = New System.Windows.Forms.Label
        Me.txtAL_Computer = New System.Windows.Forms.TextBox
        Me.lblAL = New System.Windows.Forms.Label
        Me.lblAL_UI_Title = New System.Windows.Forms.Label
        Me.pnlNC = New System.Windows.Forms.Panel
        Me.lblNC = New System.Windows.Forms.Label
        Me.pnlNY = New System.Windows.Forms.Panel
        Me.lblNY = New System.Windows.Forms.Label
        Me.pnlVA = New System.Windows.Forms.Panel
        Me.lblVA = New System.Windows.Forms.Label
        Me.pnlNone = New System.Windows.Forms.Panel
        Me.lblNone_Title = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.pnlMD = New System.Windows.Forms.Panel
        Me.lblMD_Account = New System.Windows.Forms.Label
        Me.txtMD_Account = New System.Windows.Forms.TextBox
        Me.chkMD_Corrected = New System.Windows.Forms.CheckBox
        Me.lblMD = New System.Windows.Forms.Label
        Me.lblMD_UI_Title = New System.Windows.Forms.Label
        Me.pnlSC = New System.Windows.Forms.Panel
        Me.lblSC_Account = New System.Windows.Forms.Label
        Me.txtSC_Account = New System.Windows.Forms.TextBox
        Me.lblSC = New System.Windows.Forms.Label
        Me.lblSC_UI_Title = New System.Windows.Forms.Label
        Me.pnlPA = New System.Windows.Forms.Panel
        Me.lblPA_Account = New System.Windows.Forms.Label
        Me.txtPA_Account = New System.Windows.Forms.TextBox
        Me.lblPA = New System.Windows.Forms.Label
        Me.lblPA_UI_Title = New System.Windows.Forms.Label
        Me.pnlNJ = New System.Windows.Forms.Panel
        Me.lblNJ_Mag = New System.Windows.Forms.Label
        Me.txtNJ_Mag = New System.Windows.Forms.TextBox
        Me.lblNJ = New System.Windows.Forms.Label
        Me.lblNJ_UI_Title = New System.Windows.Forms.Label
        Me.pnlKY = New System.Windows.Forms.Panel
        Me.lblKY_Account = New System.Windows.Forms.Label
        Me.txtKY_Account = New System.Windows.Forms.TextBox
        Me.lblKY = New System.Windows.Forms.Label
        Me.lblKY_UI_Title = New System.Windows.Forms.Label
        Me.pnlIL = New System.Windows.Forms.Panel
        Me.grpIL_Employer = New System.Windows.Forms.GroupBox
        Me.rdoIL_Reimbursable = New System.Windows.Forms.RadioButton
        Me.rdoIL_Taxable = New System.Windows.Forms.RadioButton
        Me.grpIL_FilingType = New System.Windows.Forms.GroupBox
        Me.rdoIL_Modem = New System.Windows.Forms.RadioButton
        Me.rdoIL_Disk = New System.Windows.Forms.RadioButton
        Me.lblIL = New System.Windows.Forms.Label
        Me.lblIL_UI_Title = New System.Windows.Forms.Label
        Me.lblIL_Account = New System.Windows.Forms.Label
        Me.txtIL_Account = New System.Windows.Forms.TextBox
        Me.pnlOH = New System.Windows.Forms.Panel
        Me.lblOH_Account = New System.Windows.Forms.Label
        Me.txtOH_Account = New System.Windows.Forms.TextBox
        Me.lblOH = New System.Windows.Forms.Label
        Me.lblOH_UI_Title = New System.Windows.Forms.Label
        Me.pnlWA = New System.Windows.Forms.Panel
        Me.lblWA_Computer = New System.Windows.Forms.Label
        Me.txtWA_Computer = New System.Windows.Forms.TextBox
        Me.lblWA = New System.Windows.Forms.Label
        Me.lblWA_UI_Title = New System.Windows.Forms.Label
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabNone = New System.Windows.Forms.TabPage
        Me.tabAZ = New System.Windows.Forms.TabPage
        Me.pnlAZ = New System.Windows.Forms.Panel
        Me.lblAZ_Account = New System.Windows.Forms.Label
        Me.txtAZ_Account = New System.Windows.Forms.TextBox
        Me.lblAZ = New System.Windows.Forms.Label
        Me.lblAZ_UI_Title = New System.Windows.Forms.Label
        Me.tabDC = New System.Windows.Forms.TabPage
        Me.pnlDC = New System.Windows.Forms.Panel
        Me.grpDC_Media = New System.Windows.Forms.GroupBox
        Me.rdoDC_Disk = New System.Windows.Forms.RadioButton
        Me.rdoDC_CD = New System.Windows.Forms.RadioButton
        Me.lblDC_Account = New System.Windows.Forms.Label
        Me.txtDC_Account = New System.Windows.Forms.TextBox
        Me.chkDC_Test = New System.Windows.Forms.CheckBox
        Me.lblDC_Computer = New System.Windows.Forms.Label
        Me.txtDC_Computer = New System.Windows.Forms.TextBox
        Me.lblDC = New System.Windows.Forms.Label
        Me.lblDC_Title = New System.Windows.Forms.Label
        Me.tabIA = New System.Windows.Forms.TabPage
        Me.pnlIA = New System.Windows.Forms.Panel
        Me.lblIA_Account = New System.Windows.Forms.Label
        Me.txtIA_Account = New System.Windows.Forms.TextBox
        Me.lblIA_Computer = New System.Windows.Forms.Label
        Me.txtIA_Computer = New System.Windows.Forms.TextBox
        Me.lblIA = New System.Windows.Forms.Label
        Me.lblIA_UI_Title = New System.Windows.Forms.Label
        Me.tabIL = New System.Windows.Forms.TabPage
        Me.tabMD = New System.Windows.Forms.TabPage
        Me.tabNJ = New System.Windows.Forms.TabPage
        Me.tabPA = New System.Windows.Forms.TabPage
        Me.tabTN = New System.Windows.Forms.TabPage
        Me.pnlTN = New System.Windows.Forms.Panel
        Me.lblTN_Account = New System.Windows.Forms.Label
        Me.txtTN_Account = New System.Windows.Forms.TextBox
        Me.lblTN = New System.Windows.Forms.Label
        Me.lblTN_UI_Title = New System.Windows.Forms.Label
        Me.tabTX = New System.Windows.Forms.TabPage
        Me.pnlTX = New System.Windows.Forms.Panel
        Me.grpTX_Media = New System.Windows.Forms.GroupBox
        Me.rdoTX_Disk = New System.Windows.Forms.RadioButton
        Me.rdoTX_CD = New System.Windows.Forms.RadioButton
        Me.lblTX_Account = New System.Windows.Forms.Label
        Me.txtTX_Account = New System.Windows.Forms.TextBox
        Me.lblTX_Computer = New System.Windows.Forms.Label
        Me.txtTX_Computer = New System.Windows.Forms.TextBox
        Me.lblTX = New System.Windows.Forms.Label
        Me.lblTX_UI_Title = New System.Windows.Forms.Label
        Me.tabVA = New System.Windows.Forms.TabPage
        Me.tabWA = New System.Windows.Forms.TabPage
        Me.tabAL = New System.Windows.Forms.TabPage
        Me.tabCA = New System.Windows.Forms.TabPage
        Me.tabFL = New System.Windows.Forms.TabPage
        Me.tabGA = New System.Windows.Forms.TabPage
        Me.pnlGA = New System.Windows.Forms.Panel
        Me.lblGA_UI_Media = New System.Windows.Forms.Label
        Me.txtGA_UI_Media = New System.Windows.Forms.TextBox
        Me.chkGA_UI_Test = New System.Windows.Forms.CheckBox
        Me.lblGA = New System.Windows.Forms.Label
        Me.lblGA_UI_Title = New System.Windows.Forms.Label
        Me.tabKY = New System.Windows.Forms.TabPage
        Me.tabLA = New System.Windows.Forms.TabPage
        Me.pnlLA = New System.Windows.Forms.Panel
        Me.lblLA_Account = New System.Windows.Forms.Label
        Me.txtLA_Account = New System.Windows.Forms.TextBox
        Me.lblLA = New System.Windows.Forms.Label
        Me.lblLA_UI_Title = New System.Windows.Forms.Label
        Me.tabMO = New System.Windows.Forms.TabPage
        Me.pnlMO = New System.Windows.Forms.Panel
        Me.lblMO_TransmitterNo = New System.Windows.Forms.Label
        Me.txtMO_TransmitterNo = New System.Windows.Forms.TextBox
        Me.lblMO = New System.Windows.Forms.Label
        Me.lblMO_UI_Title = New System.Windows.Forms.Label
        Me.tabNC = New System.Windows.Forms.TabPage
        Me.tabNY = New System.Windows.Forms.TabPage
        Me.tabOH = New System.Windows.Forms.TabPage
        Me.tabSC = New System.Windows.Forms.TabPage
        Me.grpVA_Media.SuspendLayout()
        Me.grpNY_Media.SuspendLayout()
        Me.grpCA_Media.SuspendLayout()
        Me.pnlCA.SuspendLayout()
        Me.pnlFL.SuspendLayout()
        Me.pnlAL.SuspendLayout()
        Me.pnlNC.SuspendLayout()
        Me.pnlNY.SuspendLayout()
        Me.pnlVA.SuspendLayout()
        Me.pnlNone.SuspendLayout()
        Me.pnlMD.SuspendLayout()
        Me.pnlSC.SuspendLayout()
        Me.pnlPA.SuspendLayout()
        Me.pnlNJ.SuspendLayout()
        Me.pnlKY.SuspendLayout()
        Me.pnlIL.SuspendLayout()
        Me.grpIL_Employer.SuspendLayout()
        Me.grpIL_FilingType.SuspendLayout()
        Me.pnlOH.SuspendLayout()
        Me.pnlWA.SuspendLayout()
        Me.tbs.SuspendLayout()
        Me.tabNone.SuspendLayout()
        Me.tabAZ.SuspendLayout()
        Me.pnlAZ.SuspendLayout()
        Me.tabDC.SuspendLayout()
        Me.pnlDC.SuspendLayout()
        Me.grpDC_Media.SuspendLayout()
        Me.tabIA.SuspendLayout()
        Me.pnlIA.SuspendLayout()
        Me.tabIL.SuspendLayout()
        Me.tabMD.SuspendLayout()
        Me.tabNJ.SuspendLayout()
        Me.tabPA.SuspendLayout()
        Me.tabTN.SuspendLayout()
        Me.pnlTN.SuspendLayout()
        Me.tabTX.SuspendLayout()
        Me.pnlTX.SuspendLayout()
        Me.grpTX_Media.SuspendLayout()
        Me.tabVA.SuspendLayout()
        Me.tabWA.SuspendLayout()
        Me.tabAL.SuspendLayout()
        Me.tabCA.SuspendLayout()
        Me.tabFL.SuspendLayout()
        Me.tabGA.SuspendLayout()
        Me.pnlGA.SuspendLayout()
        Me.tabKY.SuspendLayout()
        Me.tabLA.SuspendLayout()
        Me.pnlLA.SuspendLayout()
        Me.tabMO.SuspendLayout()
        Me.pnlMO.SuspendLayout()
        Me.tabNC.SuspendLayout()
        Me.tabNY.SuspendLayout()
        Me.tabOH.SuspendLayout()
        Me.tabSC.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpVA_Media
        '
        Me.grpVA_Media.Controls.Add(Me.rdoVA_Disk)
        Me.grpVA_Media.Controls.Add(Me.rdoVA_CD)
        Me.grpVA_Media.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpVA_Media.Location = New System.Drawing.Point(36, 68)
        Me.grpVA_Media.Name = "grpVA_Media"
        Me.grpVA_Media.Size = New System.Drawing.Size(296, 60)
        Me.grpVA_Media.TabIndex = 5
        Me.grpVA_Media.TabStop = False
        Me.grpVA_Media.Text = "Media"
        '
        'rdoVA_Disk
        '
        Me.rdoVA_Disk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoVA_Disk.Location = New System.Drawing.Point(104, 28)
        Me.rdoVA_Disk.Name = "rdoVA_Disk"
        Me.rdoVA_Disk.Size = New System.Drawing.Size(128, 16)
        Me.rdoVA_Disk.TabIndex = 3
        Me.rdoVA_Disk.Text = "3-1/2"" Diskette"
        '
        'rdoVA_CD
        '
        Me.rdoVA_CD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoVA_CD.Location = New System.Drawing.Point(20, 28)
        Me.rdoVA_CD.Name = "rdoVA_CD"
        Me.rdoVA_CD.Size = New System.Drawing.Size(64, 16)
        Me.rdoVA_CD.TabIndex = 2
        Me.rdoVA_CD.Text = "CD-R"
        '
        'lblVA_Verbiage
        '
        Me.lblVA_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVA_Verbiage.Location = New System.Drawing.Point(16, 36)
        Me.lblVA_Verbiage.Name = "lblVA_Verbiage"
        Me.lblVA_Verbiage.Size = New System.Drawing.Size(260, 16)
        Me.lblVA_Verbiage.TabIndex = 4
        Me.lblVA_Verbiage.Text = "Form FC-21, Employer's Quarterly Payroll Reort"
        '
        'grpNY_Media
        '
        Me.grpNY_Media.Controls.Add(Me.rdoNY_Disk)
        Me.grpNY_Media.Controls.Add(Me.rdoNY_CD)
        Me.grpNY_Media.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpNY_Media.Location = New System.Drawing.Point(36, 68)
        Me.grpNY_Media.Name = "grpNY_Media"
        Me.grpNY_Media.Size = New System.Drawing.Size(296, 60)
        Me.grpNY_Media.TabIndex = 6
        Me.grpNY_Media.TabStop = False
        Me.grpNY_Media.Text = "Media"
        '
        'rdoNY_Disk
        '
        Me.rdoNY_Disk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNY_Disk.Location = New System.Drawing.Point(104, 28)
        Me.rdoNY_Disk.Name = "rdoNY_Disk"
        Me.rdoNY_Disk.Size = New System.Drawing.Size(120, 16)
        Me.rdoNY_Disk.TabIndex = 3
        Me.rdoNY_Disk.Text = "3-1/2"" Diskette"
        '
        'rdoNY_CD
        '
        Me.rdoNY_CD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNY_CD.Location = New System.Drawing.Point(20, 28)
        Me.rdoNY_CD.Name = "rdoNY_CD"
        Me.rdoNY_CD.Size = New System.Drawing.Size(64, 16)
        Me.rdoNY_CD.TabIndex = 2
        Me.rdoNY_CD.Text = "CD-R"
        '
        'chkNY_Test
        '
        Me.chkNY_Test.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNY_Test.Location = New System.Drawing.Point(36, 148)
        Me.chkNY_Test.Name = "chkNY_Test"
        Me.chkNY_Test.Size = New System.Drawing.Size(200, 16)
        Me.chkNY_Test.TabIndex = 5
        Me.chkNY_Test.Text = "Check, if this is a test submission."
        '
        'lblNY_Verbiage
        '
        Me.lblNY_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNY_Verbiage.Location = New System.Drawing.Point(16, 36)
        Me.lblNY_Verbiage.Name = "lblNY_Verbiage"
        Me.lblNY_Verbiage.Size = New System.Drawing.Size(356, 16)
        Me.lblNY_Verbiage.TabIndex = 4
        Me.lblNY_Verbiage.Text = "Form NYS-45, Magnetic Media Report"
        '
        'lblNC_Title_UI
        '
        Me.lblNC_Title_UI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNC_Title_UI.Location = New System.Drawing.Point(16, 36)
        Me.lblNC_Title_UI.Name = "lblNC_Title_UI"
        Me.lblNC_Title_UI.Size = New System.Drawing.Size(296, 16)
        Me.lblNC_Title_UI.TabIndex = 3
        Me.lblNC_Title_UI.Text = "Form NCUI 101, Employer's Quarterly Tax and Wage Report"
        '
        'txtNC_Remitter
        '
        Me.txtNC_Remitter.Location = New System.Drawing.Point(140, 64)
        Me.txtNC_Remitter.MaxLength = 17
        Me.txtNC_Remitter.Name = "txtNC_Remitter"
        Me.txtNC_Remitter.Size = New System.Drawing.Size(104, 20)
        Me.txtNC_Remitter.TabIndex = 5
        Me.txtNC_Remitter.Text = ""
        '
        'lblNC_Remitter
        '
        Me.lblNC_Remitter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNC_Remitter.Location = New System.Drawing.Point(40, 68)
        Me.lblNC_Remitter.Name = "lblNC_Remitter"
        Me.lblNC_Remitter.Size = New System.Drawing.Size(96, 16)
        Me.lblNC_Remitter.TabIndex = 4
        Me.lblNC_Remitter.Text = "Remitter Number:"
        '
        'grpCA_Media
        '
        Me.grpCA_Media.Controls.Add(Me.rdoCA_Disk)
        Me.grpCA_Media.Controls.Add(Me.rdoCA_CDR)
        Me.grpCA_Media.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCA_Media.Location = New System.Drawing.Point(36, 68)
        Me.grpCA_Media.Name = "grpCA_Media"
        Me.grpCA_Media.Size = New System.Drawing.Size(296, 60)
        Me.grpCA_Media.TabIndex = 1
        Me.grpCA_Media.TabStop = False
        Me.grpCA_Media.Text = "Media"
        '
        'rdoCA_Disk
        '
        Me.rdoCA_Disk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCA_Disk.Location = New System.Drawing.Point(104, 28)
        Me.rdoCA_Disk.Name = "rdoCA_Disk"
        Me.rdoCA_Disk.Size = New System.Drawing.Size(136, 16)
        Me.rdoCA_Disk.TabIndex = 1
        Me.rdoCA_Disk.Text = "3-1/2"" Diskette"
        '
        'rdoCA_CDR
        '
        Me.rdoCA_CDR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCA_CDR.Location = New System.Drawing.Point(20, 28)
        Me.rdoCA_CDR.Name = "rdoCA_CDR"
        Me.rdoCA_CDR.Size = New System.Drawing.Size(64, 16)
        Me.rdoCA_CDR.TabIndex = 0
        Me.rdoCA_CDR.Text = "CD-R"
        '
        'chkCA_Test
        '
        Me.chkCA_Test.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCA_Test.Location = New System.Drawing.Point(36, 148)
        Me.chkCA_Test.Name = "chkCA_Test"
        Me.chkCA_Test.Size = New System.Drawing.Size(200, 16)
        Me.chkCA_Test.TabIndex = 2
        Me.chkCA_Test.Text = "Check, if this is a test file."
        '
        'lblCA_Verbiage
        '
        Me.lblCA_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCA_Verbiage.Location = New System.Drawing.Point(16, 36)
        Me.lblCA_Verbiage.Name = "lblCA_Verbiage"
        Me.lblCA_Verbiage.Size = New System.Drawing.Size(312, 16)
        Me.lblCA_Verbiage.TabIndex = 0
        Me.lblCA_Verbiage.Text = "Form DE 6, Quarterly Wage and Withholding Report"
        '
        'lblFL_Title_UI
        '
        Me.lblFL_Title_UI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFL_Title_UI.Location = New System.Drawing.Point(16, 36)
        Me.lblFL_Title_UI.Name = "lblFL_Title_UI"
        Me.lblFL_Title_UI.Size = New System.Drawing.Size(260, 16)
        Me.lblFL_Title_UI.TabIndex = 0
        Me.lblFL_Title_UI.Text = "Form UCT-6, Employer's Quarterly Report."
        '
        'txtFL_AgentId
        '
        Me.txtFL_AgentId.Location = New System.Drawing.Point(140, 64)
        Me.txtFL_AgentId.MaxLength = 17
        Me.txtFL_AgentId.Name = "txtFL_AgentId"
        Me.txtFL_AgentId.Size = New System.Drawing.Size(104, 20)
        Me.txtFL_AgentId.TabIndex = 2
        Me.txtFL_AgentId.Text = ""
        '
        'lblFL_AgentId
        '
        Me.lblFL_AgentId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFL_AgentId.Location = New System.Drawing.Point(40, 68)
        Me.lblFL_AgentId.Name = "lblFL_AgentId"
        Me.lblFL_AgentId.Size = New System.Drawing.Size(96, 16)
        Me.lblFL_AgentId.TabIndex = 1
        Me.lblFL_AgentId.Text = "Agent Id Number:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(232, 300)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1000
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(336, 300)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 1001
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(440, 300)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 1002
        Me.btnHelp.Text = "Help"
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(20, 20)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(116, 264)
        Me.lst.TabIndex = 0
        '
        'pnlCA
        '
        Me.pnlCA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCA.Controls.Add(Me.lblCA)
        Me.pnlCA.Controls.Add(Me.chkCA_Test)
        Me.pnlCA.Controls.Add(Me.lblCA_Verbiage)
        Me.pnlCA.Controls.Add(Me.grpCA_Media)
        Me.pnlCA.Location = New System.Drawing.Point(4, 4)
        Me.pnlCA.Name = "pnlCA"
        Me.pnlCA.Size = New System.Drawing.Size(380, 236)
        Me.pnlCA.TabIndex = 2
        Me.pnlCA.Visible = False
        '
        'lblCA
        '
        Me.lblCA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCA.Location = New System.Drawing.Point(16, 16)
        Me.lblCA.Name = "lblCA"
        Me.lblCA.Size = New System.Drawing.Size(132, 16)
        Me.lblCA.TabIndex = 7
        Me.lblCA.Text = "California"
        '
        'pnlFL
        '
        Me.pnlFL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFL.Controls.Add(Me.lblFL)
        Me.pnlFL.Controls.Add(Me.lblFL_AgentId)
        Me.pnlFL.Controls.Add(Me.txtFL_AgentId)
        Me.pnlFL.Controls.Add(Me.lblFL_Title_UI)
        Me.pnlFL.Location = New System.Drawing.Point(4, 4)
        Me.pnlFL.Name = "pnlFL"
        Me.pnlFL.Size = New System.Drawing.Size(380, 236)
        Me.pnlFL.TabIndex = 3
        Me.pnlFL.Visible = False
        '
        'lblFL
        '
        Me.lblFL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFL.Location = New System.Drawing.Point(16, 16)
        Me.lblFL.Name = "lblFL"
        Me.lblFL.Size = New System.Drawing.Size(132, 16)
        Me.lblFL.TabIndex = 7
        Me.lblFL.Text = "Florida"
        '
        'pnlAL
        '
        Me.pnlAL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAL.Controls.Add(Me.lblAL_Account)
        Me.pnlAL.Controls.Add(Me.txtAL_Account)
        Me.pnlAL.Controls.Add(Me.chkAL_Test)
        Me.pnlAL.Controls.Add(Me.lblAL_Computer)
        Me.pnlAL.Controls.Add(Me.txtAL_Computer)
        Me.pnlAL.Controls.Add(Me.lblAL)
        Me.pnlAL.Controls.Add(Me.lblAL_UI_Title)
        Me.pnlAL.Location = New System.Drawing.Point(4, 4)
        Me.pnlAL.Name = "pnlAL"
        Me.pnlAL.Size = New System.Drawing.Size(372, 228)
        Me.pnlAL.TabIndex = 8
        Me.pnlAL.Visible = False
        '
        'lblAL_Account
        '
        Me.lblAL_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAL_Account.Location = New System.Drawing.Point(40, 68)
        Me.lblAL_Account.Name = "lblAL_Account"
        Me.lblAL_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblAL_Account.TabIndex = 2
        Me.lblAL_Account.Text = "AL Employer Account Number:"
        '
        'txtAL_Account
        '
        Me.txtAL_Account.Location = New System.Drawing.Point(192, 64)
        Me.txtAL_Account.MaxLength = 10
        Me.txtAL_Account.Name = "txtAL_Account"
        Me.txtAL_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtAL_Account.TabIndex = 3
        Me.txtAL_Account.Text = ""
        '
        'chkAL_Test
        '
        Me.chkAL_Test.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAL_Test.Location = New System.Drawing.Point(40, 116)
        Me.chkAL_Test.Name = "chkAL_Test"
        Me.chkAL_Test.Size = New System.Drawing.Size(200, 16)
        Me.chkAL_Test.TabIndex = 6
        Me.chkAL_Test.Text = "Check, if this is test data."
        '
        'lblAL_Computer
        '
        Me.lblAL_Computer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAL_Computer.Location = New System.Drawing.Point(40, 92)
        Me.lblAL_Computer.Name = "lblAL_Computer"
        Me.lblAL_Computer.Size = New System.Drawing.Size(144, 16)
        Me.lblAL_Computer.TabIndex = 4
        Me.lblAL_Computer.Text = "Computer Brand:"
        '
        'txtAL_Computer
        '
        Me.txtAL_Computer.Location = New System.Drawing.Point(192, 88)
        Me.txtAL_Computer.MaxLength = 8
        Me.txtAL_Computer.Name = "txtAL_Computer"
        Me.txtAL_Computer.Size = New System.Drawing.Size(104, 20)
        Me.txtAL_Computer.TabIndex = 5
        Me.txtAL_Computer.Text = ""
        '
        'lblAL
        '
        Me.lblAL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAL.Location = New System.Drawing.Point(16, 16)
        Me.lblAL.Name = "lblAL"
        Me.lblAL.Size = New System.Drawing.Size(132, 16)
        Me.lblAL.TabIndex = 0
        Me.lblAL.Text = "Alabama"
        '
        'lblAL_UI_Title
        '
        Me.lblAL_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAL_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblAL_UI_Title.Name = "lblAL_UI_Title"
        Me.lblAL_UI_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblAL_UI_Title.TabIndex = 1
        Me.lblAL_UI_Title.Text = "Form UC CR4, Quarterly Contribution and Wage Report"
        '
        'pnlNC
        '
        Me.pnlNC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNC.Controls.Add(Me.lblNC)
        Me.pnlNC.Controls.Add(Me.lblNC_Remitter)
        Me.pnlNC.Controls.Add(Me.lblNC_Title_UI)
        Me.pnlNC.Controls.Add(Me.txtNC_Remitter)
        Me.pnlNC.Location = New System.Drawing.Point(4, 4)
        Me.pnlNC.Name = "pnlNC"
        Me.pnlNC.Size = New System.Drawing.Size(380, 240)
        Me.pnlNC.TabIndex = 4
        Me.pnlNC.Visible = False
        '
        'lblNC
        '
        Me.lblNC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNC.Location = New System.Drawing.Point(16, 16)
        Me.lblNC.Name = "lblNC"
        Me.lblNC.Size = New System.Drawing.Size(132, 16)
        Me.lblNC.TabIndex = 6
        Me.lblNC.Text = "North Carolina"
        '
        'pnlNY
        '
        Me.pnlNY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNY.Controls.Add(Me.lblNY)
        Me.pnlNY.Controls.Add(Me.lblNY_Verbiage)
        Me.pnlNY.Controls.Add(Me.grpNY_Media)
        Me.pnlNY.Controls.Add(Me.chkNY_Test)
        Me.pnlNY.Location = New System.Drawing.Point(4, 4)
        Me.pnlNY.Name = "pnlNY"
        Me.pnlNY.Size = New System.Drawing.Size(376, 236)
        Me.pnlNY.TabIndex = 6
        Me.pnlNY.Visible = False
        '
        'lblNY
        '
        Me.lblNY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNY.Location = New System.Drawing.Point(16, 16)
        Me.lblNY.Name = "lblNY"
        Me.lblNY.Size = New System.Drawing.Size(132, 16)
        Me.lblNY.TabIndex = 8
        Me.lblNY.Text = "New York"
        '
        'pnlVA
        '
        Me.pnlVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlVA.Controls.Add(Me.lblVA)
        Me.pnlVA.Controls.Add(Me.lblVA_Verbiage)
        Me.pnlVA.Controls.Add(Me.grpVA_Media)
        Me.pnlVA.Location = New System.Drawing.Point(4, 4)
        Me.pnlVA.Name = "pnlVA"
        Me.pnlVA.Size = New System.Drawing.Size(380, 240)
        Me.pnlVA.TabIndex = 5
        Me.pnlVA.Visible = False
        '
        'lblVA
        '
        Me.lblVA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVA.Location = New System.Drawing.Point(16, 16)
        Me.lblVA.Name = "lblVA"
        Me.lblVA.Size = New System.Drawing.Size(132, 16)
        Me.lblVA.TabIndex = 8
        Me.lblVA.Text = "Virginia"
        '
        'pnlNone
        '
        Me.pnlNone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNone.Controls.Add(Me.lblNone_Title)
        Me.pnlNone.Controls.Add(Me.lblState)
        Me.pnlNone.Location = New System.Drawing.Point(4, 4)
        Me.pnlNone.Name = "pnlNone"
        Me.pnlNone.Size = New System.Drawing.Size(376, 232)
        Me.pnlNone.TabIndex = 7
        Me.pnlNone.Visible = False
        '
        'lblNone_Title
        '
        Me.lblNone_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNone_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblNone_Title.Name = "lblNone_Title"
        Me.lblNone_Title.Size = New System.Drawing.Size(356, 16)
        Me.lblNone_Title.TabIndex = 9
        Me.lblNone_Title.Text = "No setup items."
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(16, 16)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(132, 16)
        Me.lblState.TabIndex = 8
        Me.lblState.Text = "State"
        '
        'pnlMD
        '
        Me.pnlMD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMD.Controls.Add(Me.lblMD_Account)
        Me.pnlMD.Controls.Add(Me.txtMD_Account)
        Me.pnlMD.Controls.Add(Me.chkMD_Corrected)
        Me.pnlMD.Controls.Add(Me.lblMD)
        Me.pnlMD.Controls.Add(Me.lblMD_UI_Title)
        Me.pnlMD.Location = New System.Drawing.Point(4, 4)
        Me.pnlMD.Name = "pnlMD"
        Me.pnlMD.Size = New System.Drawing.Size(380, 236)
        Me.pnlMD.TabIndex = 1
        Me.pnlMD.Visible = False
        '
        'lblMD_Account
        '
        Me.lblMD_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMD_Account.Location = New System.Drawing.Point(40, 68)
        Me.lblMD_Account.Name = "lblMD_Account"
        Me.lblMD_Account.Size = New System.Drawing.Size(152, 16)
        Me.lblMD_Account.TabIndex = 2
        Me.lblMD_Account.Text = "MD Employer Account Number:"
        '
        'txtMD_Account
        '
        Me.txtMD_Account.Location = New System.Drawing.Point(192, 64)
        Me.txtMD_Account.MaxLength = 10
        Me.txtMD_Account.Name = "txtMD_Account"
        Me.txtMD_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtMD_Account.TabIndex = 3
        Me.txtMD_Account.Text = ""
        '
        'chkMD_Corrected
        '
        Me.chkMD_Corrected.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMD_Corrected.Location = New System.Drawing.Point(40, 92)
        Me.chkMD_Corrected.Name = "chkMD_Corrected"
        Me.chkMD_Corrected.Size = New System.Drawing.Size(200, 16)
        Me.chkMD_Corrected.TabIndex = 4
        Me.chkMD_Corrected.Text = "Returning corrected media."
        '
        'lblMD
        '
        Me.lblMD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMD.Location = New System.Drawing.Point(16, 16)
        Me.lblMD.Name = "lblMD"
        Me.lblMD.Size = New System.Drawing.Size(132, 16)
        Me.lblMD.TabIndex = 0
        Me.lblMD.Text = "Maryland"
        '
        'lblMD_UI_Title
        '
        Me.lblMD_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMD_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblMD_UI_Title.Name = "lblMD_UI_Title"
        Me.lblMD_UI_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblMD_UI_Title.TabIndex = 1
        Me.lblMD_UI_Title.Text = "Form OUI 16 Quarterly Unemployment Insurance Employment Report"
        '
        'pnlSC
        '
        Me.pnlSC.Controls.Add(Me.lblSC_Account)
        Me.pnlSC.Controls.Add(Me.txtSC_Account)
        Me.pnlSC.Controls.Add(Me.lblSC)
        Me.pnlSC.Controls.Add(Me.lblSC_UI_Title)
        Me.pnlSC.Location = New System.Drawing.Point(4, 4)
        Me.pnlSC.Name = "pnlSC"
        Me.pnlSC.Size = New System.Drawing.Size(376, 236)
        Me.pnlSC.TabIndex = 1003
        Me.pnlSC.Visible = False
        '
        'lblSC_Account
        '
        Me.lblSC_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSC_Account.Location = New System.Drawing.Point(40, 68)
        Me.lblSC_Account.Name = "lblSC_Account"
        Me.lblSC_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblSC_Account.TabIndex = 6
        Me.lblSC_Account.Text = "SC Employer Account Number:"
        '
        'txtSC_Account
        '
        Me.txtSC_Account.Location = New System.Drawing.Point(192, 64)
        Me.txtSC_Account.MaxLength = 8
        Me.txtSC_Account.Name = "txtSC_Account"
        Me.txtSC_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtSC_Account.TabIndex = 7
        Me.txtSC_Account.Text = ""
        '
        'lblSC
        '
        Me.lblSC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSC.Location = New System.Drawing.Point(16, 16)
        Me.lblSC.Name = "lblSC"
        Me.lblSC.Size = New System.Drawing.Size(132, 16)
        Me.lblSC.TabIndex = 4
        Me.lblSC.Text = "South Carolina"
        '
        'lblSC_UI_Title
        '
        Me.lblSC_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSC_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblSC_UI_Title.Name = "lblSC_UI_Title"
        Me.lblSC_UI_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblSC_UI_Title.TabIndex = 5
        Me.lblSC_UI_Title.Text = "Form UCE-120, Quarterly Contribution and Wage Report"
        '
        'pnlPA
        '
        Me.pnlPA.Controls.Add(Me.lblPA_Account)
        Me.pnlPA.Controls.Add(Me.txtPA_Account)
        Me.pnlPA.Controls.Add(Me.lblPA)
        Me.pnlPA.Controls.Add(Me.lblPA_UI_Title)
        Me.pnlPA.Location = New System.Drawing.Point(4, 4)
        Me.pnlPA.Name = "pnlPA"
        Me.pnlPA.Size = New System.Drawing.Size(380, 240)
        Me.pnlPA.TabIndex = 1004
        Me.pnlPA.Visible = False
        '
        'lblPA_Account
        '
        Me.lblPA_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPA_Account.Location = New System.Drawing.Point(40, 68)
        Me.lblPA_Account.Name = "lblPA_Account"
        Me.lblPA_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblPA_Account.TabIndex = 6
        Me.lblPA_Account.Text = "PA UC Account Number:"
        '
        'txtPA_Account
        '
        Me.txtPA_Account.Location = New System.Drawing.Point(192, 64)
        Me.txtPA_Account.MaxLength = 12
        Me.txtPA_Account.Name = "txtPA_Account"
        Me.txtPA_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtPA_Account.TabIndex = 7
        Me.txtPA_Account.Text = ""
        '
        'lblPA
        '
        Me.lblPA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPA.Location = New System.Drawing.Point(16, 16)
        Me.lblPA.Name = "lblPA"
        Me.lblPA.Size = New System.Drawing.Size(132, 16)
        Me.lblPA.TabIndex = 4
        Me.lblPA.Text = "Pennsylvania"
        '
        'lblPA_UI_Title
        '
        Me.lblPA_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPA_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblPA_UI_Title.Name = "lblPA_UI_Title"
        Me.lblPA_UI_Title.Size = New System.Drawing.Size(368, 16)
        Me.lblPA_UI_Title.TabIndex = 5
        Me.lblPA_UI_Title.Text = "Form UC-2A, Employer's Quarterly Report of Wages Paid to Each Employee"
        '
        'pnlNJ
        '
        Me.pnlNJ.Controls.Add(Me.lblNJ_Mag)
        Me.pnlNJ.Controls.Add(Me.txtNJ_Mag)
        Me.pnlNJ.Controls.Add(Me.lblNJ)
        Me.pnlNJ.Controls.Add(Me.lblNJ_UI_Title)
        Me.pnlNJ.Location = New System.Drawing.Point(4, 4)
        Me.pnlNJ.Name = "pnlNJ"
        Me.pnlNJ.Size = New System.Drawing.Size(380, 232)
        Me.pnlNJ.TabIndex = 1005
        Me.pnlNJ.Visible = False
        '
        'lblNJ_Mag
        '
        Me.lblNJ_Mag.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNJ_Mag.Location = New System.Drawing.Point(40, 68)
        Me.lblNJ_Mag.Name = "lblNJ_Mag"
        Me.lblNJ_Mag.Size = New System.Drawing.Size(148, 16)
        Me.lblNJ_Mag.TabIndex = 6
        Me.lblNJ_Mag.Text = "Magnetic Authorization No:"
        '
        'txtNJ_Mag
        '
        Me.txtNJ_Mag.Location = New System.Drawing.Point(192, 64)
        Me.txtNJ_Mag.MaxLength = 12
        Me.txtNJ_Mag.Name = "txtNJ_Mag"
        Me.txtNJ_Mag.Size = New System.Drawing.Size(104, 20)
        Me.txtNJ_Mag.TabIndex = 7
        Me.txtNJ_Mag.Text = ""
        '
        'lblNJ
        '
        Me.lblNJ.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNJ.Location = New System.Drawing.Point(16, 16)
        Me.lblNJ.Name = "lblNJ"
        Me.lblNJ.Size = New System.Drawing.Size(132, 16)
        Me.lblNJ.TabIndex = 4
        Me.lblNJ.Text = "New Jersey"
        '
        'lblNJ_UI_Title
        '
        Me.lblNJ_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNJ_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblNJ_UI_Title.Name = "lblNJ_UI_Title"
        Me.lblNJ_UI_Title.Size = New System.Drawing.Size(368, 16)
        Me.lblNJ_UI_Title.TabIndex = 5
        Me.lblNJ_UI_Title.Text = "Form WR-30 Employer Report of Wages Paid"
        '
        'pnlKY
        '
        Me.pnlKY.Controls.Add(Me.lblKY_Account)
        Me.pnlKY.Controls.Add(Me.txtKY_Account)
        Me.pnlKY.Controls.Add(Me.lblKY)
        Me.pnlKY.Controls.Add(Me.lblKY_UI_Title)
        Me.pnlKY.Location = New System.Drawing.Point(4, 4)
        Me.pnlKY.Name = "pnlKY"
        Me.pnlKY.Size = New System.Drawing.Size(380, 236)
        Me.pnlKY.TabIndex = 2
        Me.pnlKY.Visible = False
        '
        'lblKY_Account
        '
        Me.lblKY_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKY_Account.Location = New System.Drawing.Point(40, 68)
        Me.lblKY_Account.Name = "lblKY_Account"
        Me.lblKY_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblKY_Account.TabIndex = 6
        Me.lblKY_Account.Text = "KY UI Account Number:"
        '
        'txtKY_Account
        '
        Me.txtKY_Account.Location = New System.Drawing.Point(192, 64)
        Me.txtKY_Account.MaxLength = 12
        Me.txtKY_Account.Name = "txtKY_Account"
        Me.txtKY_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtKY_Account.TabIndex = 2
        Me.txtKY_Account.Text = ""
        '
        'lblKY
        '
        Me.lblKY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKY.Location = New System.Drawing.Point(16, 16)
        Me.lblKY.Name = "lblKY"
        Me.lblKY.Size = New System.Drawing.Size(132, 16)
        Me.lblKY.TabIndex = 0
        Me.lblKY.Text = "Kentucky"
        '
        'lblKY_UI_Title
        '
        Me.lblKY_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKY_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblKY_UI_Title.Name = "lblKY_UI_Title"
        Me.lblKY_UI_Title.Size = New System.Drawing.Size(368, 16)
        Me.lblKY_UI_Title.TabIndex = 1
        Me.lblKY_UI_Title.Text = "Form UI-3, Employer's Quarterly Report of Wages Paid to Each Employee"
        '
        'pnlIL
        '
        Me.pnlIL.Controls.Add(Me.grpIL_Employer)
        Me.pnlIL.Controls.Add(Me.grpIL_FilingType)
        Me.pnlIL.Controls.Add(Me.lblIL)
        Me.pnlIL.Controls.Add(Me.lblIL_UI_Title)
        Me.pnlIL.Controls.Add(Me.lblIL_Account)
        Me.pnlIL.Controls.Add(Me.txtIL_Account)
        Me.pnlIL.Location = New System.Drawing.Point(4, 4)
        Me.pnlIL.Name = "pnlIL"
        Me.pnlIL.Size = New System.Drawing.Size(376, 232)
        Me.pnlIL.TabIndex = 1
        Me.pnlIL.Visible = False
        '
        'grpIL_Employer
        '
        Me.grpIL_Employer.Controls.Add(Me.rdoIL_Reimbursable)
        Me.grpIL_Employer.Controls.Add(Me.rdoIL_Taxable)
        Me.grpIL_Employer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpIL_Employer.Location = New System.Drawing.Point(184, 92)
        Me.grpIL_Employer.Name = "grpIL_Employer"
        Me.grpIL_Employer.Size = New System.Drawing.Size(176, 72)
        Me.grpIL_Employer.TabIndex = 5
        Me.grpIL_Employer.TabStop = False
        Me.grpIL_Employer.Text = "Employer Type"
        '
        'rdoIL_Reimbursable
        '
        Me.rdoIL_Reimbursable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIL_Reimbursable.Location = New System.Drawing.Point(20, 44)
        Me.rdoIL_Reimbursable.Name = "rdoIL_Reimbursable"
        Me.rdoIL_Reimbursable.Size = New System.Drawing.Size(140, 16)
        Me.rdoIL_Reimbursable.TabIndex = 1
        Me.rdoIL_Reimbursable.Text = "Reimbursable Employer"
        '
        'rdoIL_Taxable
        '
        Me.rdoIL_Taxable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIL_Taxable.Location = New System.Drawing.Point(20, 24)
        Me.rdoIL_Taxable.Name = "rdoIL_Taxable"
        Me.rdoIL_Taxable.Size = New System.Drawing.Size(140, 16)
        Me.rdoIL_Taxable.TabIndex = 0
        Me.rdoIL_Taxable.Text = "Taxable Employer"
        '
        'grpIL_FilingType
        '
        Me.grpIL_FilingType.Controls.Add(Me.rdoIL_Modem)
        Me.grpIL_FilingType.Controls.Add(Me.rdoIL_Disk)
        Me.grpIL_FilingType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpIL_FilingType.Location = New System.Drawing.Point(16, 92)
        Me.grpIL_FilingType.Name = "grpIL_FilingType"
        Me.grpIL_FilingType.Size = New System.Drawing.Size(152, 72)
        Me.grpIL_FilingType.TabIndex = 4
        Me.grpIL_FilingType.TabStop = False
        Me.grpIL_FilingType.Text = "Filing Type"
        '
        'rdoIL_Modem
        '
        Me.rdoIL_Modem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIL_Modem.Location = New System.Drawing.Point(20, 44)
        Me.rdoIL_Modem.Name = "rdoIL_Modem"
        Me.rdoIL_Modem.Size = New System.Drawing.Size(100, 16)
        Me.rdoIL_Modem.TabIndex = 1
        Me.rdoIL_Modem.Text = "Modem"
        '
        'rdoIL_Disk
        '
        Me.rdoIL_Disk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIL_Disk.Location = New System.Drawing.Point(20, 24)
        Me.rdoIL_Disk.Name = "rdoIL_Disk"
        Me.rdoIL_Disk.Size = New System.Drawing.Size(100, 16)
        Me.rdoIL_Disk.TabIndex = 0
        Me.rdoIL_Disk.Text = "3-1/2"" Diskette"
        '
        'lblIL
        '
        Me.lblIL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIL.Location = New System.Drawing.Point(16, 16)
        Me.lblIL.Name = "lblIL"
        Me.lblIL.Size = New System.Drawing.Size(132, 16)
        Me.lblIL.TabIndex = 0
        Me.lblIL.Text = "Illinois"
        '
        'lblIL_UI_Title
        '
        Me.lblIL_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIL_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblIL_UI_Title.Name = "lblIL_UI_Title"
        Me.lblIL_UI_Title.Size = New System.Drawing.Size(368, 16)
        Me.lblIL_UI_Title.TabIndex = 1
        Me.lblIL_UI_Title.Text = "Form UI-4/30 Employer's Contribution and Wage Report"
        '
        'lblIL_Account
        '
        Me.lblIL_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIL_Account.Location = New System.Drawing.Point(16, 64)
        Me.lblIL_Account.Name = "lblIL_Account"
        Me.lblIL_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblIL_Account.TabIndex = 2
        Me.lblIL_Account.Text = "IL UI Account Number:"
        '
        'txtIL_Account
        '
        Me.txtIL_Account.Location = New System.Drawing.Point(168, 64)
        Me.txtIL_Account.MaxLength = 12
        Me.txtIL_Account.Name = "txtIL_Account"
        Me.txtIL_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtIL_Account.TabIndex = 3
        Me.txtIL_Account.Text = ""
        '
        'pnlOH
        '
        Me.pnlOH.Controls.Add(Me.lblOH_Account)
        Me.pnlOH.Controls.Add(Me.txtOH_Account)
        Me.pnlOH.Controls.Add(Me.lblOH)
        Me.pnlOH.Controls.Add(Me.lblOH_UI_Title)
        Me.pnlOH.Location = New System.Drawing.Point(4, 4)
        Me.pnlOH.Name = "pnlOH"
        Me.pnlOH.Size = New System.Drawing.Size(380, 236)
        Me.pnlOH.TabIndex = 1006
        Me.pnlOH.Visible = False
        '
        'lblOH_Account
        '
        Me.lblOH_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOH_Account.Location = New System.Drawing.Point(40, 68)
        Me.lblOH_Account.Name = "lblOH_Account"
        Me.lblOH_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblOH_Account.TabIndex = 6
        Me.lblOH_Account.Text = "OH UI Account Number:"
        '
        'txtOH_Account
        '
        Me.txtOH_Account.Location = New System.Drawing.Point(192, 64)
        Me.txtOH_Account.MaxLength = 12
        Me.txtOH_Account.Name = "txtOH_Account"
        Me.txtOH_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtOH_Account.TabIndex = 2
        Me.txtOH_Account.Text = ""
        '
        'lblOH
        '
        Me.lblOH.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOH.Location = New System.Drawing.Point(16, 16)
        Me.lblOH.Name = "lblOH"
        Me.lblOH.Size = New System.Drawing.Size(132, 16)
        Me.lblOH.TabIndex = 0
        Me.lblOH.Text = "Ohio"
        '
        'lblOH_UI_Title
        '
        Me.lblOH_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOH_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblOH_UI_Title.Name = "lblOH_UI_Title"
        Me.lblOH_UI_Title.Size = New System.Drawing.Size(368, 16)
        Me.lblOH_UI_Title.TabIndex = 1
        Me.lblOH_UI_Title.Text = "Form JFS-66113, Employer's Report of Wages"
        '
        'pnlWA
        '
        Me.pnlWA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWA.Controls.Add(Me.lblWA_Computer)
        Me.pnlWA.Controls.Add(Me.txtWA_Computer)
        Me.pnlWA.Controls.Add(Me.lblWA)
        Me.pnlWA.Controls.Add(Me.lblWA_UI_Title)
        Me.pnlWA.Location = New System.Drawing.Point(4, 4)
        Me.pnlWA.Name = "pnlWA"
        Me.pnlWA.Size = New System.Drawing.Size(380, 236)
        Me.pnlWA.TabIndex = 1007
        Me.pnlWA.Visible = False
        '
        'lblWA_Computer
        '
        Me.lblWA_Computer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWA_Computer.Location = New System.Drawing.Point(40, 68)
        Me.lblWA_Computer.Name = "lblWA_Computer"
        Me.lblWA_Computer.Size = New System.Drawing.Size(144, 16)
        Me.lblWA_Computer.TabIndex = 4
        Me.lblWA_Computer.Text = "Computer Brand:"
        '
        'txtWA_Computer
        '
        Me.txtWA_Computer.Location = New System.Drawing.Point(192, 64)
        Me.txtWA_Computer.MaxLength = 8
        Me.txtWA_Computer.Name = "txtWA_Computer"
        Me.txtWA_Computer.Size = New System.Drawing.Size(104, 20)
        Me.txtWA_Computer.TabIndex = 5
        Me.txtWA_Computer.Text = ""
        '
        'lblWA
        '
        Me.lblWA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWA.Location = New System.Drawing.Point(16, 16)
        Me.lblWA.Name = "lblWA"
        Me.lblWA.Size = New System.Drawing.Size(132, 16)
        Me.lblWA.TabIndex = 0
        Me.lblWA.Text = "Washington"
        '
        'lblWA_UI_Title
        '
        Me.lblWA_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWA_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblWA_UI_Title.Name = "lblWA_UI_Title"
        Me.lblWA_UI_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblWA_UI_Title.TabIndex = 1
        Me.lblWA_UI_Title.Text = "Form 5208A, Quarterly Tax Report."
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabNone)
        Me.tbs.Controls.Add(Me.tabDC)
        Me.tbs.Controls.Add(Me.tabAZ)
        Me.tbs.Controls.Add(Me.tabIA)
        Me.tbs.Controls.Add(Me.tabIL)
        Me.tbs.Controls.Add(Me.tabMD)
        Me.tbs.Controls.Add(Me.tabNJ)
        Me.tbs.Controls.Add(Me.tabPA)
        Me.tbs.Controls.Add(Me.tabTN)
        Me.tbs.Controls.Add(Me.tabTX)
        Me.tbs.Controls.Add(Me.tabVA)
        Me.tbs.Controls.Add(Me.tabWA)
        Me.tbs.Controls.Add(Me.tabAL)
        Me.tbs.Controls.Add(Me.tabCA)
        Me.tbs.Controls.Add(Me.tabFL)
        Me.tbs.Controls.Add(Me.tabGA)
        Me.tbs.Controls.Add(Me.tabKY)
        Me.tbs.Controls.Add(Me.tabLA)
        Me.tbs.Controls.Add(Me.tabMO)
        Me.tbs.Controls.Add(Me.tabNC)
        Me.tbs.Controls.Add(Me.tabNY)
        Me.tbs.Controls.Add(Me.tabOH)
        Me.tbs.Controls.Add(Me.tabSC)
        Me.tbs.Location = New System.Drawing.Point(148, 16)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(396, 272)
        Me.tbs.TabIndex = 0
        Me.tbs.Visible = False
        '
        'tabNone
        '
        Me.tabNone.Controls.Add(Me.pnlNone)
        Me.tabNone.Location = New System.Drawing.Point(4, 22)
        Me.tabNone.Name = "tabNone"
        Me.tabNone.Size = New System.Drawing.Size(388, 246)
        Me.tabNone.TabIndex = 8
        Me.tabNone.Text = "None"
        '
        'tabAZ
        '
        Me.tabAZ.Controls.Add(Me.pnlAZ)
        Me.tabAZ.Location = New System.Drawing.Point(4, 22)
        Me.tabAZ.Name = "tabAZ"
        Me.tabAZ.Size = New System.Drawing.Size(388, 246)
        Me.tabAZ.TabIndex = 16
        Me.tabAZ.Text = "AZ"
        '
        'pnlAZ
        '
        Me.pnlAZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAZ.Controls.Add(Me.lblAZ_Account)
        Me.pnlAZ.Controls.Add(Me.txtAZ_Account)
        Me.pnlAZ.Controls.Add(Me.lblAZ)
        Me.pnlAZ.Controls.Add(Me.lblAZ_UI_Title)
        Me.pnlAZ.Location = New System.Drawing.Point(4, 4)
        Me.pnlAZ.Name = "pnlAZ"
        Me.pnlAZ.Size = New System.Drawing.Size(372, 228)
        Me.pnlAZ.TabIndex = 9
        Me.pnlAZ.Visible = False
        '
        'lblAZ_Account
        '
        Me.lblAZ_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAZ_Account.Location = New System.Drawing.Point(40, 68)
        Me.lblAZ_Account.Name = "lblAZ_Account"
        Me.lblAZ_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblAZ_Account.TabIndex = 2
        Me.lblAZ_Account.Text = "AZ Account Number:"
        '
        'txtAZ_Account
        '
        Me.txtAZ_Account.Location = New System.Drawing.Point(192, 64)
        Me.txtAZ_Account.MaxLength = 10
        Me.txtAZ_Account.Name = "txtAZ_Account"
        Me.txtAZ_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtAZ_Account.TabIndex = 3
        Me.txtAZ_Account.Text = ""
        '
        'lblAZ
        '
        Me.lblAZ.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAZ.Location = New System.Drawing.Point(16, 16)
        Me.lblAZ.Name = "lblAZ"
        Me.lblAZ.Size = New System.Drawing.Size(132, 16)
        Me.lblAZ.TabIndex = 0
        Me.lblAZ.Text = "Arizona"
        '
        'lblAZ_UI_Title
        '
        Me.lblAZ_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAZ_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblAZ_UI_Title.Name = "lblAZ_UI_Title"
        Me.lblAZ_UI_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblAZ_UI_Title.TabIndex = 1
        Me.lblAZ_UI_Title.Text = "Form UC-020 UI Tax Wage Listing"
        '
        'tabDC
        '
        Me.tabDC.Controls.Add(Me.pnlDC)
        Me.tabDC.Location = New System.Drawing.Point(4, 22)
        Me.tabDC.Name = "tabDC"
        Me.tabDC.Size = New System.Drawing.Size(388, 246)
        Me.tabDC.TabIndex = 22
        Me.tabDC.Text = "DC"
        '
        'pnlDC
        '
        Me.pnlDC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDC.Controls.Add(Me.grpDC_Media)
        Me.pnlDC.Controls.Add(Me.lblDC_Account)
        Me.pnlDC.Controls.Add(Me.txtDC_Account)
        Me.pnlDC.Controls.Add(Me.chkDC_Test)
        Me.pnlDC.Controls.Add(Me.lblDC_Computer)
        Me.pnlDC.Controls.Add(Me.txtDC_Computer)
        Me.pnlDC.Controls.Add(Me.lblDC)
        Me.pnlDC.Controls.Add(Me.lblDC_Title)
        Me.pnlDC.Location = New System.Drawing.Point(8, 9)
        Me.pnlDC.Name = "pnlDC"
        Me.pnlDC.Size = New System.Drawing.Size(372, 228)
        Me.pnlDC.TabIndex = 9
        Me.pnlDC.Visible = False
        '
        'grpDC_Media
        '
        Me.grpDC_Media.Controls.Add(Me.rdoDC_Disk)
        Me.grpDC_Media.Controls.Add(Me.rdoDC_CD)
        Me.grpDC_Media.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDC_Media.Location = New System.Drawing.Point(36, 112)
        Me.grpDC_Media.Name = "grpDC_Media"
        Me.grpDC_Media.Size = New System.Drawing.Size(296, 48)
        Me.grpDC_Media.TabIndex = 9
        Me.grpDC_Media.TabStop = False
        Me.grpDC_Media.Text = "Media"
        '
        'rdoDC_Disk
        '
        Me.rdoDC_Disk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDC_Disk.Location = New System.Drawing.Point(104, 20)
        Me.rdoDC_Disk.Name = "rdoDC_Disk"
        Me.rdoDC_Disk.Size = New System.Drawing.Size(128, 16)
        Me.rdoDC_Disk.TabIndex = 3
        Me.rdoDC_Disk.Text = "3-1/2"" Diskette"
        '
        'rdoDC_CD
        '
        Me.rdoDC_CD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDC_CD.Location = New System.Drawing.Point(20, 20)
        Me.rdoDC_CD.Name = "rdoDC_CD"
        Me.rdoDC_CD.Size = New System.Drawing.Size(64, 16)
        Me.rdoDC_CD.TabIndex = 2
        Me.rdoDC_CD.Text = "CD"
        '
        'lblDC_Account
        '
        Me.lblDC_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDC_Account.Location = New System.Drawing.Point(40, 68)
        Me.lblDC_Account.Name = "lblDC_Account"
        Me.lblDC_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblDC_Account.TabIndex = 2
        Me.lblDC_Account.Text = "DC Employer Account Number:"
        '
        'txtDC_Account
        '
        Me.txtDC_Account.Location = New System.Drawing.Point(192, 64)
        Me.txtDC_Account.MaxLength = 10
        Me.txtDC_Account.Name = "txtDC_Account"
        Me.txtDC_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtDC_Account.TabIndex = 3
        Me.txtDC_Account.Text = ""
        '
        'chkDC_Test
        '
        Me.chkDC_Test.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDC_Test.Location = New System.Drawing.Point(40, 168)
        Me.chkDC_Test.Name = "chkDC_Test"
        Me.chkDC_Test.Size = New System.Drawing.Size(200, 16)
        Me.chkDC_Test.TabIndex = 6
        Me.chkDC_Test.Text = "Check, if this is test data."
        '
        'lblDC_Computer
        '
        Me.lblDC_Computer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDC_Computer.Location = New System.Drawing.Point(40, 92)
        Me.lblDC_Computer.Name = "lblDC_Computer"
        Me.lblDC_Computer.Size = New System.Drawing.Size(144, 16)
        Me.lblDC_Computer.TabIndex = 4
        Me.lblDC_Computer.Text = "Computer Brand:"
        '
        'txtDC_Computer
        '
        Me.txtDC_Computer.Location = New System.Drawing.Point(192, 88)
        Me.txtDC_Computer.MaxLength = 8
        Me.txtDC_Computer.Name = "txtDC_Computer"
        Me.txtDC_Computer.Size = New System.Drawing.Size(104, 20)
        Me.txtDC_Computer.TabIndex = 5
        Me.txtDC_Computer.Text = ""
        '
        'lblDC
        '
        Me.lblDC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDC.Location = New System.Drawing.Point(16, 16)
        Me.lblDC.Name = "lblDC"
        Me.lblDC.Size = New System.Drawing.Size(132, 16)
        Me.lblDC.TabIndex = 0
        Me.lblDC.Text = "District of Columbia"
        '
        'lblDC_Title
        '
        Me.lblDC_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDC_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblDC_Title.Name = "lblDC_Title"
        Me.lblDC_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblDC_Title.TabIndex = 1
        Me.lblDC_Title.Text = "Form UC-30, Employer's Quarterly Contribution and Wage Report"
        '
        'tabIA
        '
        Me.tabIA.Controls.Add(Me.pnlIA)
        Me.tabIA.Location = New System.Drawing.Point(4, 22)
        Me.tabIA.Name = "tabIA"
        Me.tabIA.Size = New System.Drawing.Size(388, 246)
        Me.tabIA.TabIndex = 20
        Me.tabIA.Text = "IA"
        '
        'pnlIA
        '
        Me.pnlIA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlIA.Controls.Add(Me.lblIA_Account)
        Me.pnlIA.Controls.Add(Me.txtIA_Account)
        Me.pnlIA.Controls.Add(Me.lblIA_Computer)
        Me.pnlIA.Controls.Add(Me.txtIA_Computer)
        Me.pnlIA.Controls.Add(Me.lblIA)
        Me.pnlIA.Controls.Add(Me.lblIA_UI_Title)
        Me.pnlIA.Location = New System.Drawing.Point(4, 4)
        Me.pnlIA.Name = "pnlIA"
        Me.pnlIA.Size = New System.Drawing.Size(372, 228)
        Me.pnlIA.TabIndex = 0
        Me.pnlIA.Visible = False
        '
        'lblIA_Account
        '
        Me.lblIA_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_Account.Location = New System.Drawing.Point(40, 64)
        Me.lblIA_Account.Name = "lblIA_Account"
        Me.lblIA_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblIA_Account.TabIndex = 2
        Me.lblIA_Account.Text = "UA Employer Account Number:"
        '
        'txtIA_Account
        '
        Me.txtIA_Account.Location = New System.Drawing.Point(192, 60)
        Me.txtIA_Account.MaxLength = 10
        Me.txtIA_Account.Name = "txtIA_Account"
        Me.txtIA_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtIA_Account.TabIndex = 3
        Me.txtIA_Account.Text = ""
        '
        'lblIA_Computer
        '
        Me.lblIA_Computer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_Computer.Location = New System.Drawing.Point(40, 88)
        Me.lblIA_Computer.Name = "lblIA_Computer"
        Me.lblIA_Computer.Size = New System.Drawing.Size(144, 16)
        Me.lblIA_Computer.TabIndex = 4
        Me.lblIA_Computer.Text = "Computer Brand:"
        '
        'txtIA_Computer
        '
        Me.txtIA_Computer.Location = New System.Drawing.Point(192, 84)
        Me.txtIA_Computer.MaxLength = 8
        Me.txtIA_Computer.Name = "txtIA_Computer"
        Me.txtIA_Computer.Size = New System.Drawing.Size(104, 20)
        Me.txtIA_Computer.TabIndex = 5
        Me.txtIA_Computer.Text = ""
        '
        'lblIA
        '
        Me.lblIA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIA.Location = New System.Drawing.Point(16, 16)
        Me.lblIA.Name = "lblIA"
        Me.lblIA.Size = New System.Drawing.Size(132, 16)
        Me.lblIA.TabIndex = 0
        Me.lblIA.Text = "Iowa"
        '
        'lblIA_UI_Title
        '
        Me.lblIA_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblIA_UI_Title.Name = "lblIA_UI_Title"
        Me.lblIA_UI_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblIA_UI_Title.TabIndex = 1
        Me.lblIA_UI_Title.Text = "Form 65-5300, Employer's Contribution and Wage Report"
        '
        'tabIL
        '
        Me.tabIL.Controls.Add(Me.pnlIL)
        Me.tabIL.Location = New System.Drawing.Point(4, 22)
        Me.tabIL.Name = "tabIL"
        Me.tabIL.Size = New System.Drawing.Size(388, 246)
        Me.tabIL.TabIndex = 3
        Me.tabIL.Text = "IL"
        '
        'tabMD
        '
        Me.tabMD.Controls.Add(Me.pnlMD)
        Me.tabMD.Location = New System.Drawing.Point(4, 22)
        Me.tabMD.Name = "tabMD"
        Me.tabMD.Size = New System.Drawing.Size(388, 246)
        Me.tabMD.TabIndex = 5
        Me.tabMD.Text = "MD"
        '
        'tabNJ
        '
        Me.tabNJ.Controls.Add(Me.pnlNJ)
        Me.tabNJ.Location = New System.Drawing.Point(4, 22)
        Me.tabNJ.Name = "tabNJ"
        Me.tabNJ.Size = New System.Drawing.Size(388, 246)
        Me.tabNJ.TabIndex = 6
        Me.tabNJ.Text = "NJ"
        '
        'tabPA
        '
        Me.tabPA.Controls.Add(Me.pnlPA)
        Me.tabPA.Location = New System.Drawing.Point(4, 22)
        Me.tabPA.Name = "tabPA"
        Me.tabPA.Size = New System.Drawing.Size(388, 246)
        Me.tabPA.TabIndex = 11
        Me.tabPA.Text = "PA"
        '
        'tabTN
        '
        Me.tabTN.Controls.Add(Me.pnlTN)
        Me.tabTN.Location = New System.Drawing.Point(4, 22)
        Me.tabTN.Name = "tabTN"
        Me.tabTN.Size = New System.Drawing.Size(388, 246)
        Me.tabTN.TabIndex = 17
        Me.tabTN.Text = "TN"
        '
        'pnlTN
        '
        Me.pnlTN.Controls.Add(Me.lblTN_Account)
        Me.pnlTN.Controls.Add(Me.txtTN_Account)
        Me.pnlTN.Controls.Add(Me.lblTN)
        Me.pnlTN.Controls.Add(Me.lblTN_UI_Title)
        Me.pnlTN.Location = New System.Drawing.Point(4, 4)
        Me.pnlTN.Name = "pnlTN"
        Me.pnlTN.Size = New System.Drawing.Size(376, 236)
        Me.pnlTN.TabIndex = 1004
        Me.pnlTN.Visible = False
        '
        'lblTN_Account
        '
        Me.lblTN_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTN_Account.Location = New System.Drawing.Point(40, 68)
        Me.lblTN_Account.Name = "lblTN_Account"
        Me.lblTN_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblTN_Account.TabIndex = 6
        Me.lblTN_Account.Text = "TN Account Number:"
        '
        'txtTN_Account
        '
        Me.txtTN_Account.Location = New System.Drawing.Point(192, 64)
        Me.txtTN_Account.MaxLength = 12
        Me.txtTN_Account.Name = "txtTN_Account"
        Me.txtTN_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtTN_Account.TabIndex = 7
        Me.txtTN_Account.Text = ""
        '
        'lblTN
        '
        Me.lblTN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTN.Location = New System.Drawing.Point(16, 16)
        Me.lblTN.Name = "lblTN"
        Me.lblTN.Size = New System.Drawing.Size(132, 16)
        Me.lblTN.TabIndex = 4
        Me.lblTN.Text = "Tennessee"
        '
        'lblTN_UI_Title
        '
        Me.lblTN_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTN_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblTN_UI_Title.Name = "lblTN_UI_Title"
        Me.lblTN_UI_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblTN_UI_Title.TabIndex = 5
        Me.lblTN_UI_Title.Text = "LB-0851 Quarterly Wage Report"
        '
        'tabTX
        '
        Me.tabTX.Controls.Add(Me.pnlTX)
        Me.tabTX.Location = New System.Drawing.Point(4, 22)
        Me.tabTX.Name = "tabTX"
        Me.tabTX.Size = New System.Drawing.Size(388, 246)
        Me.tabTX.TabIndex = 21
        Me.tabTX.Text = "TX"
        '
        'pnlTX
        '
        Me.pnlTX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTX.Controls.Add(Me.grpTX_Media)
        Me.pnlTX.Controls.Add(Me.lblTX_Account)
        Me.pnlTX.Controls.Add(Me.txtTX_Account)
        Me.pnlTX.Controls.Add(Me.lblTX_Computer)
        Me.pnlTX.Controls.Add(Me.txtTX_Computer)
        Me.pnlTX.Controls.Add(Me.lblTX)
        Me.pnlTX.Controls.Add(Me.lblTX_UI_Title)
        Me.pnlTX.Location = New System.Drawing.Point(8, 9)
        Me.pnlTX.Name = "pnlTX"
        Me.pnlTX.Size = New System.Drawing.Size(372, 228)
        Me.pnlTX.TabIndex = 9
        Me.pnlTX.Visible = False
        '
        'grpTX_Media
        '
        Me.grpTX_Media.Controls.Add(Me.rdoTX_Disk)
        Me.grpTX_Media.Controls.Add(Me.rdoTX_CD)
        Me.grpTX_Media.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTX_Media.Location = New System.Drawing.Point(36, 116)
        Me.grpTX_Media.Name = "grpTX_Media"
        Me.grpTX_Media.Size = New System.Drawing.Size(296, 60)
        Me.grpTX_Media.TabIndex = 8
        Me.grpTX_Media.TabStop = False
        Me.grpTX_Media.Text = "Media"
        '
        'rdoTX_Disk
        '
        Me.rdoTX_Disk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoTX_Disk.Location = New System.Drawing.Point(104, 28)
        Me.rdoTX_Disk.Name = "rdoTX_Disk"
        Me.rdoTX_Disk.Size = New System.Drawing.Size(128, 16)
        Me.rdoTX_Disk.TabIndex = 3
        Me.rdoTX_Disk.Text = "3-1/2"" Diskette"
        '
        'rdoTX_CD
        '
        Me.rdoTX_CD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoTX_CD.Location = New System.Drawing.Point(20, 28)
        Me.rdoTX_CD.Name = "rdoTX_CD"
        Me.rdoTX_CD.Size = New System.Drawing.Size(64, 16)
        Me.rdoTX_CD.TabIndex = 2
        Me.rdoTX_CD.Text = "CD-R"
        '
        'lblTX_Account
        '
        Me.lblTX_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTX_Account.Location = New System.Drawing.Point(40, 92)
        Me.lblTX_Account.Name = "lblTX_Account"
        Me.lblTX_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblTX_Account.TabIndex = 6
        Me.lblTX_Account.Text = "TX Employer Account Number:"
        '
        'txtTX_Account
        '
        Me.txtTX_Account.Location = New System.Drawing.Point(192, 88)
        Me.txtTX_Account.MaxLength = 10
        Me.txtTX_Account.Name = "txtTX_Account"
        Me.txtTX_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtTX_Account.TabIndex = 7
        Me.txtTX_Account.Text = ""
        '
        'lblTX_Computer
        '
        Me.lblTX_Computer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTX_Computer.Location = New System.Drawing.Point(40, 68)
        Me.lblTX_Computer.Name = "lblTX_Computer"
        Me.lblTX_Computer.Size = New System.Drawing.Size(144, 16)
        Me.lblTX_Computer.TabIndex = 4
        Me.lblTX_Computer.Text = "Computer Brand:"
        '
        'txtTX_Computer
        '
        Me.txtTX_Computer.Location = New System.Drawing.Point(192, 64)
        Me.txtTX_Computer.MaxLength = 8
        Me.txtTX_Computer.Name = "txtTX_Computer"
        Me.txtTX_Computer.Size = New System.Drawing.Size(104, 20)
        Me.txtTX_Computer.TabIndex = 5
        Me.txtTX_Computer.Text = ""
        '
        'lblTX
        '
        Me.lblTX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTX.Location = New System.Drawing.Point(16, 16)
        Me.lblTX.Name = "lblTX"
        Me.lblTX.Size = New System.Drawing.Size(132, 16)
        Me.lblTX.TabIndex = 0
        Me.lblTX.Text = "Texas"
        '
        'lblTX_UI_Title
        '
        Me.lblTX_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTX_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblTX_UI_Title.Name = "lblTX_UI_Title"
        Me.lblTX_UI_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblTX_UI_Title.TabIndex = 1
        Me.lblTX_UI_Title.Text = "Form C3, Employer's Quarterly Report"
        '
        'tabVA
        '
        Me.tabVA.Controls.Add(Me.pnlVA)
        Me.tabVA.Location = New System.Drawing.Point(4, 22)
        Me.tabVA.Name = "tabVA"
        Me.tabVA.Size = New System.Drawing.Size(388, 246)
        Me.tabVA.TabIndex = 13
        Me.tabVA.Text = "VA"
        '
        'tabWA
        '
        Me.tabWA.Controls.Add(Me.pnlWA)
        Me.tabWA.Location = New System.Drawing.Point(4, 22)
        Me.tabWA.Name = "tabWA"
        Me.tabWA.Size = New System.Drawing.Size(388, 246)
        Me.tabWA.TabIndex = 14
        Me.tabWA.Text = "WA"
        '
        'tabAL
        '
        Me.tabAL.Controls.Add(Me.pnlAL)
        Me.tabAL.Location = New System.Drawing.Point(4, 22)
        Me.tabAL.Name = "tabAL"
        Me.tabAL.Size = New System.Drawing.Size(388, 246)
        Me.tabAL.TabIndex = 0
        Me.tabAL.Text = "AL"
        '
        'tabCA
        '
        Me.tabCA.Controls.Add(Me.pnlCA)
        Me.tabCA.Location = New System.Drawing.Point(4, 22)
        Me.tabCA.Name = "tabCA"
        Me.tabCA.Size = New System.Drawing.Size(388, 246)
        Me.tabCA.TabIndex = 1
        Me.tabCA.Text = "CA"
        '
        'tabFL
        '
        Me.tabFL.Controls.Add(Me.pnlFL)
        Me.tabFL.Location = New System.Drawing.Point(4, 22)
        Me.tabFL.Name = "tabFL"
        Me.tabFL.Size = New System.Drawing.Size(388, 246)
        Me.tabFL.TabIndex = 2
        Me.tabFL.Text = "FL"
        '
        'tabGA
        '
        Me.tabGA.Controls.Add(Me.pnlGA)
        Me.tabGA.Location = New System.Drawing.Point(4, 22)
        Me.tabGA.Name = "tabGA"
        Me.tabGA.Size = New System.Drawing.Size(388, 246)
        Me.tabGA.TabIndex = 19
        Me.tabGA.Text = "GA"
        '
        'pnlGA
        '
        Me.pnlGA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGA.Controls.Add(Me.lblGA_UI_Media)
        Me.pnlGA.Controls.Add(Me.txtGA_UI_Media)
        Me.pnlGA.Controls.Add(Me.chkGA_UI_Test)
        Me.pnlGA.Controls.Add(Me.lblGA)
        Me.pnlGA.Controls.Add(Me.lblGA_UI_Title)
        Me.pnlGA.Location = New System.Drawing.Point(4, 4)
        Me.pnlGA.Name = "pnlGA"
        Me.pnlGA.Size = New System.Drawing.Size(372, 228)
        Me.pnlGA.TabIndex = 9
        Me.pnlGA.Visible = False
        '
        'lblGA_UI_Media
        '
        Me.lblGA_UI_Media.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGA_UI_Media.Location = New System.Drawing.Point(40, 68)
        Me.lblGA_UI_Media.Name = "lblGA_UI_Media"
        Me.lblGA_UI_Media.Size = New System.Drawing.Size(76, 16)
        Me.lblGA_UI_Media.TabIndex = 2
        Me.lblGA_UI_Media.Text = "Media Type"
        '
        'txtGA_UI_Media
        '
        Me.txtGA_UI_Media.Location = New System.Drawing.Point(120, 64)
        Me.txtGA_UI_Media.MaxLength = 10
        Me.txtGA_UI_Media.Name = "txtGA_UI_Media"
        Me.txtGA_UI_Media.Size = New System.Drawing.Size(104, 20)
        Me.txtGA_UI_Media.TabIndex = 3
        Me.txtGA_UI_Media.Text = ""
        '
        'chkGA_UI_Test
        '
        Me.chkGA_UI_Test.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGA_UI_Test.Location = New System.Drawing.Point(40, 92)
        Me.chkGA_UI_Test.Name = "chkGA_UI_Test"
        Me.chkGA_UI_Test.Size = New System.Drawing.Size(200, 16)
        Me.chkGA_UI_Test.TabIndex = 6
        Me.chkGA_UI_Test.Text = "Check, if this is test data."
        '
        'lblGA
        '
        Me.lblGA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGA.Location = New System.Drawing.Point(16, 16)
        Me.lblGA.Name = "lblGA"
        Me.lblGA.Size = New System.Drawing.Size(132, 16)
        Me.lblGA.TabIndex = 0
        Me.lblGA.Text = "Georgia"
        '
        'lblGA_UI_Title
        '
        Me.lblGA_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGA_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblGA_UI_Title.Name = "lblGA_UI_Title"
        Me.lblGA_UI_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblGA_UI_Title.TabIndex = 1
        Me.lblGA_UI_Title.Text = "DOL 4NI UI Report"
        '
        'tabKY
        '
        Me.tabKY.Controls.Add(Me.pnlKY)
        Me.tabKY.Location = New System.Drawing.Point(4, 22)
        Me.tabKY.Name = "tabKY"
        Me.tabKY.Size = New System.Drawing.Size(388, 246)
        Me.tabKY.TabIndex = 4
        Me.tabKY.Text = "KY"
        '
        'tabLA
        '
        Me.tabLA.Controls.Add(Me.pnlLA)
        Me.tabLA.Location = New System.Drawing.Point(4, 22)
        Me.tabLA.Name = "tabLA"
        Me.tabLA.Size = New System.Drawing.Size(388, 246)
        Me.tabLA.TabIndex = 15
        Me.tabLA.Text = "LA"
        '
        'pnlLA
        '
        Me.pnlLA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLA.Controls.Add(Me.lblLA_Account)
        Me.pnlLA.Controls.Add(Me.txtLA_Account)
        Me.pnlLA.Controls.Add(Me.lblLA)
        Me.pnlLA.Controls.Add(Me.lblLA_UI_Title)
        Me.pnlLA.Location = New System.Drawing.Point(4, 5)
        Me.pnlLA.Name = "pnlLA"
        Me.pnlLA.Size = New System.Drawing.Size(380, 236)
        Me.pnlLA.TabIndex = 1008
        Me.pnlLA.Visible = False
        '
        'lblLA_Account
        '
        Me.lblLA_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLA_Account.Location = New System.Drawing.Point(40, 68)
        Me.lblLA_Account.Name = "lblLA_Account"
        Me.lblLA_Account.Size = New System.Drawing.Size(144, 16)
        Me.lblLA_Account.TabIndex = 4
        Me.lblLA_Account.Text = "UI Account Number:"
        '
        'txtLA_Account
        '
        Me.txtLA_Account.Location = New System.Drawing.Point(192, 64)
        Me.txtLA_Account.MaxLength = 8
        Me.txtLA_Account.Name = "txtLA_Account"
        Me.txtLA_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtLA_Account.TabIndex = 5
        Me.txtLA_Account.Text = ""
        '
        'lblLA
        '
        Me.lblLA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLA.Location = New System.Drawing.Point(16, 16)
        Me.lblLA.Name = "lblLA"
        Me.lblLA.Size = New System.Drawing.Size(132, 16)
        Me.lblLA.TabIndex = 0
        Me.lblLA.Text = "Louisiana"
        '
        'lblLA_UI_Title
        '
        Me.lblLA_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLA_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblLA_UI_Title.Name = "lblLA_UI_Title"
        Me.lblLA_UI_Title.Size = New System.Drawing.Size(340, 16)
        Me.lblLA_UI_Title.TabIndex = 1
        Me.lblLA_UI_Title.Text = "Form ES-4, Employer's Quarterly Wage && Tax Report."
        '
        'tabMO
        '
        Me.tabMO.Controls.Add(Me.pnlMO)
        Me.tabMO.Location = New System.Drawing.Point(4, 22)
        Me.tabMO.Name = "tabMO"
        Me.tabMO.Size = New System.Drawing.Size(388, 246)
        Me.tabMO.TabIndex = 18
        Me.tabMO.Text = "MO"
        '
        'pnlMO
        '
        Me.pnlMO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMO.Controls.Add(Me.lblMO_TransmitterNo)
        Me.pnlMO.Controls.Add(Me.txtMO_TransmitterNo)
        Me.pnlMO.Controls.Add(Me.lblMO)
        Me.pnlMO.Controls.Add(Me.lblMO_UI_Title)
        Me.pnlMO.Location = New System.Drawing.Point(4, 4)
        Me.pnlMO.Name = "pnlMO"
        Me.pnlMO.Size = New System.Drawing.Size(380, 240)
        Me.pnlMO.TabIndex = 0
        Me.pnlMO.Visible = False
        '
        'lblMO_TransmitterNo
        '
        Me.lblMO_TransmitterNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMO_TransmitterNo.Location = New System.Drawing.Point(40, 68)
        Me.lblMO_TransmitterNo.Name = "lblMO_TransmitterNo"
        Me.lblMO_TransmitterNo.Size = New System.Drawing.Size(152, 16)
        Me.lblMO_TransmitterNo.TabIndex = 10
        Me.lblMO_TransmitterNo.Text = "Transmitter/Authorization:"
        '
        'txtMO_TransmitterNo
        '
        Me.txtMO_TransmitterNo.Location = New System.Drawing.Point(192, 64)
        Me.txtMO_TransmitterNo.MaxLength = 6
        Me.txtMO_TransmitterNo.Name = "txtMO_TransmitterNo"
        Me.txtMO_TransmitterNo.Size = New System.Drawing.Size(104, 20)
        Me.txtMO_TransmitterNo.TabIndex = 11
        Me.txtMO_TransmitterNo.Text = ""
        '
        'lblMO
        '
        Me.lblMO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMO.Location = New System.Drawing.Point(16, 16)
        Me.lblMO.Name = "lblMO"
        Me.lblMO.Size = New System.Drawing.Size(132, 16)
        Me.lblMO.TabIndex = 8
        Me.lblMO.Text = "Missouri"
        '
        'lblMO_UI_Title
        '
        Me.lblMO_UI_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMO_UI_Title.Location = New System.Drawing.Point(16, 36)
        Me.lblMO_UI_Title.Name = "lblMO_UI_Title"
        Me.lblMO_UI_Title.Size = New System.Drawing.Size(352, 16)
        Me.lblMO_UI_Title.TabIndex = 9
        Me.lblMO_UI_Title.Text = "Form MODES-4-7 Quarterly Unemployment Insurance Employment Report"
        '
        'tabNC
        '
        Me.tabNC.Controls.Add(Me.pnlNC)
        Me.tabNC.Location = New System.Drawing.Point(4, 22)
        Me.tabNC.Name = "tabNC"
        Me.tabNC.Size = New System.Drawing.Size(388, 246)
        Me.tabNC.TabIndex = 9
        Me.tabNC.Text = "NC"
        '
        'tabNY
        '
        Me.tabNY.Controls.Add(Me.pnlNY)
        Me.tabNY.Location = New System.Drawing.Point(4, 22)
        Me.tabNY.Name = "tabNY"
        Me.tabNY.Size = New System.Drawing.Size(388, 246)
        Me.tabNY.TabIndex = 7
        Me.tabNY.Text = "NY"
        '
        'tabOH
        '
        Me.tabOH.Controls.Add(Me.pnlOH)
        Me.tabOH.Location = New System.Drawing.Point(4, 22)
        Me.tabOH.Name = "tabOH"
        Me.tabOH.Size = New System.Drawing.Size(388, 246)
        Me.tabOH.TabIndex = 10
        Me.tabOH.Text = "OH"
        '
        'tabSC
        '
        Me.tabSC.Controls.Add(Me.pnlSC)
        Me.tabSC.Location = New System.Drawing.Point(4, 22)
        Me.tabSC.Name = "tabSC"
        Me.tabSC.Size = New System.Drawing.Size(388, 246)
        Me.tabSC.TabIndex = 12
        Me.tabSC.Text = "SC"
        '
        'frmMMSubmitterState
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(570, 348)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMMSubmitterState"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Magnetic Media Submitter Setup - State"
        Me.grpVA_Media.ResumeLayout(False)
        Me.grpNY_Media.ResumeLayout(False)
        Me.grpCA_Media.ResumeLayout(False)
        Me.pnlCA.ResumeLayout(False)
        Me.pnlFL.ResumeLayout(False)
        Me.pnlAL.ResumeLayout(False)
        Me.pnlNC.ResumeLayout(False)
        Me.pnlNY.ResumeLayout(False)
        Me.pnlVA.ResumeLayout(False)
        Me.pnlNone.ResumeLayout(False)
        Me.pnlMD.ResumeLayout(False)
        Me.pnlSC.ResumeLayout(False)
        Me.pnlPA.ResumeLayout(False)
        Me.pnlNJ.ResumeLayout(False)
        Me.pnlKY.ResumeLayout(False)
        Me.pnlIL.ResumeLayout(False)
        Me.grpIL_Employer.ResumeLayout(False)
        Me.grpIL_FilingType.ResumeLayout(False)
        Me.pnlOH.ResumeLayout(False)
        Me.pnlWA.ResumeLayout(False)
        Me.tbs.ResumeLayout(False)
        Me.tabNone.ResumeLayout(False)
        Me.tabAZ.ResumeLayout(False)
        Me.pnlAZ.ResumeLayout(False)
        Me.tabDC.ResumeLayout(False)
        Me.pnlDC.ResumeLayout(False)
        Me.grpDC_Media.ResumeLayout(False)
        Me.tabIA.ResumeLayout(False)
        Me.pnlIA.ResumeLayout(False)
        Me.tabIL.ResumeLayout(False)
        Me.tabMD.ResumeLayout(False)
        Me.tabNJ.ResumeLayout(False)
        Me.tabPA.ResumeLayout(False)
        Me.tabTN.ResumeLayout(False)
        Me.pnlTN.ResumeLayout(False)
        Me.tabTX.ResumeLayout(False)
        Me.pnlTX.ResumeLayout(False)
        Me.grpTX_Media.ResumeLayout(False)
        Me.tabVA.ResumeLayout(False)
        Me.tabWA.ResumeLayout(False)
        Me.tabAL.ResumeLayout(False)
        Me.tabCA.ResumeLayout(False)
        Me.tabFL.ResumeLayout(False)
        Me.tabGA.ResumeLayout(False)
        Me.pnlGA.ResumeLayout(False)
        Me.tabKY.ResumeLayout(False)
        Me.tabLA.ResumeLayout(False)
        Me.pnlLA.ResumeLayout(False)
        Me.tabMO.ResumeLayout(False)
        Me.pnlMO.ResumeLayout(False)
        Me.tabNC.ResumeLayout(False)
        Me.tabNY.ResumeLayout(False)
        Me.tabOH.ResumeLayout(False)
        Me.tabSC.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
