Partial Public Class frmDefaultInvOpt
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabCon = New System.Windows.Forms.TabControl()
        Me.tabInvInfo = New System.Windows.Forms.TabPage()
        Me.grpSerBur = New System.Windows.Forms.GroupBox()
        Me.btnSerBur = New System.Windows.Forms.Button()
        Me.chkUseSerBur = New System.Windows.Forms.CheckBox()
        Me.grpTermMemo = New System.Windows.Forms.GroupBox()
        Me.chkPntMemo = New System.Windows.Forms.CheckBox()
        Me.lblMemo = New System.Windows.Forms.Label()
        Me.chkPntTerm = New System.Windows.Forms.CheckBox()
        Me.lblTerms = New System.Windows.Forms.Label()
        Me.txtTerms = New System.Windows.Forms.TextBox()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.grpCoInfo = New System.Windows.Forms.GroupBox()
        Me.lblAlternative = New System.Windows.Forms.Label()
        Me.txtCoNum = New System.Windows.Forms.TextBox()
        Me.chkBasicInfo = New System.Windows.Forms.CheckBox()
        Me.chkIncCoNum = New System.Windows.Forms.CheckBox()
        Me.lblCoId = New System.Windows.Forms.Label()
        Me.tabAlternative = New System.Windows.Forms.TabPage()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.cmbState = New System.Windows.Forms.ComboBox()
        Me.txtClntNum = New System.Windows.Forms.TextBox()
        Me.lblClntNum = New System.Windows.Forms.Label()
        Me.lblPostal = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblStreet2 = New System.Windows.Forms.Label()
        Me.lblStreet1 = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtPostal = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtStreet2 = New System.Windows.Forms.TextBox()
        Me.txtStreet1 = New System.Windows.Forms.TextBox()
        Me.chkPntClnt = New System.Windows.Forms.CheckBox()
        Me.tabEmail = New System.Windows.Forms.TabPage()
        Me.grpRecipient = New System.Windows.Forms.GroupBox()
        Me.chkIncCoEmail = New System.Windows.Forms.CheckBox()
        Me.lblEmail2 = New System.Windows.Forms.Label()
        Me.txtEMail2 = New System.Windows.Forms.TextBox()
        Me.lblEMail1 = New System.Windows.Forms.Label()
        Me.txtEmail1 = New System.Windows.Forms.TextBox()
        Me.grpSubject = New System.Windows.Forms.GroupBox()
        Me.txtSubMsg = New System.Windows.Forms.TextBox()
        Me.rbMsgDate = New System.Windows.Forms.RadioButton()
        Me.rbMsgNum = New System.Windows.Forms.RadioButton()
        Me.rbNumDate = New System.Windows.Forms.RadioButton()
        Me.rbMsgNumDate = New System.Windows.Forms.RadioButton()
        Me.rbMsg = New System.Windows.Forms.RadioButton()
        Me.dpkTrnNote = New System.Windows.Forms.DateTimePicker()
        Me.grptrans = New System.Windows.Forms.GroupBox()
        Me.lblDPDNote = New System.Windows.Forms.Label()
        Me.txtSymbol = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtEHFile = New System.Windows.Forms.TextBox()
        Me.chkEHFile = New System.Windows.Forms.CheckBox()
        Me.txtDPDNote = New System.Windows.Forms.TextBox()
        Me.chkUseDPD = New System.Windows.Forms.CheckBox()
        Me.lblSymbol = New System.Windows.Forms.Label()
        Me.txtDPDSymbol = New System.Windows.Forms.TextBox()
        Me.lblDPDSymbol = New System.Windows.Forms.Label()
        Me.tabAdvanced = New System.Windows.Forms.TabPage()
        Me.chkUseMasterOnly = New System.Windows.Forms.CheckBox()
        Me.chkRFCount = New System.Windows.Forms.CheckBox()
        Me.chkAlwaysDefItm = New System.Windows.Forms.CheckBox()
        Me.chkAlwaysDefOpt = New System.Windows.Forms.CheckBox()
        Me.cmbSort = New System.Windows.Forms.ComboBox()
        Me.chkUseLSuffix = New System.Windows.Forms.CheckBox()
        Me.chkOntheFly = New System.Windows.Forms.CheckBox()
        Me.grpInvNum = New System.Windows.Forms.GroupBox()
        Me.btnGlobal = New System.Windows.Forms.Button()
        Me.rbNoInvNum = New System.Windows.Forms.RadioButton()
        Me.rbUseCoInvNum = New System.Windows.Forms.RadioButton()
        Me.rbUseGlbInvNum = New System.Windows.Forms.RadioButton()
        Me.chkPreQtyRO = New System.Windows.Forms.CheckBox()
        Me.lblSort = New System.Windows.Forms.Label()
        Me.grpReadOnly = New System.Windows.Forms.GroupBox()
        Me.chkTermsMemoRO = New System.Windows.Forms.CheckBox()
        Me.chkInvGridRO = New System.Windows.Forms.CheckBox()
        Me.chkInvNumRO = New System.Windows.Forms.CheckBox()
        Me.chkModInvRO = New System.Windows.Forms.CheckBox()
        Me.chkInvDateRO = New System.Windows.Forms.CheckBox()
        Me.btnSuffix = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.grpACoInfo = New System.Windows.Forms.GroupBox()
        Me.txtACoId = New System.Windows.Forms.TextBox()
        Me.chkAIncNum = New System.Windows.Forms.CheckBox()
        Me.lblACoId = New System.Windows.Forms.Label()
        Me.chkABasicInfo = New System.Windows.Forms.CheckBox()
        Me.tabCon.SuspendLayout()
        Me.tabInvInfo.SuspendLayout()
        Me.grpSerBur.SuspendLayout()
        Me.grpTermMemo.SuspendLayout()
        Me.grpCoInfo.SuspendLayout()
        Me.tabAlternative.SuspendLayout()
        Me.tabEmail.SuspendLayout()
        Me.grpRecipient.SuspendLayout()
        Me.grpSubject.SuspendLayout()
        Me.grptrans.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.grpInvNum.SuspendLayout()
        Me.grpReadOnly.SuspendLayout()
        Me.grpACoInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabCon
        '
        Me.tabCon.Controls.Add(Me.tabInvInfo)
        Me.tabCon.Controls.Add(Me.tabAlternative)
        Me.tabCon.Controls.Add(Me.tabEmail)
        Me.tabCon.Controls.Add(Me.tabAdvanced)
        Me.tabCon.Location = New System.Drawing.Point(16, 16)
        Me.tabCon.Name = "tabCon"
        Me.tabCon.SelectedIndex = 0
        Me.tabCon.Size = New System.Drawing.Size(480, 460)
        Me.tabCon.TabIndex = 0
        '
        'tabInvInfo
        '
        Me.tabInvInfo.Controls.Add(Me.grpSerBur)
        Me.tabInvInfo.Controls.Add(Me.grpTermMemo)
        Me.tabInvInfo.Controls.Add(Me.grpCoInfo)
        Me.tabInvInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabInvInfo.Name = "tabInvInfo"
        Me.tabInvInfo.Size = New System.Drawing.Size(472, 434)
        Me.tabInvInfo.TabIndex = 1
        Me.tabInvInfo.Text = "Invoice Information"
        '
        'grpSerBur
        '
        Me.grpSerBur.Controls.Add(Me.btnSerBur)
        Me.grpSerBur.Controls.Add(Me.chkUseSerBur)
        Me.grpSerBur.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSerBur.Location = New System.Drawing.Point(12, 152)
        Me.grpSerBur.Name = "grpSerBur"
        Me.grpSerBur.Size = New System.Drawing.Size(444, 112)
        Me.grpSerBur.TabIndex = 1
        Me.grpSerBur.TabStop = False
        Me.grpSerBur.Text = "Service Bureau "
        '
        'btnSerBur
        '
        Me.btnSerBur.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSerBur.Location = New System.Drawing.Point(292, 28)
        Me.btnSerBur.Name = "btnSerBur"
        Me.btnSerBur.Size = New System.Drawing.Size(140, 23)
        Me.btnSerBur.TabIndex = 1
        Me.btnSerBur.Text = "Service Bureau Setup..."
        '
        'chkUseSerBur
        '
        Me.chkUseSerBur.Checked = True
        Me.chkUseSerBur.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseSerBur.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseSerBur.Location = New System.Drawing.Point(16, 28)
        Me.chkUseSerBur.Name = "chkUseSerBur"
        Me.chkUseSerBur.Size = New System.Drawing.Size(268, 20)
        Me.chkUseSerBur.TabIndex = 0
        Me.chkUseSerBur.Text = "Include Service Bureau Setup on company invoice."
        '
        'grpTermMemo
        '
        Me.grpTermMemo.Controls.Add(Me.chkPntMemo)
        Me.grpTermMemo.Controls.Add(Me.lblMemo)
        Me.grpTermMemo.Controls.Add(Me.chkPntTerm)
        Me.grpTermMemo.Controls.Add(Me.lblTerms)
        Me.grpTermMemo.Controls.Add(Me.txtTerms)
        Me.grpTermMemo.Controls.Add(Me.txtMemo)
        Me.grpTermMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTermMemo.Location = New System.Drawing.Point(12, 12)
        Me.grpTermMemo.Name = "grpTermMemo"
        Me.grpTermMemo.Size = New System.Drawing.Size(448, 128)
        Me.grpTermMemo.TabIndex = 0
        Me.grpTermMemo.TabStop = False
        Me.grpTermMemo.Text = "Terms and Memo Options"
        '
        'chkPntMemo
        '
        Me.chkPntMemo.Checked = True
        Me.chkPntMemo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPntMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPntMemo.Location = New System.Drawing.Point(16, 76)
        Me.chkPntMemo.Name = "chkPntMemo"
        Me.chkPntMemo.Size = New System.Drawing.Size(260, 16)
        Me.chkPntMemo.TabIndex = 3
        Me.chkPntMemo.Text = "Print memo line on the bottom of the invoice."
        '
        'lblMemo
        '
        Me.lblMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMemo.Location = New System.Drawing.Point(32, 96)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(39, 16)
        Me.lblMemo.TabIndex = 4
        Me.lblMemo.Text = "Memo:"
        '
        'chkPntTerm
        '
        Me.chkPntTerm.Checked = True
        Me.chkPntTerm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPntTerm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPntTerm.Location = New System.Drawing.Point(16, 28)
        Me.chkPntTerm.Name = "chkPntTerm"
        Me.chkPntTerm.Size = New System.Drawing.Size(216, 16)
        Me.chkPntTerm.TabIndex = 0
        Me.chkPntTerm.Text = "Print terms of total due on the invoice."
        '
        'lblTerms
        '
        Me.lblTerms.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTerms.Location = New System.Drawing.Point(32, 48)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(39, 16)
        Me.lblTerms.TabIndex = 1
        Me.lblTerms.Text = "Terms:"
        '
        'txtTerms
        '
        Me.txtTerms.Location = New System.Drawing.Point(72, 46)
        Me.txtTerms.MaxLength = 250
        Me.txtTerms.Name = "txtTerms"
        Me.txtTerms.Size = New System.Drawing.Size(360, 20)
        Me.txtTerms.TabIndex = 2
        Me.txtTerms.Text = "Terms:"
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(72, 94)
        Me.txtMemo.MaxLength = 255
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(360, 20)
        Me.txtMemo.TabIndex = 5
        Me.txtMemo.Text = "1.5% Late Fee On Overdue Balances"
        '
        'grpCoInfo
        '
        Me.grpCoInfo.Controls.Add(Me.txtCoNum)
        Me.grpCoInfo.Controls.Add(Me.lblAlternative)
        Me.grpCoInfo.Controls.Add(Me.chkBasicInfo)
        Me.grpCoInfo.Controls.Add(Me.chkIncCoNum)
        Me.grpCoInfo.Controls.Add(Me.lblCoId)
        Me.grpCoInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCoInfo.Location = New System.Drawing.Point(12, 276)
        Me.grpCoInfo.Name = "grpCoInfo"
        Me.grpCoInfo.Size = New System.Drawing.Size(448, 144)
        Me.grpCoInfo.TabIndex = 2
        Me.grpCoInfo.TabStop = False
        Me.grpCoInfo.Text = "Company Information"
        '
        'lblAlternative
        '
        Me.lblAlternative.ForeColor = System.Drawing.Color.Red
        Me.lblAlternative.Location = New System.Drawing.Point(124, 108)
        Me.lblAlternative.Name = "lblAlternative"
        Me.lblAlternative.Size = New System.Drawing.Size(200, 16)
        Me.lblAlternative.TabIndex = 5
        Me.lblAlternative.Text = "Alternative Client Information in Use"
        Me.lblAlternative.Visible = False
        '
        'txtCoNum
        '
        Me.txtCoNum.Location = New System.Drawing.Point(244, 72)
        Me.txtCoNum.MaxLength = 80
        Me.txtCoNum.Name = "txtCoNum"
        Me.txtCoNum.Size = New System.Drawing.Size(152, 20)
        Me.txtCoNum.TabIndex = 3
        Me.txtCoNum.Text = "Company Id Number"
        '
        'chkBasicInfo
        '
        Me.chkBasicInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBasicInfo.Location = New System.Drawing.Point(16, 28)
        Me.chkBasicInfo.Name = "chkBasicInfo"
        Me.chkBasicInfo.Size = New System.Drawing.Size(344, 16)
        Me.chkBasicInfo.TabIndex = 0
        Me.chkBasicInfo.Text = "Include the basic company name and address on the invoice."
        '
        'chkIncCoNum
        '
        Me.chkIncCoNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncCoNum.Location = New System.Drawing.Point(32, 52)
        Me.chkIncCoNum.Name = "chkIncCoNum"
        Me.chkIncCoNum.Size = New System.Drawing.Size(262, 16)
        Me.chkIncCoNum.TabIndex = 1
        Me.chkIncCoNum.Text = "Include company account number on invoice."
        '
        'lblCoId
        '
        Me.lblCoId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoId.Location = New System.Drawing.Point(52, 74)
        Me.lblCoId.Name = "lblCoId"
        Me.lblCoId.Size = New System.Drawing.Size(192, 16)
        Me.lblCoId.TabIndex = 2
        Me.lblCoId.Text = "Account Number for New Companies:"
        '
        'tabAlternative
        '
        Me.tabAlternative.Controls.Add(Me.txtState)
        Me.tabAlternative.Controls.Add(Me.cmbState)
        Me.tabAlternative.Controls.Add(Me.grpACoInfo)
        Me.tabAlternative.Controls.Add(Me.txtClntNum)
        Me.tabAlternative.Controls.Add(Me.lblClntNum)
        Me.tabAlternative.Controls.Add(Me.lblPostal)
        Me.tabAlternative.Controls.Add(Me.lblState)
        Me.tabAlternative.Controls.Add(Me.lblCity)
        Me.tabAlternative.Controls.Add(Me.lblStreet2)
        Me.tabAlternative.Controls.Add(Me.lblStreet1)
        Me.tabAlternative.Controls.Add(Me.lblName)
        Me.tabAlternative.Controls.Add(Me.txtName)
        Me.tabAlternative.Controls.Add(Me.txtPostal)
        Me.tabAlternative.Controls.Add(Me.txtCity)
        Me.tabAlternative.Controls.Add(Me.txtStreet2)
        Me.tabAlternative.Controls.Add(Me.txtStreet1)
        Me.tabAlternative.Controls.Add(Me.chkPntClnt)
        Me.tabAlternative.Location = New System.Drawing.Point(4, 22)
        Me.tabAlternative.Name = "tabAlternative"
        Me.tabAlternative.Size = New System.Drawing.Size(472, 434)
        Me.tabAlternative.TabIndex = 0
        Me.tabAlternative.Text = "Alternative Client Information"
        '
        'txtState
        '
        Me.txtState.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtState.Location = New System.Drawing.Point(128, 160)
        Me.txtState.MaxLength = 20
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(31, 13)
        Me.txtState.TabIndex = 10
        Me.txtState.Text = ""
        '
        'cmbState
        '
        Me.cmbState.DropDownWidth = 170
        Me.cmbState.Location = New System.Drawing.Point(124, 156)
        Me.cmbState.MaxLength = 2
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(52, 21)
        Me.cmbState.Sorted = True
        Me.cmbState.TabIndex = 11
        Me.cmbState.TabStop = False
        '
        'txtClntNum
        '
        Me.txtClntNum.Location = New System.Drawing.Point(124, 216)
        Me.txtClntNum.MaxLength = 80
        Me.txtClntNum.Name = "txtClntNum"
        Me.txtClntNum.Size = New System.Drawing.Size(156, 20)
        Me.txtClntNum.TabIndex = 15
        Me.txtClntNum.Text = "Client Number"
        '
        'lblClntNum
        '
        Me.lblClntNum.Enabled = False
        Me.lblClntNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblClntNum.Location = New System.Drawing.Point(36, 220)
        Me.lblClntNum.Name = "lblClntNum"
        Me.lblClntNum.Size = New System.Drawing.Size(88, 16)
        Me.lblClntNum.TabIndex = 14
        Me.lblClntNum.Text = "Account Number:"
        '
        'lblPostal
        '
        Me.lblPostal.Enabled = False
        Me.lblPostal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPostal.Location = New System.Drawing.Point(36, 192)
        Me.lblPostal.Name = "lblPostal"
        Me.lblPostal.Size = New System.Drawing.Size(66, 16)
        Me.lblPostal.TabIndex = 12
        Me.lblPostal.Text = "Postal Code:"
        '
        'lblState
        '
        Me.lblState.Enabled = False
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.Location = New System.Drawing.Point(36, 156)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(75, 16)
        Me.lblState.TabIndex = 9
        Me.lblState.Text = "State/Provice:"
        '
        'lblCity
        '
        Me.lblCity.Enabled = False
        Me.lblCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCity.Location = New System.Drawing.Point(36, 132)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(24, 16)
        Me.lblCity.TabIndex = 7
        Me.lblCity.Text = "City"
        '
        'lblStreet2
        '
        Me.lblStreet2.Enabled = False
        Me.lblStreet2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStreet2.Location = New System.Drawing.Point(36, 104)
        Me.lblStreet2.Name = "lblStreet2"
        Me.lblStreet2.Size = New System.Drawing.Size(46, 16)
        Me.lblStreet2.TabIndex = 5
        Me.lblStreet2.Text = "Address:"
        '
        'lblStreet1
        '
        Me.lblStreet1.Enabled = False
        Me.lblStreet1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStreet1.Location = New System.Drawing.Point(36, 76)
        Me.lblStreet1.Name = "lblStreet1"
        Me.lblStreet1.Size = New System.Drawing.Size(49, 16)
        Me.lblStreet1.TabIndex = 3
        Me.lblStreet1.Text = "Address:"
        '
        'lblName
        '
        Me.lblName.Enabled = False
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(36, 48)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(34, 16)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Enabled = False
        Me.txtName.Location = New System.Drawing.Point(124, 44)
        Me.txtName.MaxLength = 255
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(328, 20)
        Me.txtName.TabIndex = 2
        Me.txtName.Text = "Name"
        '
        'txtPostal
        '
        Me.txtPostal.Enabled = False
        Me.txtPostal.Location = New System.Drawing.Point(124, 188)
        Me.txtPostal.MaxLength = 20
        Me.txtPostal.Name = "txtPostal"
        Me.txtPostal.Size = New System.Drawing.Size(96, 20)
        Me.txtPostal.TabIndex = 13
        Me.txtPostal.Text = "Postal"
        '
        'txtCity
        '
        Me.txtCity.Enabled = False
        Me.txtCity.Location = New System.Drawing.Point(124, 128)
        Me.txtCity.MaxLength = 80
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(152, 20)
        Me.txtCity.TabIndex = 8
        Me.txtCity.Text = "City"
        '
        'txtStreet2
        '
        Me.txtStreet2.Enabled = False
        Me.txtStreet2.Location = New System.Drawing.Point(124, 100)
        Me.txtStreet2.MaxLength = 255
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(328, 20)
        Me.txtStreet2.TabIndex = 6
        Me.txtStreet2.Text = "Address2"
        '
        'txtStreet1
        '
        Me.txtStreet1.Enabled = False
        Me.txtStreet1.Location = New System.Drawing.Point(124, 72)
        Me.txtStreet1.MaxLength = 255
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(328, 20)
        Me.txtStreet1.TabIndex = 4
        Me.txtStreet1.Text = "Address1"
        '
        'chkPntClnt
        '
        Me.chkPntClnt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPntClnt.Location = New System.Drawing.Point(20, 20)
        Me.chkPntClnt.Name = "chkPntClnt"
        Me.chkPntClnt.Size = New System.Drawing.Size(272, 16)
        Me.chkPntClnt.TabIndex = 0
        Me.chkPntClnt.Text = "Print this address as the client on the invoice."
        '
        'tabEmail
        '
        Me.tabEmail.Controls.Add(Me.grpRecipient)
        Me.tabEmail.Controls.Add(Me.grpSubject)
        Me.tabEmail.Controls.Add(Me.grptrans)
        Me.tabEmail.Location = New System.Drawing.Point(4, 22)
        Me.tabEmail.Name = "tabEmail"
        Me.tabEmail.Size = New System.Drawing.Size(472, 434)
        Me.tabEmail.TabIndex = 3
        Me.tabEmail.Text = "Email"
        '
        'grpRecipient
        '
        Me.grpRecipient.Controls.Add(Me.chkIncCoEmail)
        Me.grpRecipient.Controls.Add(Me.lblEmail2)
        Me.grpRecipient.Controls.Add(Me.txtEMail2)
        Me.grpRecipient.Controls.Add(Me.lblEMail1)
        Me.grpRecipient.Controls.Add(Me.txtEmail1)
        Me.grpRecipient.Location = New System.Drawing.Point(12, 12)
        Me.grpRecipient.Name = "grpRecipient"
        Me.grpRecipient.Size = New System.Drawing.Size(448, 104)
        Me.grpRecipient.TabIndex = 0
        Me.grpRecipient.TabStop = False
        Me.grpRecipient.Text = "Recipients"
        '
        'chkIncCoEmail
        '
        Me.chkIncCoEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncCoEmail.Location = New System.Drawing.Point(16, 28)
        Me.chkIncCoEmail.Name = "chkIncCoEmail"
        Me.chkIncCoEmail.Size = New System.Drawing.Size(368, 16)
        Me.chkIncCoEmail.TabIndex = 0
        Me.chkIncCoEmail.Text = "Include company email address from payroll mode (new companies only)."
        '
        'lblEmail2
        '
        Me.lblEmail2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmail2.Location = New System.Drawing.Point(16, 74)
        Me.lblEmail2.Name = "lblEmail2"
        Me.lblEmail2.Size = New System.Drawing.Size(64, 16)
        Me.lblEmail2.TabIndex = 3
        Me.lblEmail2.Text = "Recipient 2:"
        '
        'txtEMail2
        '
        Me.txtEMail2.Location = New System.Drawing.Point(84, 72)
        Me.txtEMail2.MaxLength = 200
        Me.txtEMail2.Name = "txtEMail2"
        Me.txtEMail2.Size = New System.Drawing.Size(348, 20)
        Me.txtEMail2.TabIndex = 4
        Me.txtEMail2.Text = "Email@address"
        '
        'lblEMail1
        '
        Me.lblEMail1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEMail1.Location = New System.Drawing.Point(16, 52)
        Me.lblEMail1.Name = "lblEMail1"
        Me.lblEMail1.Size = New System.Drawing.Size(60, 16)
        Me.lblEMail1.TabIndex = 1
        Me.lblEMail1.Text = "Recipient 1:"
        '
        'txtEmail1
        '
        Me.txtEmail1.Location = New System.Drawing.Point(84, 48)
        Me.txtEmail1.MaxLength = 200
        Me.txtEmail1.Name = "txtEmail1"
        Me.txtEmail1.ReadOnly = True
        Me.txtEmail1.Size = New System.Drawing.Size(348, 20)
        Me.txtEmail1.TabIndex = 2
        Me.txtEmail1.Text = "( Reserved For Individual Companies )"
        '
        'grpSubject
        '
        Me.grpSubject.Controls.Add(Me.txtSubMsg)
        Me.grpSubject.Controls.Add(Me.rbMsgDate)
        Me.grpSubject.Controls.Add(Me.rbMsgNum)
        Me.grpSubject.Controls.Add(Me.rbNumDate)
        Me.grpSubject.Controls.Add(Me.rbMsgNumDate)
        Me.grpSubject.Controls.Add(Me.rbMsg)
        Me.grpSubject.Controls.Add(Me.dpkTrnNote)
        Me.grpSubject.Location = New System.Drawing.Point(12, 124)
        Me.grpSubject.Name = "grpSubject"
        Me.grpSubject.Size = New System.Drawing.Size(448, 140)
        Me.grpSubject.TabIndex = 2
        Me.grpSubject.TabStop = False
        Me.grpSubject.Text = "Subject Title"
        '
        'txtSubMsg
        '
        Me.txtSubMsg.Location = New System.Drawing.Point(112, 28)
        Me.txtSubMsg.MaxLength = 166
        Me.txtSubMsg.Name = "txtSubMsg"
        Me.txtSubMsg.Size = New System.Drawing.Size(308, 20)
        Me.txtSubMsg.TabIndex = 0
        Me.txtSubMsg.Text = "TextBox1"
        '
        'rbMsgDate
        '
        Me.rbMsgDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbMsgDate.Location = New System.Drawing.Point(16, 72)
        Me.rbMsgDate.Name = "rbMsgDate"
        Me.rbMsgDate.Size = New System.Drawing.Size(164, 16)
        Me.rbMsgDate.TabIndex = 2
        Me.rbMsgDate.Text = "Message and Date"
        '
        'rbMsgNum
        '
        Me.rbMsgNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbMsgNum.Location = New System.Drawing.Point(16, 52)
        Me.rbMsgNum.Name = "rbMsgNum"
        Me.rbMsgNum.Size = New System.Drawing.Size(200, 16)
        Me.rbMsgNum.TabIndex = 1
        Me.rbMsgNum.Text = "Message and Invoice Id"
        '
        'rbNumDate
        '
        Me.rbNumDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbNumDate.Location = New System.Drawing.Point(16, 112)
        Me.rbNumDate.Name = "rbNumDate"
        Me.rbNumDate.Size = New System.Drawing.Size(196, 16)
        Me.rbNumDate.TabIndex = 4
        Me.rbNumDate.Text = "Invoice Id and Invoice Date"
        '
        'rbMsgNumDate
        '
        Me.rbMsgNumDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbMsgNumDate.Location = New System.Drawing.Point(16, 92)
        Me.rbMsgNumDate.Name = "rbMsgNumDate"
        Me.rbMsgNumDate.Size = New System.Drawing.Size(248, 16)
        Me.rbMsgNumDate.TabIndex = 3
        Me.rbMsgNumDate.Text = "Message, Invoice Id, and Invoice Date"
        '
        'rbMsg
        '
        Me.rbMsg.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbMsg.Location = New System.Drawing.Point(16, 32)
        Me.rbMsg.Name = "rbMsg"
        Me.rbMsg.Size = New System.Drawing.Size(100, 16)
        Me.rbMsg.TabIndex = 0
        Me.rbMsg.Text = "Message Only:"
        '
        'dpkTrnNote
        '
        Me.dpkTrnNote.Location = New System.Drawing.Point(264, 56)
        Me.dpkTrnNote.Name = "dpkTrnNote"
        Me.dpkTrnNote.Size = New System.Drawing.Size(160, 20)
        Me.dpkTrnNote.TabIndex = 8
        Me.dpkTrnNote.Value = New Date(2003, 8, 15, 15, 12, 34, 111)
        Me.dpkTrnNote.Visible = False
        '
        'grptrans
        '
        Me.grptrans.Controls.Add(Me.lblDPDNote)
        Me.grptrans.Controls.Add(Me.txtSymbol)
        Me.grptrans.Controls.Add(Me.btnBrowse)
        Me.grptrans.Controls.Add(Me.txtEHFile)
        Me.grptrans.Controls.Add(Me.chkEHFile)
        Me.grptrans.Controls.Add(Me.txtDPDNote)
        Me.grptrans.Controls.Add(Me.chkUseDPD)
        Me.grptrans.Controls.Add(Me.lblSymbol)
        Me.grptrans.Controls.Add(Me.txtDPDSymbol)
        Me.grptrans.Controls.Add(Me.lblDPDSymbol)
        Me.grptrans.Location = New System.Drawing.Point(12, 272)
        Me.grptrans.Name = "grptrans"
        Me.grptrans.Size = New System.Drawing.Size(448, 152)
        Me.grptrans.TabIndex = 0
        Me.grptrans.TabStop = False
        Me.grptrans.Text = "Transmittal Information"
        '
        'lblDPDNote
        '
        Me.lblDPDNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDPDNote.Location = New System.Drawing.Point(36, 104)
        Me.lblDPDNote.Name = "lblDPDNote"
        Me.lblDPDNote.Size = New System.Drawing.Size(56, 16)
        Me.lblDPDNote.TabIndex = 6
        Me.lblDPDNote.Text = "Title Note:"
        '
        'txtSymbol
        '
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSymbol.Location = New System.Drawing.Point(220, 50)
        Me.txtSymbol.MaxLength = 1
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(16, 20)
        Me.txtSymbol.TabIndex = 4
        Me.txtSymbol.Text = "TextBox1"
        '
        'btnBrowse
        '
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(408, 28)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(24, 20)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtEHFile
        '
        Me.txtEHFile.Location = New System.Drawing.Point(112, 28)
        Me.txtEHFile.MaxLength = 255
        Me.txtEHFile.Name = "txtEHFile"
        Me.txtEHFile.Size = New System.Drawing.Size(296, 20)
        Me.txtEHFile.TabIndex = 1
        Me.txtEHFile.Text = "TextBox1"
        '
        'chkEHFile
        '
        Me.chkEHFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEHFile.Location = New System.Drawing.Point(16, 30)
        Me.chkEHFile.Name = "chkEHFile"
        Me.chkEHFile.Size = New System.Drawing.Size(112, 16)
        Me.chkEHFile.TabIndex = 0
        Me.chkEHFile.Text = "Use header file:"
        '
        'txtDPDNote
        '
        Me.txtDPDNote.Location = New System.Drawing.Point(92, 100)
        Me.txtDPDNote.Name = "txtDPDNote"
        Me.txtDPDNote.Size = New System.Drawing.Size(316, 20)
        Me.txtDPDNote.TabIndex = 7
        Me.txtDPDNote.Text = "Note"
        '
        'chkUseDPD
        '
        Me.chkUseDPD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseDPD.Location = New System.Drawing.Point(16, 80)
        Me.chkUseDPD.Name = "chkUseDPD"
        Me.chkUseDPD.Size = New System.Drawing.Size(208, 16)
        Me.chkUseDPD.TabIndex = 5
        Me.chkUseDPD.Text = "Display deposit payment due options."
        '
        'lblSymbol
        '
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSymbol.Location = New System.Drawing.Point(36, 52)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(204, 16)
        Me.lblSymbol.TabIndex = 3
        Me.lblSymbol.Text = "Surround header file with this symbol:"
        '
        'txtDPDSymbol
        '
        Me.txtDPDSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDPDSymbol.Location = New System.Drawing.Point(276, 122)
        Me.txtDPDSymbol.MaxLength = 1
        Me.txtDPDSymbol.Name = "txtDPDSymbol"
        Me.txtDPDSymbol.Size = New System.Drawing.Size(16, 20)
        Me.txtDPDSymbol.TabIndex = 9
        Me.txtDPDSymbol.Text = ""
        '
        'lblDPDSymbol
        '
        Me.lblDPDSymbol.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDPDSymbol.Location = New System.Drawing.Point(36, 124)
        Me.lblDPDSymbol.Name = "lblDPDSymbol"
        Me.lblDPDSymbol.Size = New System.Drawing.Size(250, 16)
        Me.lblDPDSymbol.TabIndex = 8
        Me.lblDPDSymbol.Text = "Surround deposit payments due with this symbol:"
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Controls.Add(Me.chkUseMasterOnly)
        Me.tabAdvanced.Controls.Add(Me.chkRFCount)
        Me.tabAdvanced.Controls.Add(Me.chkAlwaysDefItm)
        Me.tabAdvanced.Controls.Add(Me.chkAlwaysDefOpt)
        Me.tabAdvanced.Controls.Add(Me.cmbSort)
        Me.tabAdvanced.Controls.Add(Me.chkUseLSuffix)
        Me.tabAdvanced.Controls.Add(Me.chkOntheFly)
        Me.tabAdvanced.Controls.Add(Me.grpInvNum)
        Me.tabAdvanced.Controls.Add(Me.chkPreQtyRO)
        Me.tabAdvanced.Controls.Add(Me.lblSort)
        Me.tabAdvanced.Controls.Add(Me.grpReadOnly)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Size = New System.Drawing.Size(472, 434)
        Me.tabAdvanced.TabIndex = 2
        Me.tabAdvanced.Text = "Advanced"
        '
        'chkUseMasterOnly
        '
        Me.chkUseMasterOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseMasterOnly.Location = New System.Drawing.Point(12, 56)
        Me.chkUseMasterOnly.Name = "chkUseMasterOnly"
        Me.chkUseMasterOnly.Size = New System.Drawing.Size(356, 16)
        Me.chkUseMasterOnly.TabIndex = 2
        Me.chkUseMasterOnly.Text = "Modify default invoice items from Master Billing Setup only."
        '
        'chkRFCount
        '
        Me.chkRFCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRFCount.Location = New System.Drawing.Point(12, 116)
        Me.chkRFCount.Name = "chkRFCount"
        Me.chkRFCount.Size = New System.Drawing.Size(440, 16)
        Me.chkRFCount.TabIndex = 5
        Me.chkRFCount.Text = "Display current quantity/count from payroll records when refreshing a modified inv" & _
        "oice."
        '
        'chkAlwaysDefItm
        '
        Me.chkAlwaysDefItm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAlwaysDefItm.Location = New System.Drawing.Point(12, 36)
        Me.chkAlwaysDefItm.Name = "chkAlwaysDefItm"
        Me.chkAlwaysDefItm.Size = New System.Drawing.Size(340, 16)
        Me.chkAlwaysDefItm.TabIndex = 1
        Me.chkAlwaysDefItm.Text = "Have all companies use default invoice items on new invoices."
        '
        'chkAlwaysDefOpt
        '
        Me.chkAlwaysDefOpt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAlwaysDefOpt.Location = New System.Drawing.Point(12, 16)
        Me.chkAlwaysDefOpt.Name = "chkAlwaysDefOpt"
        Me.chkAlwaysDefOpt.Size = New System.Drawing.Size(312, 16)
        Me.chkAlwaysDefOpt.TabIndex = 0
        Me.chkAlwaysDefOpt.Text = "Have all companies use default options on new invoices."
        '
        'cmbSort
        '
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.Location = New System.Drawing.Point(116, 156)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(280, 21)
        Me.cmbSort.TabIndex = 7
        '
        'chkUseLSuffix
        '
        Me.chkUseLSuffix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseLSuffix.Location = New System.Drawing.Point(12, 96)
        Me.chkUseLSuffix.Name = "chkUseLSuffix"
        Me.chkUseLSuffix.Size = New System.Drawing.Size(232, 16)
        Me.chkUseLSuffix.TabIndex = 4
        Me.chkUseLSuffix.Text = "Use the suffix id entry from the last invoice."
        '
        'chkOntheFly
        '
        Me.chkOntheFly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOntheFly.Location = New System.Drawing.Point(12, 76)
        Me.chkOntheFly.Name = "chkOntheFly"
        Me.chkOntheFly.Size = New System.Drawing.Size(336, 16)
        Me.chkOntheFly.TabIndex = 3
        Me.chkOntheFly.Text = "Allow adding  items on the invoice."
        '
        'grpInvNum
        '
        Me.grpInvNum.Controls.Add(Me.btnGlobal)
        Me.grpInvNum.Controls.Add(Me.rbNoInvNum)
        Me.grpInvNum.Controls.Add(Me.rbUseCoInvNum)
        Me.grpInvNum.Controls.Add(Me.rbUseGlbInvNum)
        Me.grpInvNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpInvNum.Location = New System.Drawing.Point(12, 328)
        Me.grpInvNum.Name = "grpInvNum"
        Me.grpInvNum.Size = New System.Drawing.Size(440, 89)
        Me.grpInvNum.TabIndex = 9
        Me.grpInvNum.TabStop = False
        Me.grpInvNum.Text = " Invoice Number Incrementing Option"
        '
        'btnGlobal
        '
        Me.btnGlobal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGlobal.Location = New System.Drawing.Point(296, 40)
        Me.btnGlobal.Name = "btnGlobal"
        Me.btnGlobal.Size = New System.Drawing.Size(132, 24)
        Me.btnGlobal.TabIndex = 4
        Me.btnGlobal.Text = "Edit Global Number..."
        Me.btnGlobal.Visible = False
        '
        'rbNoInvNum
        '
        Me.rbNoInvNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbNoInvNum.Location = New System.Drawing.Point(16, 64)
        Me.rbNoInvNum.Name = "rbNoInvNum"
        Me.rbNoInvNum.Size = New System.Drawing.Size(188, 16)
        Me.rbNoInvNum.TabIndex = 2
        Me.rbNoInvNum.Text = "Do not increment invoice numbers."
        '
        'rbUseCoInvNum
        '
        Me.rbUseCoInvNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbUseCoInvNum.Location = New System.Drawing.Point(16, 24)
        Me.rbUseCoInvNum.Name = "rbUseCoInvNum"
        Me.rbUseCoInvNum.Size = New System.Drawing.Size(216, 16)
        Me.rbUseCoInvNum.TabIndex = 0
        Me.rbUseCoInvNum.Text = "Use company invoice numbering system."
        '
        'rbUseGlbInvNum
        '
        Me.rbUseGlbInvNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbUseGlbInvNum.Location = New System.Drawing.Point(16, 44)
        Me.rbUseGlbInvNum.Name = "rbUseGlbInvNum"
        Me.rbUseGlbInvNum.Size = New System.Drawing.Size(208, 16)
        Me.rbUseGlbInvNum.TabIndex = 1
        Me.rbUseGlbInvNum.Text = "Use global invoice numbering system."
        '
        'chkPreQtyRO
        '
        Me.chkPreQtyRO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPreQtyRO.Location = New System.Drawing.Point(12, 136)
        Me.chkPreQtyRO.Name = "chkPreQtyRO"
        Me.chkPreQtyRO.Size = New System.Drawing.Size(376, 16)
        Me.chkPreQtyRO.TabIndex = 6
        Me.chkPreQtyRO.Text = "Designate preexisting quantity/count fields on invoice as read only."
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(12, 160)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(104, 16)
        Me.lblSort.TabIndex = 5
        Me.lblSort.Text = "Sort Invoice List By:"
        '
        'grpReadOnly
        '
        Me.grpReadOnly.Controls.Add(Me.chkTermsMemoRO)
        Me.grpReadOnly.Controls.Add(Me.chkInvGridRO)
        Me.grpReadOnly.Controls.Add(Me.chkInvNumRO)
        Me.grpReadOnly.Controls.Add(Me.chkModInvRO)
        Me.grpReadOnly.Controls.Add(Me.chkInvDateRO)
        Me.grpReadOnly.Controls.Add(Me.btnSuffix)
        Me.grpReadOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpReadOnly.Location = New System.Drawing.Point(12, 188)
        Me.grpReadOnly.Name = "grpReadOnly"
        Me.grpReadOnly.Size = New System.Drawing.Size(440, 129)
        Me.grpReadOnly.TabIndex = 8
        Me.grpReadOnly.TabStop = False
        Me.grpReadOnly.Text = "Select Modified Invoice Read Only Options "
        '
        'chkTermsMemoRO
        '
        Me.chkTermsMemoRO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTermsMemoRO.Location = New System.Drawing.Point(16, 64)
        Me.chkTermsMemoRO.Name = "chkTermsMemoRO"
        Me.chkTermsMemoRO.Size = New System.Drawing.Size(120, 16)
        Me.chkTermsMemoRO.TabIndex = 2
        Me.chkTermsMemoRO.Text = "Terms and Memo"
        '
        'chkInvGridRO
        '
        Me.chkInvGridRO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInvGridRO.Location = New System.Drawing.Point(16, 104)
        Me.chkInvGridRO.Name = "chkInvGridRO"
        Me.chkInvGridRO.Size = New System.Drawing.Size(104, 16)
        Me.chkInvGridRO.TabIndex = 4
        Me.chkInvGridRO.Text = "Invoice Grid"
        '
        'chkInvNumRO
        '
        Me.chkInvNumRO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInvNumRO.Location = New System.Drawing.Point(16, 84)
        Me.chkInvNumRO.Name = "chkInvNumRO"
        Me.chkInvNumRO.Size = New System.Drawing.Size(104, 16)
        Me.chkInvNumRO.TabIndex = 3
        Me.chkInvNumRO.Text = "Invoice Number"
        '
        'chkModInvRO
        '
        Me.chkModInvRO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModInvRO.Location = New System.Drawing.Point(16, 24)
        Me.chkModInvRO.Name = "chkModInvRO"
        Me.chkModInvRO.Size = New System.Drawing.Size(268, 16)
        Me.chkModInvRO.TabIndex = 0
        Me.chkModInvRO.Text = "Designate entire modified invoice as read only"
        '
        'chkInvDateRO
        '
        Me.chkInvDateRO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInvDateRO.Location = New System.Drawing.Point(16, 44)
        Me.chkInvDateRO.Name = "chkInvDateRO"
        Me.chkInvDateRO.Size = New System.Drawing.Size(104, 16)
        Me.chkInvDateRO.TabIndex = 1
        Me.chkInvDateRO.Text = "Invoice Date"
        '
        'btnSuffix
        '
        Me.btnSuffix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSuffix.Location = New System.Drawing.Point(244, 56)
        Me.btnSuffix.Name = "btnSuffix"
        Me.btnSuffix.Size = New System.Drawing.Size(128, 24)
        Me.btnSuffix.TabIndex = 4
        Me.btnSuffix.TabStop = False
        Me.btnSuffix.Text = "invisibleEditSuffix>>"
        Me.btnSuffix.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(512, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(512, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(512, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'grpACoInfo
        '
        Me.grpACoInfo.Controls.Add(Me.txtACoId)
        Me.grpACoInfo.Controls.Add(Me.chkAIncNum)
        Me.grpACoInfo.Controls.Add(Me.lblACoId)
        Me.grpACoInfo.Controls.Add(Me.chkABasicInfo)
        Me.grpACoInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpACoInfo.Location = New System.Drawing.Point(36, 272)
        Me.grpACoInfo.Name = "grpACoInfo"
        Me.grpACoInfo.Size = New System.Drawing.Size(416, 132)
        Me.grpACoInfo.TabIndex = 16
        Me.grpACoInfo.TabStop = False
        Me.grpACoInfo.Text = "Company Information"
        '
        'txtACoId
        '
        Me.txtACoId.Location = New System.Drawing.Point(240, 68)
        Me.txtACoId.MaxLength = 80
        Me.txtACoId.Name = "txtACoId"
        Me.txtACoId.Size = New System.Drawing.Size(152, 20)
        Me.txtACoId.TabIndex = 3
        Me.txtACoId.Text = ""
        '
        'chkAIncNum
        '
        Me.chkAIncNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAIncNum.Location = New System.Drawing.Point(32, 48)
        Me.chkAIncNum.Name = "chkAIncNum"
        Me.chkAIncNum.Size = New System.Drawing.Size(268, 16)
        Me.chkAIncNum.TabIndex = 1
        Me.chkAIncNum.Text = "Include company account number on invoice."
        '
        'lblACoId
        '
        Me.lblACoId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblACoId.Location = New System.Drawing.Point(52, 72)
        Me.lblACoId.Name = "lblACoId"
        Me.lblACoId.Size = New System.Drawing.Size(188, 16)
        Me.lblACoId.TabIndex = 2
        Me.lblACoId.Text = "Account Number for New Companies:"
        '
        'chkABasicInfo
        '
        Me.chkABasicInfo.Enabled = False
        Me.chkABasicInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkABasicInfo.Location = New System.Drawing.Point(12, 28)
        Me.chkABasicInfo.Name = "chkABasicInfo"
        Me.chkABasicInfo.Size = New System.Drawing.Size(344, 16)
        Me.chkABasicInfo.TabIndex = 0
        Me.chkABasicInfo.Text = "Include the client and basic company information on invoice."
        '
        'frmDefaultInvOpt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(622, 492)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabCon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDefaultInvOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Default Invoice Options (Global)"
        Me.tabCon.ResumeLayout(False)
        Me.tabInvInfo.ResumeLayout(False)
        Me.grpSerBur.ResumeLayout(False)
        Me.grpTermMemo.ResumeLayout(False)
        Me.grpCoInfo.ResumeLayout(False)
        Me.tabAlternative.ResumeLayout(False)
        Me.tabEmail.ResumeLayout(False)
        Me.grpRecipient.ResumeLayout(False)
        Me.grpSubject.ResumeLayout(False)
        Me.grptrans.ResumeLayout(False)
        Me.tabAdvanced.ResumeLayout(False)
        Me.grpInvNum.ResumeLayout(False)
        Me.grpReadOnly.ResumeLayout(False)
        Me.grpACoInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
