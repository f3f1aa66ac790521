Partial Public Class frmRpTX_StateUI_Setup
   Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Me.lblMonth1 = New System.Windows.Forms.Label()
      Me.txtMonth1 = New System.Windows.Forms.TextBox()
      Me.txtMonth2 = New System.Windows.Forms.TextBox()
      Me.txtMonth3 = New System.Windows.Forms.TextBox()
      Me.grpEmCount = New System.Windows.Forms.GroupBox()
      Me.lblCount = New System.Windows.Forms.Label()
      Me.lblEmployees = New System.Windows.Forms.Label()
      Me.lblMonth3 = New System.Windows.Forms.Label()
      Me.lblMonth2 = New System.Windows.Forms.Label()
      Me.lbl0 = New System.Windows.Forms.Label()
      Me.txt0 = New System.Windows.Forms.TextBox()
      Me.btnOK = New System.Windows.Forms.Button()
      Me.btnCancel = New System.Windows.Forms.Button()
      Me.btnHelp = New System.Windows.Forms.Button()
      Me.txt1 = New System.Windows.Forms.TextBox()
      Me.lbl1 = New System.Windows.Forms.Label()
      Me.txt2 = New System.Windows.Forms.TextBox()
      Me.lbl2 = New System.Windows.Forms.Label()
      Me.chkRound = New System.Windows.Forms.CheckBox()
      Me.grpAdjustments = New System.Windows.Forms.GroupBox()
      Me.txt3 = New System.Windows.Forms.TextBox()
      Me.txt4 = New System.Windows.Forms.TextBox()
      Me.lbl5 = New System.Windows.Forms.Label()
      Me.lbl3 = New System.Windows.Forms.Label()
      Me.lbl4 = New System.Windows.Forms.Label()
      Me.txt5 = New System.Windows.Forms.TextBox()
      Me.lblTitle = New System.Windows.Forms.Label()
      Me.lblPeriod = New System.Windows.Forms.Label()
      Me.chkIncludeFEIN = New System.Windows.Forms.CheckBox()
      Me.chkIncludeAccountNumber = New System.Windows.Forms.CheckBox()
      Me.grpOptions = New System.Windows.Forms.GroupBox()
      Me.grpAdditional = New System.Windows.Forms.GroupBox()
      Me.dtpDateDue = New RenbeTix.Controls.DatePicker()
      Me.lblDueDate = New System.Windows.Forms.Label()
      Me.btnFont = New System.Windows.Forms.Button()
      Me.grpCADE88 = New System.Windows.Forms.GroupBox()
      Me.rdoCADE88_Quarterly = New System.Windows.Forms.RadioButton()
      Me.rdoCADE88_Monthly = New System.Windows.Forms.RadioButton()
      Me.rdoCADE88_SemiWeekly = New System.Windows.Forms.RadioButton()
      Me.rdoCADE88_NextDay = New System.Windows.Forms.RadioButton()
      Me.grpOROQ = New System.Windows.Forms.GroupBox()
      Me.chkOROQ_Lane = New System.Windows.Forms.CheckBox()
      Me.chkOROQ_TriMet = New System.Windows.Forms.CheckBox()
      Me.chkOROQ_Offset = New System.Windows.Forms.CheckBox()
      Me.chkOROQ_Monthly = New System.Windows.Forms.CheckBox()
      Me.grpPAUC2A = New System.Windows.Forms.GroupBox()
      Me.txtPAUC2A_Telephone = New System.Windows.Forms.TextBox()
      Me.txtPAUC2A_Name = New System.Windows.Forms.TextBox()
      Me.lblPAUC2A_Telephone = New System.Windows.Forms.Label()
      Me.lblPAUC2A_Name = New System.Windows.Forms.Label()
      Me.grpWAIIF = New System.Windows.Forms.GroupBox()
      Me.cboWAIIF = New System.Windows.Forms.ComboBox()
      Me.lblWAIFF = New System.Windows.Forms.Label()
      Me.grp_CA_DE6 = New System.Windows.Forms.GroupBox()
      Me.pnl_CA_DE6 = New System.Windows.Forms.Panel()
      Me.grp_CA_DE6_ExemptionStatus = New System.Windows.Forms.GroupBox()
      Me.chk_CA_DE6_Sickpay = New System.Windows.Forms.CheckBox()
      Me.chk_CA_DE6_Stockholder = New System.Windows.Forms.CheckBox()
      Me.chk_CA_DE6_Religious = New System.Windows.Forms.CheckBox()
      Me.dtp_CA_DE6_FinalDate = New RenbeTix.Controls.DatePicker()
      Me.lbl_CA_DE6_FinalDate = New System.Windows.Forms.Label()
      Me.chk_CA_DE6_NoPayroll = New System.Windows.Forms.CheckBox()
      Me.chk_CA_DE6_Final = New System.Windows.Forms.CheckBox()
      Me.chk_CA_DE6_VoluntaryDI = New System.Windows.Forms.CheckBox()
      Me.grp_CA_DE7 = New System.Windows.Forms.GroupBox()
      Me.dtp_CA_DE7_FinalDate = New RenbeTix.Controls.DatePicker()
      Me.lbl_CA_DE7_FinalDate = New System.Windows.Forms.Label()
      Me.chk_CA_DE7_NoPayroll = New System.Windows.Forms.CheckBox()
      Me.chk_CA_DE7_Final = New System.Windows.Forms.CheckBox()
      Me.grp_NY_NYS45 = New System.Windows.Forms.GroupBox()
      Me.chk_NY_NYS45_Amended = New System.Windows.Forms.CheckBox()
      Me.chk_NY_NYS45_WTRefund = New System.Windows.Forms.CheckBox()
      Me.chk_NY_NYS45_UIRefund = New System.Windows.Forms.CheckBox()
      Me.txt_NY_NYS45_Underpaid = New System.Windows.Forms.TextBox()
      Me.lbl_NY_NYS45_Underpaid = New System.Windows.Forms.Label()
      Me.chk_NY_NYS45_Seasonal = New System.Windows.Forms.CheckBox()
      Me.grp_IL_UI340 = New System.Windows.Forms.GroupBox()
      Me.txt_IL_UI340_Doc = New System.Windows.Forms.TextBox()
      Me.lbl_IL_UI340_Doc = New System.Windows.Forms.Label()
      Me.grpNJ927_Test = New System.Windows.Forms.GroupBox()
      Me.pnlNJ_Disability = New System.Windows.Forms.Panel()
      Me.grpNJ_Disabilty = New System.Windows.Forms.GroupBox()
      Me.lblNJ_Workers = New System.Windows.Forms.Label()
      Me.rdoNJ_Combination = New System.Windows.Forms.RadioButton()
      Me.rdoNJ_Private = New System.Windows.Forms.RadioButton()
      Me.rdoNJ_State = New System.Windows.Forms.RadioButton()
      Me.txtNJ_Workers = New System.Windows.Forms.TextBox()
      Me.pnlNJ_Overpayment = New System.Windows.Forms.Panel()
      Me.grpNJ_Overpayment = New System.Windows.Forms.GroupBox()
      Me.rdoNJ_Refund = New System.Windows.Forms.RadioButton()
      Me.rdoNJ_Credit = New System.Windows.Forms.RadioButton()
      Me.grp_WA_5208_B = New System.Windows.Forms.GroupBox()
      Me.txt_WA_5208_Remit = New System.Windows.Forms.TextBox()
      Me.lbl_WA_5208_Remit = New System.Windows.Forms.Label()
      Me.grp_WA_5208_A = New System.Windows.Forms.GroupBox()
      Me.txt_WA_5208_ExemptCount = New System.Windows.Forms.TextBox()
      Me.lbl_WA_5208_ExemptCount = New System.Windows.Forms.Label()
      Me.txt_WA_5208_ExemptAmount = New System.Windows.Forms.TextBox()
      Me.lbl_WA_5208_ExemptAmount = New System.Windows.Forms.Label()
      Me.grp_WA_IIF = New System.Windows.Forms.GroupBox()
      Me.chk_WA_Zero = New System.Windows.Forms.CheckBox()
      Me.rdo_WA_Other = New System.Windows.Forms.RadioButton()
      Me.rdo_WA_Partnership = New System.Windows.Forms.RadioButton()
      Me.rdo_WA_Individual = New System.Windows.Forms.RadioButton()
      Me.rdo_WA_LLC = New System.Windows.Forms.RadioButton()
      Me.rdo_WA_Corp = New System.Windows.Forms.RadioButton()
      Me.lbl_WA_Org = New System.Windows.Forms.Label()
      Me.Panel1 = New System.Windows.Forms.Panel()
      Me.grp_WA_IIF_ = New System.Windows.Forms.GroupBox()
      Me.txt_WA_IIF_Work = New System.Windows.Forms.TextBox()
      Me.lbl_WA_IIF_Work = New System.Windows.Forms.Label()
      Me.txt_WA_IIF_SubClass = New System.Windows.Forms.TextBox()
      Me.lbl_WA_IIF_SubClass = New System.Windows.Forms.Label()
      Me.txt_WA_IIF_Class = New System.Windows.Forms.TextBox()
      Me.lbl_WA_IIF_Class = New System.Windows.Forms.Label()
      Me.txt_WA_IIF_Account = New System.Windows.Forms.TextBox()
      Me.lbl_WA_IIF_Account = New System.Windows.Forms.Label()
      Me.cbo_WA_IIF_Base = New System.Windows.Forms.ComboBox()
      Me.lbl_WA_IIF_Base = New System.Windows.Forms.Label()
      Me.grp_MA_Form1 = New System.Windows.Forms.GroupBox()
      Me.txt_MA_Form1 = New System.Windows.Forms.TextBox()
      Me.rdo_MA_Form1_Other = New System.Windows.Forms.RadioButton()
      Me.rdo_MA_Form1_Partnership = New System.Windows.Forms.RadioButton()
      Me.rdo_MA_Form1_Estate = New System.Windows.Forms.RadioButton()
      Me.rdo_MA_Form1_Trust = New System.Windows.Forms.RadioButton()
      Me.rdo_MA_Form1_Corporation = New System.Windows.Forms.RadioButton()
      Me.rdo_MA_Form1_Individual = New System.Windows.Forms.RadioButton()
      Me.tbs = New System.Windows.Forms.TabControl()
      Me.tabEmCount = New System.Windows.Forms.TabPage()
      Me.tabAdjustments = New System.Windows.Forms.TabPage()
      Me.tabOptions = New System.Windows.Forms.TabPage()
      Me.tabAdditional = New System.Windows.Forms.TabPage()
      Me.tabCA_DE7 = New System.Windows.Forms.TabPage()
      Me.tabCA_DE88 = New System.Windows.Forms.TabPage()
      Me.tabIA_655300 = New System.Windows.Forms.TabPage()
      Me.grpIA655300_Other = New System.Windows.Forms.GroupBox()
      Me.txtIAExceed = New System.Windows.Forms.TextBox()
      Me.lblIAExceed = New System.Windows.Forms.Label()
      Me.chkIADiskette = New System.Windows.Forms.CheckBox()
      Me.txtIACounty = New System.Windows.Forms.TextBox()
      Me.lblIACounty = New System.Windows.Forms.Label()
      Me.grpIA655300_Reasons = New System.Windows.Forms.GroupBox()
      Me.chkIAReason6 = New System.Windows.Forms.CheckBox()
      Me.chkIAReason5 = New System.Windows.Forms.CheckBox()
      Me.chkIAReason4 = New System.Windows.Forms.CheckBox()
      Me.chkIAReason3 = New System.Windows.Forms.CheckBox()
      Me.chkIAReason2 = New System.Windows.Forms.CheckBox()
      Me.chkIAReason1 = New System.Windows.Forms.CheckBox()
      Me.tabIL_UI340 = New System.Windows.Forms.TabPage()
      Me.tabMA_Form1 = New System.Windows.Forms.TabPage()
      Me.tabMA_1700HI = New System.Windows.Forms.TabPage()
      Me.grp_MA_1700HI = New System.Windows.Forms.GroupBox()
      Me.rdo_MA_1700HI_No = New System.Windows.Forms.RadioButton()
      Me.rdo_MA_1700HI_Yes = New System.Windows.Forms.RadioButton()
      Me.tabMO_MODES47 = New System.Windows.Forms.TabPage()
      Me.grp_MO_MODES47 = New System.Windows.Forms.GroupBox()
      Me.chk_MO_Sold = New System.Windows.Forms.CheckBox()
      Me.tabNJ_927 = New System.Windows.Forms.TabPage()
      Me.tabNY_NYS45 = New System.Windows.Forms.TabPage()
      Me.tabOK_OES3 = New System.Windows.Forms.TabPage()
      Me.grp_OK_OES3 = New System.Windows.Forms.GroupBox()
      Me.chk_OK_Disk = New System.Windows.Forms.CheckBox()
      Me.tabOR_OQ = New System.Windows.Forms.TabPage()
      Me.tabPA_UC2A = New System.Windows.Forms.TabPage()
      Me.tabWA_5208 = New System.Windows.Forms.TabPage()
      Me.tabWA_IIF = New System.Windows.Forms.TabPage()
      Me.tabCA_DE6 = New System.Windows.Forms.TabPage()
      Me.tabDC_UC30 = New System.Windows.Forms.TabPage()
      Me.grpDC_UC30 = New System.Windows.Forms.GroupBox()
      Me.chkDC_SelfInsured = New System.Windows.Forms.CheckBox()
      Me.chkDC_MagMedia = New System.Windows.Forms.CheckBox()
      Me.tabTX_C3 = New System.Windows.Forms.TabPage()
      Me.grpTXC3 = New System.Windows.Forms.GroupBox()
      Me.chkTX_OtherState = New System.Windows.Forms.CheckBox()
      Me.txtTX_OutsideCounty = New System.Windows.Forms.TextBox()
      Me.lblTX_OutsideCounty = New System.Windows.Forms.Label()
      Me.grpEmCount.SuspendLayout()
      Me.grpAdjustments.SuspendLayout()
      Me.grpOptions.SuspendLayout()
      Me.grpAdditional.SuspendLayout()
      Me.grpCADE88.SuspendLayout()
      Me.grpOROQ.SuspendLayout()
      Me.grpPAUC2A.SuspendLayout()
      Me.grpWAIIF.SuspendLayout()
      Me.grp_CA_DE6.SuspendLayout()
      Me.pnl_CA_DE6.SuspendLayout()
      Me.grp_CA_DE6_ExemptionStatus.SuspendLayout()
      Me.grp_CA_DE7.SuspendLayout()
      Me.grp_NY_NYS45.SuspendLayout()
      Me.grp_IL_UI340.SuspendLayout()
      Me.grpNJ927_Test.SuspendLayout()
      Me.pnlNJ_Disability.SuspendLayout()
      Me.grpNJ_Disabilty.SuspendLayout()
      Me.pnlNJ_Overpayment.SuspendLayout()
      Me.grpNJ_Overpayment.SuspendLayout()
      Me.grp_WA_5208_B.SuspendLayout()
      Me.grp_WA_5208_A.SuspendLayout()
      Me.grp_WA_IIF.SuspendLayout()
      Me.Panel1.SuspendLayout()
      Me.grp_WA_IIF_.SuspendLayout()
      Me.grp_MA_Form1.SuspendLayout()
      Me.tbs.SuspendLayout()
      Me.tabEmCount.SuspendLayout()
      Me.tabAdjustments.SuspendLayout()
      Me.tabOptions.SuspendLayout()
      Me.tabAdditional.SuspendLayout()
      Me.tabCA_DE7.SuspendLayout()
      Me.tabCA_DE88.SuspendLayout()
      Me.tabIA_655300.SuspendLayout()
      Me.grpIA655300_Other.SuspendLayout()
      Me.grpIA655300_Reasons.SuspendLayout()
      Me.tabIL_UI340.SuspendLayout()
      Me.tabMA_Form1.SuspendLayout()
      Me.tabMA_1700HI.SuspendLayout()
      Me.grp_MA_1700HI.SuspendLayout()
      Me.tabMO_MODES47.SuspendLayout()
      Me.grp_MO_MODES47.SuspendLayout()
      Me.tabNJ_927.SuspendLayout()
      Me.tabNY_NYS45.SuspendLayout()
      Me.tabOK_OES3.SuspendLayout()
      Me.grp_OK_OES3.SuspendLayout()
      Me.tabOR_OQ.SuspendLayout()
      Me.tabPA_UC2A.SuspendLayout()
      Me.tabWA_5208.SuspendLayout()
      Me.tabWA_IIF.SuspendLayout()
      Me.tabCA_DE6.SuspendLayout()
      Me.tabDC_UC30.SuspendLayout()
      Me.grpDC_UC30.SuspendLayout()
      Me.tabTX_C3.SuspendLayout()
      Me.grpTXC3.SuspendLayout()
      Me.SuspendLayout()
      '
      'lblMonth1
      '
      Me.lblMonth1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.lblMonth1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblMonth1.Location = New System.Drawing.Point(272, 16)
      Me.lblMonth1.Name = "lblMonth1"
      Me.lblMonth1.Size = New System.Drawing.Size(64, 16)
      Me.lblMonth1.TabIndex = 2
      Me.lblMonth1.Text = "1"
      Me.lblMonth1.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'txtMonth1
      '
      Me.txtMonth1.Location = New System.Drawing.Point(272, 32)
      Me.txtMonth1.Name = "txtMonth1"
      Me.txtMonth1.Size = New System.Drawing.Size(64, 20)
      Me.txtMonth1.TabIndex = 3
      Me.txtMonth1.Text = ""
      Me.txtMonth1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'txtMonth2
      '
      Me.txtMonth2.Location = New System.Drawing.Point(344, 32)
      Me.txtMonth2.Name = "txtMonth2"
      Me.txtMonth2.Size = New System.Drawing.Size(64, 20)
      Me.txtMonth2.TabIndex = 5
      Me.txtMonth2.Text = ""
      Me.txtMonth2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'txtMonth3
      '
      Me.txtMonth3.Location = New System.Drawing.Point(416, 32)
      Me.txtMonth3.Name = "txtMonth3"
      Me.txtMonth3.Size = New System.Drawing.Size(64, 20)
      Me.txtMonth3.TabIndex = 7
      Me.txtMonth3.Text = ""
      Me.txtMonth3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'grpEmCount
      '
      Me.grpEmCount.Controls.Add(Me.lblCount)
      Me.grpEmCount.Controls.Add(Me.lblEmployees)
      Me.grpEmCount.Controls.Add(Me.lblMonth3)
      Me.grpEmCount.Controls.Add(Me.lblMonth2)
      Me.grpEmCount.Controls.Add(Me.txtMonth1)
      Me.grpEmCount.Controls.Add(Me.lblMonth1)
      Me.grpEmCount.Controls.Add(Me.txtMonth2)
      Me.grpEmCount.Controls.Add(Me.txtMonth3)
      Me.grpEmCount.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpEmCount.Location = New System.Drawing.Point(12, 12)
      Me.grpEmCount.Name = "grpEmCount"
      Me.grpEmCount.Size = New System.Drawing.Size(500, 80)
      Me.grpEmCount.TabIndex = 3
      Me.grpEmCount.TabStop = False
      Me.grpEmCount.Text = "Employees"
      Me.grpEmCount.Visible = False
      '
      'lblCount
      '
      Me.lblCount.Location = New System.Drawing.Point(20, 52)
      Me.lblCount.Name = "lblCount"
      Me.lblCount.Size = New System.Drawing.Size(244, 16)
      Me.lblCount.TabIndex = 1
      Me.lblCount.Text = "Count"
      '
      'lblEmployees
      '
      Me.lblEmployees.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblEmployees.Location = New System.Drawing.Point(20, 36)
      Me.lblEmployees.Name = "lblEmployees"
      Me.lblEmployees.Size = New System.Drawing.Size(244, 16)
      Me.lblEmployees.TabIndex = 0
      Me.lblEmployees.Text = "Number of Employees on the 12th of Each Month:"
      '
      'lblMonth3
      '
      Me.lblMonth3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.lblMonth3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblMonth3.Location = New System.Drawing.Point(416, 16)
      Me.lblMonth3.Name = "lblMonth3"
      Me.lblMonth3.Size = New System.Drawing.Size(64, 16)
      Me.lblMonth3.TabIndex = 6
      Me.lblMonth3.Text = "3"
      Me.lblMonth3.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblMonth2
      '
      Me.lblMonth2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.lblMonth2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblMonth2.Location = New System.Drawing.Point(344, 16)
      Me.lblMonth2.Name = "lblMonth2"
      Me.lblMonth2.Size = New System.Drawing.Size(64, 16)
      Me.lblMonth2.TabIndex = 4
      Me.lblMonth2.Text = "2"
      Me.lblMonth2.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lbl0
      '
      Me.lbl0.Enabled = False
      Me.lbl0.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl0.Location = New System.Drawing.Point(20, 24)
      Me.lbl0.Name = "lbl0"
      Me.lbl0.Size = New System.Drawing.Size(112, 16)
      Me.lbl0.TabIndex = 0
      Me.lbl0.Text = "Reserved"
      '
      'txt0
      '
      Me.txt0.Enabled = False
      Me.txt0.Location = New System.Drawing.Point(136, 20)
      Me.txt0.Name = "txt0"
      Me.txt0.Size = New System.Drawing.Size(92, 20)
      Me.txt0.TabIndex = 1
      Me.txt0.Text = ""
      Me.txt0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'btnOK
      '
      Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOK.Location = New System.Drawing.Point(208, 376)
      Me.btnOK.Name = "btnOK"
      Me.btnOK.Size = New System.Drawing.Size(96, 24)
      Me.btnOK.TabIndex = 4
      Me.btnOK.Text = "OK"
      '
      'btnCancel
      '
      Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnCancel.Location = New System.Drawing.Point(312, 376)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(96, 24)
      Me.btnCancel.TabIndex = 5
      Me.btnCancel.Text = "Cancel"
      '
      'btnHelp
      '
      Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnHelp.CausesValidation = False
      Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnHelp.Location = New System.Drawing.Point(416, 376)
      Me.btnHelp.Name = "btnHelp"
      Me.btnHelp.Size = New System.Drawing.Size(96, 24)
      Me.btnHelp.TabIndex = 6
      Me.btnHelp.Text = "Help"
      '
      'txt1
      '
      Me.txt1.Enabled = False
      Me.txt1.Location = New System.Drawing.Point(136, 48)
      Me.txt1.Name = "txt1"
      Me.txt1.Size = New System.Drawing.Size(92, 20)
      Me.txt1.TabIndex = 3
      Me.txt1.Text = ""
      Me.txt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'lbl1
      '
      Me.lbl1.Enabled = False
      Me.lbl1.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl1.Location = New System.Drawing.Point(20, 52)
      Me.lbl1.Name = "lbl1"
      Me.lbl1.Size = New System.Drawing.Size(112, 16)
      Me.lbl1.TabIndex = 2
      Me.lbl1.Text = "Reserved"
      '
      'txt2
      '
      Me.txt2.Enabled = False
      Me.txt2.Location = New System.Drawing.Point(136, 76)
      Me.txt2.Name = "txt2"
      Me.txt2.Size = New System.Drawing.Size(92, 20)
      Me.txt2.TabIndex = 5
      Me.txt2.Text = ""
      Me.txt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'lbl2
      '
      Me.lbl2.Enabled = False
      Me.lbl2.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl2.Location = New System.Drawing.Point(20, 80)
      Me.lbl2.Name = "lbl2"
      Me.lbl2.Size = New System.Drawing.Size(112, 16)
      Me.lbl2.TabIndex = 4
      Me.lbl2.Text = "Reserved"
      '
      'chkRound
      '
      Me.chkRound.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkRound.Location = New System.Drawing.Point(16, 60)
      Me.chkRound.Name = "chkRound"
      Me.chkRound.Size = New System.Drawing.Size(396, 16)
      Me.chkRound.TabIndex = 2
      Me.chkRound.Text = "Round all amounts to the nearest dollar."
      '
      'grpAdjustments
      '
      Me.grpAdjustments.Controls.Add(Me.txt3)
      Me.grpAdjustments.Controls.Add(Me.txt4)
      Me.grpAdjustments.Controls.Add(Me.lbl5)
      Me.grpAdjustments.Controls.Add(Me.lbl3)
      Me.grpAdjustments.Controls.Add(Me.lbl4)
      Me.grpAdjustments.Controls.Add(Me.txt5)
      Me.grpAdjustments.Controls.Add(Me.txt0)
      Me.grpAdjustments.Controls.Add(Me.txt1)
      Me.grpAdjustments.Controls.Add(Me.lbl2)
      Me.grpAdjustments.Controls.Add(Me.lbl0)
      Me.grpAdjustments.Controls.Add(Me.lbl1)
      Me.grpAdjustments.Controls.Add(Me.txt2)
      Me.grpAdjustments.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpAdjustments.Location = New System.Drawing.Point(12, 12)
      Me.grpAdjustments.Name = "grpAdjustments"
      Me.grpAdjustments.Size = New System.Drawing.Size(500, 112)
      Me.grpAdjustments.TabIndex = 7
      Me.grpAdjustments.TabStop = False
      Me.grpAdjustments.Text = "Adjustments"
      Me.grpAdjustments.Visible = False
      '
      'txt3
      '
      Me.txt3.Enabled = False
      Me.txt3.Location = New System.Drawing.Point(388, 20)
      Me.txt3.Name = "txt3"
      Me.txt3.Size = New System.Drawing.Size(92, 20)
      Me.txt3.TabIndex = 7
      Me.txt3.Text = ""
      Me.txt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'txt4
      '
      Me.txt4.Enabled = False
      Me.txt4.Location = New System.Drawing.Point(388, 48)
      Me.txt4.Name = "txt4"
      Me.txt4.Size = New System.Drawing.Size(92, 20)
      Me.txt4.TabIndex = 9
      Me.txt4.Text = ""
      Me.txt4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'lbl5
      '
      Me.lbl5.Enabled = False
      Me.lbl5.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl5.Location = New System.Drawing.Point(272, 80)
      Me.lbl5.Name = "lbl5"
      Me.lbl5.Size = New System.Drawing.Size(112, 16)
      Me.lbl5.TabIndex = 10
      Me.lbl5.Text = "Reserved"
      '
      'lbl3
      '
      Me.lbl3.Enabled = False
      Me.lbl3.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl3.Location = New System.Drawing.Point(272, 24)
      Me.lbl3.Name = "lbl3"
      Me.lbl3.Size = New System.Drawing.Size(112, 16)
      Me.lbl3.TabIndex = 6
      Me.lbl3.Text = "Reserved"
      '
      'lbl4
      '
      Me.lbl4.Enabled = False
      Me.lbl4.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl4.Location = New System.Drawing.Point(272, 52)
      Me.lbl4.Name = "lbl4"
      Me.lbl4.Size = New System.Drawing.Size(112, 16)
      Me.lbl4.TabIndex = 8
      Me.lbl4.Text = "Reserved"
      '
      'txt5
      '
      Me.txt5.Enabled = False
      Me.txt5.Location = New System.Drawing.Point(388, 76)
      Me.txt5.Name = "txt5"
      Me.txt5.Size = New System.Drawing.Size(92, 20)
      Me.txt5.TabIndex = 11
      Me.txt5.Text = ""
      Me.txt5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'lblTitle
      '
      Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblTitle.Location = New System.Drawing.Point(20, 16)
      Me.lblTitle.Name = "lblTitle"
      Me.lblTitle.Size = New System.Drawing.Size(496, 24)
      Me.lblTitle.TabIndex = 0
      '
      'lblPeriod
      '
      Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblPeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblPeriod.Location = New System.Drawing.Point(20, 44)
      Me.lblPeriod.Name = "lblPeriod"
      Me.lblPeriod.Size = New System.Drawing.Size(496, 24)
      Me.lblPeriod.TabIndex = 1
      Me.lblPeriod.TextAlign = System.Drawing.ContentAlignment.TopCenter
      '
      'chkIncludeFEIN
      '
      Me.chkIncludeFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkIncludeFEIN.Location = New System.Drawing.Point(16, 20)
      Me.chkIncludeFEIN.Name = "chkIncludeFEIN"
      Me.chkIncludeFEIN.Size = New System.Drawing.Size(396, 16)
      Me.chkIncludeFEIN.TabIndex = 0
      Me.chkIncludeFEIN.Text = "Include the federal employer identification number."
      '
      'chkIncludeAccountNumber
      '
      Me.chkIncludeAccountNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkIncludeAccountNumber.Location = New System.Drawing.Point(16, 40)
      Me.chkIncludeAccountNumber.Name = "chkIncludeAccountNumber"
      Me.chkIncludeAccountNumber.Size = New System.Drawing.Size(396, 16)
      Me.chkIncludeAccountNumber.TabIndex = 1
      Me.chkIncludeAccountNumber.Text = "Include the state unemployment insurance account number."
      '
      'grpOptions
      '
      Me.grpOptions.Controls.Add(Me.chkRound)
      Me.grpOptions.Controls.Add(Me.chkIncludeFEIN)
      Me.grpOptions.Controls.Add(Me.chkIncludeAccountNumber)
      Me.grpOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpOptions.Location = New System.Drawing.Point(12, 12)
      Me.grpOptions.Name = "grpOptions"
      Me.grpOptions.Size = New System.Drawing.Size(500, 88)
      Me.grpOptions.TabIndex = 8
      Me.grpOptions.TabStop = False
      Me.grpOptions.Text = "Options"
      Me.grpOptions.Visible = False
      '
      'grpAdditional
      '
      Me.grpAdditional.Controls.Add(Me.dtpDateDue)
      Me.grpAdditional.Controls.Add(Me.lblDueDate)
      Me.grpAdditional.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpAdditional.Location = New System.Drawing.Point(12, 12)
      Me.grpAdditional.Name = "grpAdditional"
      Me.grpAdditional.Size = New System.Drawing.Size(500, 56)
      Me.grpAdditional.TabIndex = 9
      Me.grpAdditional.TabStop = False
      Me.grpAdditional.Text = "Additional Data"
      Me.grpAdditional.Visible = False
      '
      'dtpDateDue
      '
      Me.dtpDateDue.Location = New System.Drawing.Point(132, 20)
      Me.dtpDateDue.Name = "dtpDateDue"
      Me.dtpDateDue.Size = New System.Drawing.Size(100, 20)
      Me.dtpDateDue.TabIndex = 1
      Me.dtpDateDue.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
      '
      'lblDueDate
      '
      Me.lblDueDate.Location = New System.Drawing.Point(16, 24)
      Me.lblDueDate.Name = "lblDueDate"
      Me.lblDueDate.Size = New System.Drawing.Size(104, 16)
      Me.lblDueDate.TabIndex = 0
      Me.lblDueDate.Text = "Date Due:"
      '
      'btnFont
      '
      Me.btnFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnFont.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnFont.Location = New System.Drawing.Point(16, 376)
      Me.btnFont.Name = "btnFont"
      Me.btnFont.Size = New System.Drawing.Size(96, 24)
      Me.btnFont.TabIndex = 3
      Me.btnFont.Text = "Font..."
      Me.btnFont.Visible = False
      '
      'grpCADE88
      '
      Me.grpCADE88.Controls.Add(Me.rdoCADE88_Quarterly)
      Me.grpCADE88.Controls.Add(Me.rdoCADE88_Monthly)
      Me.grpCADE88.Controls.Add(Me.rdoCADE88_SemiWeekly)
      Me.grpCADE88.Controls.Add(Me.rdoCADE88_NextDay)
      Me.grpCADE88.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpCADE88.Location = New System.Drawing.Point(12, 12)
      Me.grpCADE88.Name = "grpCADE88"
      Me.grpCADE88.Size = New System.Drawing.Size(500, 56)
      Me.grpCADE88.TabIndex = 2
      Me.grpCADE88.TabStop = False
      Me.grpCADE88.Text = "Payment Type"
      Me.grpCADE88.Visible = False
      '
      'rdoCADE88_Quarterly
      '
      Me.rdoCADE88_Quarterly.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoCADE88_Quarterly.Location = New System.Drawing.Point(388, 28)
      Me.rdoCADE88_Quarterly.Name = "rdoCADE88_Quarterly"
      Me.rdoCADE88_Quarterly.Size = New System.Drawing.Size(92, 16)
      Me.rdoCADE88_Quarterly.TabIndex = 3
      Me.rdoCADE88_Quarterly.Text = "Quarterly"
      '
      'rdoCADE88_Monthly
      '
      Me.rdoCADE88_Monthly.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoCADE88_Monthly.Location = New System.Drawing.Point(264, 28)
      Me.rdoCADE88_Monthly.Name = "rdoCADE88_Monthly"
      Me.rdoCADE88_Monthly.Size = New System.Drawing.Size(100, 16)
      Me.rdoCADE88_Monthly.TabIndex = 2
      Me.rdoCADE88_Monthly.Text = "Monthly"
      '
      'rdoCADE88_SemiWeekly
      '
      Me.rdoCADE88_SemiWeekly.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoCADE88_SemiWeekly.Location = New System.Drawing.Point(152, 28)
      Me.rdoCADE88_SemiWeekly.Name = "rdoCADE88_SemiWeekly"
      Me.rdoCADE88_SemiWeekly.Size = New System.Drawing.Size(100, 16)
      Me.rdoCADE88_SemiWeekly.TabIndex = 1
      Me.rdoCADE88_SemiWeekly.Text = "Semiweekly"
      '
      'rdoCADE88_NextDay
      '
      Me.rdoCADE88_NextDay.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoCADE88_NextDay.Location = New System.Drawing.Point(20, 28)
      Me.rdoCADE88_NextDay.Name = "rdoCADE88_NextDay"
      Me.rdoCADE88_NextDay.Size = New System.Drawing.Size(116, 16)
      Me.rdoCADE88_NextDay.TabIndex = 0
      Me.rdoCADE88_NextDay.Text = "Next banking day"
      '
      'grpOROQ
      '
      Me.grpOROQ.Controls.Add(Me.chkOROQ_Lane)
      Me.grpOROQ.Controls.Add(Me.chkOROQ_TriMet)
      Me.grpOROQ.Controls.Add(Me.chkOROQ_Offset)
      Me.grpOROQ.Controls.Add(Me.chkOROQ_Monthly)
      Me.grpOROQ.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpOROQ.Location = New System.Drawing.Point(12, 12)
      Me.grpOROQ.Name = "grpOROQ"
      Me.grpOROQ.Size = New System.Drawing.Size(500, 72)
      Me.grpOROQ.TabIndex = 5
      Me.grpOROQ.TabStop = False
      Me.grpOROQ.Text = "Options"
      Me.grpOROQ.Visible = False
      '
      'chkOROQ_Lane
      '
      Me.chkOROQ_Lane.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkOROQ_Lane.Location = New System.Drawing.Point(232, 44)
      Me.chkOROQ_Lane.Name = "chkOROQ_Lane"
      Me.chkOROQ_Lane.Size = New System.Drawing.Size(260, 16)
      Me.chkOROQ_Lane.TabIndex = 3
      Me.chkOROQ_Lane.Text = "Print blank in box 1 if Lane Transit wages are zero."
      '
      'chkOROQ_TriMet
      '
      Me.chkOROQ_TriMet.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkOROQ_TriMet.Location = New System.Drawing.Point(232, 24)
      Me.chkOROQ_TriMet.Name = "chkOROQ_TriMet"
      Me.chkOROQ_TriMet.Size = New System.Drawing.Size(260, 16)
      Me.chkOROQ_TriMet.TabIndex = 2
      Me.chkOROQ_TriMet.Text = "Print blank in box 1 if Tri-Met wages are zero."
      '
      'chkOROQ_Offset
      '
      Me.chkOROQ_Offset.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkOROQ_Offset.Location = New System.Drawing.Point(16, 44)
      Me.chkOROQ_Offset.Name = "chkOROQ_Offset"
      Me.chkOROQ_Offset.Size = New System.Drawing.Size(212, 16)
      Me.chkOROQ_Offset.TabIndex = 1
      Me.chkOROQ_Offset.Text = "Include special payroll tax offset lines."
      '
      'chkOROQ_Monthly
      '
      Me.chkOROQ_Monthly.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkOROQ_Monthly.Location = New System.Drawing.Point(16, 24)
      Me.chkOROQ_Monthly.Name = "chkOROQ_Monthly"
      Me.chkOROQ_Monthly.Size = New System.Drawing.Size(212, 16)
      Me.chkOROQ_Monthly.TabIndex = 0
      Me.chkOROQ_Monthly.Text = "Deposit taxes monthly."
      '
      'grpPAUC2A
      '
      Me.grpPAUC2A.Controls.Add(Me.txtPAUC2A_Telephone)
      Me.grpPAUC2A.Controls.Add(Me.txtPAUC2A_Name)
      Me.grpPAUC2A.Controls.Add(Me.lblPAUC2A_Telephone)
      Me.grpPAUC2A.Controls.Add(Me.lblPAUC2A_Name)
      Me.grpPAUC2A.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpPAUC2A.Location = New System.Drawing.Point(12, 12)
      Me.grpPAUC2A.Name = "grpPAUC2A"
      Me.grpPAUC2A.Size = New System.Drawing.Size(500, 88)
      Me.grpPAUC2A.TabIndex = 9
      Me.grpPAUC2A.TabStop = False
      Me.grpPAUC2A.Text = "Preparer Data"
      Me.grpPAUC2A.Visible = False
      '
      'txtPAUC2A_Telephone
      '
      Me.txtPAUC2A_Telephone.Location = New System.Drawing.Point(124, 52)
      Me.txtPAUC2A_Telephone.MaxLength = 255
      Me.txtPAUC2A_Telephone.Name = "txtPAUC2A_Telephone"
      Me.txtPAUC2A_Telephone.Size = New System.Drawing.Size(200, 20)
      Me.txtPAUC2A_Telephone.TabIndex = 3
      Me.txtPAUC2A_Telephone.Text = ""
      '
      'txtPAUC2A_Name
      '
      Me.txtPAUC2A_Name.Location = New System.Drawing.Point(124, 24)
      Me.txtPAUC2A_Name.MaxLength = 255
      Me.txtPAUC2A_Name.Name = "txtPAUC2A_Name"
      Me.txtPAUC2A_Name.Size = New System.Drawing.Size(200, 20)
      Me.txtPAUC2A_Name.TabIndex = 1
      Me.txtPAUC2A_Name.Text = ""
      '
      'lblPAUC2A_Telephone
      '
      Me.lblPAUC2A_Telephone.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblPAUC2A_Telephone.Location = New System.Drawing.Point(16, 56)
      Me.lblPAUC2A_Telephone.Name = "lblPAUC2A_Telephone"
      Me.lblPAUC2A_Telephone.Size = New System.Drawing.Size(104, 16)
      Me.lblPAUC2A_Telephone.TabIndex = 2
      Me.lblPAUC2A_Telephone.Text = "Telephone Number:"
      '
      'lblPAUC2A_Name
      '
      Me.lblPAUC2A_Name.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblPAUC2A_Name.Location = New System.Drawing.Point(16, 28)
      Me.lblPAUC2A_Name.Name = "lblPAUC2A_Name"
      Me.lblPAUC2A_Name.Size = New System.Drawing.Size(104, 16)
      Me.lblPAUC2A_Name.TabIndex = 0
      Me.lblPAUC2A_Name.Text = "Preparer's Name:"
      '
      'grpWAIIF
      '
      Me.grpWAIIF.Controls.Add(Me.cboWAIIF)
      Me.grpWAIIF.Controls.Add(Me.lblWAIFF)
      Me.grpWAIIF.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpWAIIF.Location = New System.Drawing.Point(556, 80)
      Me.grpWAIIF.Name = "grpWAIIF"
      Me.grpWAIIF.Size = New System.Drawing.Size(500, 64)
      Me.grpWAIIF.TabIndex = 10
      Me.grpWAIIF.TabStop = False
      Me.grpWAIIF.Text = "Industrial Insurance Rates"
      Me.grpWAIIF.Visible = False
      '
      'cboWAIIF
      '
      Me.cboWAIIF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cboWAIIF.Items.AddRange(New Object() {"Rates from the Company's State Setup", "Rates from the Company's Department Setup", "Rates from the Company's Job Code Setup", "Rates from the Company's Job Class Setup", "Rates from the Company's Job Category Setup"})
      Me.cboWAIIF.Location = New System.Drawing.Point(136, 24)
      Me.cboWAIIF.Name = "cboWAIIF"
      Me.cboWAIIF.Size = New System.Drawing.Size(280, 21)
      Me.cboWAIIF.TabIndex = 1
      '
      'lblWAIFF
      '
      Me.lblWAIFF.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblWAIFF.Location = New System.Drawing.Point(20, 28)
      Me.lblWAIFF.Name = "lblWAIFF"
      Me.lblWAIFF.Size = New System.Drawing.Size(112, 16)
      Me.lblWAIFF.TabIndex = 0
      Me.lblWAIFF.Text = "Base the Report on:"
      '
      'grp_CA_DE6
      '
      Me.grp_CA_DE6.Controls.Add(Me.pnl_CA_DE6)
      Me.grp_CA_DE6.Controls.Add(Me.dtp_CA_DE6_FinalDate)
      Me.grp_CA_DE6.Controls.Add(Me.lbl_CA_DE6_FinalDate)
      Me.grp_CA_DE6.Controls.Add(Me.chk_CA_DE6_NoPayroll)
      Me.grp_CA_DE6.Controls.Add(Me.chk_CA_DE6_Final)
      Me.grp_CA_DE6.Controls.Add(Me.chk_CA_DE6_VoluntaryDI)
      Me.grp_CA_DE6.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_CA_DE6.Location = New System.Drawing.Point(12, 12)
      Me.grp_CA_DE6.Name = "grp_CA_DE6"
      Me.grp_CA_DE6.Size = New System.Drawing.Size(480, 136)
      Me.grp_CA_DE6.TabIndex = 4
      Me.grp_CA_DE6.TabStop = False
      Me.grp_CA_DE6.Text = "Options"
      Me.grp_CA_DE6.Visible = False
      '
      'pnl_CA_DE6
      '
      Me.pnl_CA_DE6.Controls.Add(Me.grp_CA_DE6_ExemptionStatus)
      Me.pnl_CA_DE6.Location = New System.Drawing.Point(16, 16)
      Me.pnl_CA_DE6.Name = "pnl_CA_DE6"
      Me.pnl_CA_DE6.Size = New System.Drawing.Size(172, 96)
      Me.pnl_CA_DE6.TabIndex = 1
      '
      'grp_CA_DE6_ExemptionStatus
      '
      Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.chk_CA_DE6_Sickpay)
      Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.chk_CA_DE6_Stockholder)
      Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.chk_CA_DE6_Religious)
      Me.grp_CA_DE6_ExemptionStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_CA_DE6_ExemptionStatus.Location = New System.Drawing.Point(4, 4)
      Me.grp_CA_DE6_ExemptionStatus.Name = "grp_CA_DE6_ExemptionStatus"
      Me.grp_CA_DE6_ExemptionStatus.Size = New System.Drawing.Size(164, 88)
      Me.grp_CA_DE6_ExemptionStatus.TabIndex = 0
      Me.grp_CA_DE6_ExemptionStatus.TabStop = False
      Me.grp_CA_DE6_ExemptionStatus.Text = "Exemption Status"
      '
      'chk_CA_DE6_Sickpay
      '
      Me.chk_CA_DE6_Sickpay.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_CA_DE6_Sickpay.Location = New System.Drawing.Point(16, 60)
      Me.chk_CA_DE6_Sickpay.Name = "chk_CA_DE6_Sickpay"
      Me.chk_CA_DE6_Sickpay.Size = New System.Drawing.Size(124, 16)
      Me.chk_CA_DE6_Sickpay.TabIndex = 2
      Me.chk_CA_DE6_Sickpay.Text = "Third-Party Sick Pay"
      '
      'chk_CA_DE6_Stockholder
      '
      Me.chk_CA_DE6_Stockholder.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_CA_DE6_Stockholder.Location = New System.Drawing.Point(16, 40)
      Me.chk_CA_DE6_Stockholder.Name = "chk_CA_DE6_Stockholder"
      Me.chk_CA_DE6_Stockholder.Size = New System.Drawing.Size(124, 16)
      Me.chk_CA_DE6_Stockholder.TabIndex = 1
      Me.chk_CA_DE6_Stockholder.Text = "Sole Stockholder"
      '
      'chk_CA_DE6_Religious
      '
      Me.chk_CA_DE6_Religious.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_CA_DE6_Religious.Location = New System.Drawing.Point(16, 20)
      Me.chk_CA_DE6_Religious.Name = "chk_CA_DE6_Religious"
      Me.chk_CA_DE6_Religious.Size = New System.Drawing.Size(124, 16)
      Me.chk_CA_DE6_Religious.TabIndex = 0
      Me.chk_CA_DE6_Religious.Text = "Religious"
      '
      'dtp_CA_DE6_FinalDate
      '
      Me.dtp_CA_DE6_FinalDate.Enabled = False
      Me.dtp_CA_DE6_FinalDate.Location = New System.Drawing.Point(324, 88)
      Me.dtp_CA_DE6_FinalDate.Name = "dtp_CA_DE6_FinalDate"
      Me.dtp_CA_DE6_FinalDate.Size = New System.Drawing.Size(100, 20)
      Me.dtp_CA_DE6_FinalDate.TabIndex = 6
      Me.dtp_CA_DE6_FinalDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
      '
      'lbl_CA_DE6_FinalDate
      '
      Me.lbl_CA_DE6_FinalDate.Enabled = False
      Me.lbl_CA_DE6_FinalDate.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_CA_DE6_FinalDate.Location = New System.Drawing.Point(248, 92)
      Me.lbl_CA_DE6_FinalDate.Name = "lbl_CA_DE6_FinalDate"
      Me.lbl_CA_DE6_FinalDate.Size = New System.Drawing.Size(72, 16)
      Me.lbl_CA_DE6_FinalDate.TabIndex = 5
      Me.lbl_CA_DE6_FinalDate.Text = "Final Payroll:"
      '
      'chk_CA_DE6_NoPayroll
      '
      Me.chk_CA_DE6_NoPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_CA_DE6_NoPayroll.Location = New System.Drawing.Point(228, 52)
      Me.chk_CA_DE6_NoPayroll.Name = "chk_CA_DE6_NoPayroll"
      Me.chk_CA_DE6_NoPayroll.Size = New System.Drawing.Size(232, 16)
      Me.chk_CA_DE6_NoPayroll.TabIndex = 3
      Me.chk_CA_DE6_NoPayroll.Text = "No payroll."
      '
      'chk_CA_DE6_Final
      '
      Me.chk_CA_DE6_Final.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_CA_DE6_Final.Location = New System.Drawing.Point(228, 72)
      Me.chk_CA_DE6_Final.Name = "chk_CA_DE6_Final"
      Me.chk_CA_DE6_Final.Size = New System.Drawing.Size(232, 16)
      Me.chk_CA_DE6_Final.TabIndex = 4
      Me.chk_CA_DE6_Final.Text = "Final report."
      '
      'chk_CA_DE6_VoluntaryDI
      '
      Me.chk_CA_DE6_VoluntaryDI.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_CA_DE6_VoluntaryDI.Location = New System.Drawing.Point(228, 32)
      Me.chk_CA_DE6_VoluntaryDI.Name = "chk_CA_DE6_VoluntaryDI"
      Me.chk_CA_DE6_VoluntaryDI.Size = New System.Drawing.Size(232, 16)
      Me.chk_CA_DE6_VoluntaryDI.TabIndex = 2
      Me.chk_CA_DE6_VoluntaryDI.Text = "Reporting only voluntary DI wages."
      '
      'grp_CA_DE7
      '
      Me.grp_CA_DE7.Controls.Add(Me.dtp_CA_DE7_FinalDate)
      Me.grp_CA_DE7.Controls.Add(Me.lbl_CA_DE7_FinalDate)
      Me.grp_CA_DE7.Controls.Add(Me.chk_CA_DE7_NoPayroll)
      Me.grp_CA_DE7.Controls.Add(Me.chk_CA_DE7_Final)
      Me.grp_CA_DE7.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_CA_DE7.Location = New System.Drawing.Point(12, 12)
      Me.grp_CA_DE7.Name = "grp_CA_DE7"
      Me.grp_CA_DE7.Size = New System.Drawing.Size(500, 100)
      Me.grp_CA_DE7.TabIndex = 5
      Me.grp_CA_DE7.TabStop = False
      Me.grp_CA_DE7.Text = "Options"
      Me.grp_CA_DE7.Visible = False
      '
      'dtp_CA_DE7_FinalDate
      '
      Me.dtp_CA_DE7_FinalDate.Enabled = False
      Me.dtp_CA_DE7_FinalDate.Location = New System.Drawing.Point(124, 62)
      Me.dtp_CA_DE7_FinalDate.Name = "dtp_CA_DE7_FinalDate"
      Me.dtp_CA_DE7_FinalDate.Size = New System.Drawing.Size(100, 20)
      Me.dtp_CA_DE7_FinalDate.TabIndex = 10
      Me.dtp_CA_DE7_FinalDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
      '
      'lbl_CA_DE7_FinalDate
      '
      Me.lbl_CA_DE7_FinalDate.Enabled = False
      Me.lbl_CA_DE7_FinalDate.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_CA_DE7_FinalDate.Location = New System.Drawing.Point(48, 66)
      Me.lbl_CA_DE7_FinalDate.Name = "lbl_CA_DE7_FinalDate"
      Me.lbl_CA_DE7_FinalDate.Size = New System.Drawing.Size(72, 16)
      Me.lbl_CA_DE7_FinalDate.TabIndex = 9
      Me.lbl_CA_DE7_FinalDate.Text = "Final Payroll:"
      '
      'chk_CA_DE7_NoPayroll
      '
      Me.chk_CA_DE7_NoPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_CA_DE7_NoPayroll.Location = New System.Drawing.Point(28, 26)
      Me.chk_CA_DE7_NoPayroll.Name = "chk_CA_DE7_NoPayroll"
      Me.chk_CA_DE7_NoPayroll.Size = New System.Drawing.Size(232, 16)
      Me.chk_CA_DE7_NoPayroll.TabIndex = 7
      Me.chk_CA_DE7_NoPayroll.Text = "No payroll."
      '
      'chk_CA_DE7_Final
      '
      Me.chk_CA_DE7_Final.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_CA_DE7_Final.Location = New System.Drawing.Point(28, 46)
      Me.chk_CA_DE7_Final.Name = "chk_CA_DE7_Final"
      Me.chk_CA_DE7_Final.Size = New System.Drawing.Size(232, 16)
      Me.chk_CA_DE7_Final.TabIndex = 8
      Me.chk_CA_DE7_Final.Text = "Final report."
      '
      'grp_NY_NYS45
      '
      Me.grp_NY_NYS45.Controls.Add(Me.chk_NY_NYS45_Amended)
      Me.grp_NY_NYS45.Controls.Add(Me.chk_NY_NYS45_WTRefund)
      Me.grp_NY_NYS45.Controls.Add(Me.chk_NY_NYS45_UIRefund)
      Me.grp_NY_NYS45.Controls.Add(Me.txt_NY_NYS45_Underpaid)
      Me.grp_NY_NYS45.Controls.Add(Me.lbl_NY_NYS45_Underpaid)
      Me.grp_NY_NYS45.Controls.Add(Me.chk_NY_NYS45_Seasonal)
      Me.grp_NY_NYS45.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_NY_NYS45.Location = New System.Drawing.Point(12, 12)
      Me.grp_NY_NYS45.Name = "grp_NY_NYS45"
      Me.grp_NY_NYS45.Size = New System.Drawing.Size(500, 132)
      Me.grp_NY_NYS45.TabIndex = 6
      Me.grp_NY_NYS45.TabStop = False
      Me.grp_NY_NYS45.Text = "Options"
      Me.grp_NY_NYS45.Visible = False
      '
      'chk_NY_NYS45_Amended
      '
      Me.chk_NY_NYS45_Amended.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_NY_NYS45_Amended.Location = New System.Drawing.Point(204, 28)
      Me.chk_NY_NYS45_Amended.Name = "chk_NY_NYS45_Amended"
      Me.chk_NY_NYS45_Amended.Size = New System.Drawing.Size(168, 16)
      Me.chk_NY_NYS45_Amended.TabIndex = 18
      Me.chk_NY_NYS45_Amended.Text = "Amended return."
      '
      'chk_NY_NYS45_WTRefund
      '
      Me.chk_NY_NYS45_WTRefund.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_NY_NYS45_WTRefund.Location = New System.Drawing.Point(28, 68)
      Me.chk_NY_NYS45_WTRefund.Name = "chk_NY_NYS45_WTRefund"
      Me.chk_NY_NYS45_WTRefund.Size = New System.Drawing.Size(168, 16)
      Me.chk_NY_NYS45_WTRefund.TabIndex = 17
      Me.chk_NY_NYS45_WTRefund.Text = "Refund WT overpayment."
      '
      'chk_NY_NYS45_UIRefund
      '
      Me.chk_NY_NYS45_UIRefund.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_NY_NYS45_UIRefund.Location = New System.Drawing.Point(28, 48)
      Me.chk_NY_NYS45_UIRefund.Name = "chk_NY_NYS45_UIRefund"
      Me.chk_NY_NYS45_UIRefund.Size = New System.Drawing.Size(168, 16)
      Me.chk_NY_NYS45_UIRefund.TabIndex = 16
      Me.chk_NY_NYS45_UIRefund.Text = "Refund UI overpayment."
      '
      'txt_NY_NYS45_Underpaid
      '
      Me.txt_NY_NYS45_Underpaid.Location = New System.Drawing.Point(140, 96)
      Me.txt_NY_NYS45_Underpaid.Name = "txt_NY_NYS45_Underpaid"
      Me.txt_NY_NYS45_Underpaid.Size = New System.Drawing.Size(92, 20)
      Me.txt_NY_NYS45_Underpaid.TabIndex = 15
      Me.txt_NY_NYS45_Underpaid.Text = ""
      Me.txt_NY_NYS45_Underpaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'lbl_NY_NYS45_Underpaid
      '
      Me.lbl_NY_NYS45_Underpaid.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_NY_NYS45_Underpaid.Location = New System.Drawing.Point(24, 100)
      Me.lbl_NY_NYS45_Underpaid.Name = "lbl_NY_NYS45_Underpaid"
      Me.lbl_NY_NYS45_Underpaid.Size = New System.Drawing.Size(112, 16)
      Me.lbl_NY_NYS45_Underpaid.TabIndex = 14
      Me.lbl_NY_NYS45_Underpaid.Text = "Underpaid with Interest:"
      '
      'chk_NY_NYS45_Seasonal
      '
      Me.chk_NY_NYS45_Seasonal.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_NY_NYS45_Seasonal.Location = New System.Drawing.Point(28, 28)
      Me.chk_NY_NYS45_Seasonal.Name = "chk_NY_NYS45_Seasonal"
      Me.chk_NY_NYS45_Seasonal.Size = New System.Drawing.Size(168, 16)
      Me.chk_NY_NYS45_Seasonal.TabIndex = 13
      Me.chk_NY_NYS45_Seasonal.Text = "Seasonal employer."
      '
      'grp_IL_UI340
      '
      Me.grp_IL_UI340.Controls.Add(Me.txt_IL_UI340_Doc)
      Me.grp_IL_UI340.Controls.Add(Me.lbl_IL_UI340_Doc)
      Me.grp_IL_UI340.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_IL_UI340.Location = New System.Drawing.Point(12, 12)
      Me.grp_IL_UI340.Name = "grp_IL_UI340"
      Me.grp_IL_UI340.Size = New System.Drawing.Size(500, 64)
      Me.grp_IL_UI340.TabIndex = 3
      Me.grp_IL_UI340.TabStop = False
      Me.grp_IL_UI340.Visible = False
      '
      'txt_IL_UI340_Doc
      '
      Me.txt_IL_UI340_Doc.Location = New System.Drawing.Point(156, 28)
      Me.txt_IL_UI340_Doc.MaxLength = 10
      Me.txt_IL_UI340_Doc.Name = "txt_IL_UI340_Doc"
      Me.txt_IL_UI340_Doc.Size = New System.Drawing.Size(128, 20)
      Me.txt_IL_UI340_Doc.TabIndex = 2
      Me.txt_IL_UI340_Doc.Text = ""
      Me.txt_IL_UI340_Doc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'lbl_IL_UI340_Doc
      '
      Me.lbl_IL_UI340_Doc.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_IL_UI340_Doc.Location = New System.Drawing.Point(16, 32)
      Me.lbl_IL_UI340_Doc.Name = "lbl_IL_UI340_Doc"
      Me.lbl_IL_UI340_Doc.Size = New System.Drawing.Size(136, 16)
      Me.lbl_IL_UI340_Doc.TabIndex = 1
      Me.lbl_IL_UI340_Doc.Text = "Document Control Number:"
      '
      'grpNJ927_Test
      '
      Me.grpNJ927_Test.Controls.Add(Me.pnlNJ_Disability)
      Me.grpNJ927_Test.Controls.Add(Me.pnlNJ_Overpayment)
      Me.grpNJ927_Test.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpNJ927_Test.Location = New System.Drawing.Point(12, 12)
      Me.grpNJ927_Test.Name = "grpNJ927_Test"
      Me.grpNJ927_Test.Size = New System.Drawing.Size(500, 208)
      Me.grpNJ927_Test.TabIndex = 4
      Me.grpNJ927_Test.TabStop = False
      Me.grpNJ927_Test.Text = "Options"
      Me.grpNJ927_Test.Visible = False
      '
      'pnlNJ_Disability
      '
      Me.pnlNJ_Disability.Controls.Add(Me.grpNJ_Disabilty)
      Me.pnlNJ_Disability.Location = New System.Drawing.Point(8, 24)
      Me.pnlNJ_Disability.Name = "pnlNJ_Disability"
      Me.pnlNJ_Disability.Size = New System.Drawing.Size(452, 100)
      Me.pnlNJ_Disability.TabIndex = 7
      '
      'grpNJ_Disabilty
      '
      Me.grpNJ_Disabilty.Controls.Add(Me.lblNJ_Workers)
      Me.grpNJ_Disabilty.Controls.Add(Me.rdoNJ_Combination)
      Me.grpNJ_Disabilty.Controls.Add(Me.rdoNJ_Private)
      Me.grpNJ_Disabilty.Controls.Add(Me.rdoNJ_State)
      Me.grpNJ_Disabilty.Controls.Add(Me.txtNJ_Workers)
      Me.grpNJ_Disabilty.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpNJ_Disabilty.Location = New System.Drawing.Point(4, 4)
      Me.grpNJ_Disabilty.Name = "grpNJ_Disabilty"
      Me.grpNJ_Disabilty.Size = New System.Drawing.Size(444, 92)
      Me.grpNJ_Disabilty.TabIndex = 0
      Me.grpNJ_Disabilty.TabStop = False
      Me.grpNJ_Disabilty.Text = "Disability Plan"
      '
      'lblNJ_Workers
      '
      Me.lblNJ_Workers.Enabled = False
      Me.lblNJ_Workers.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblNJ_Workers.Location = New System.Drawing.Point(136, 40)
      Me.lblNJ_Workers.Name = "lblNJ_Workers"
      Me.lblNJ_Workers.Size = New System.Drawing.Size(140, 16)
      Me.lblNJ_Workers.TabIndex = 4
      Me.lblNJ_Workers.Text = "Number of Workers Insured:"
      '
      'rdoNJ_Combination
      '
      Me.rdoNJ_Combination.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoNJ_Combination.Location = New System.Drawing.Point(32, 60)
      Me.rdoNJ_Combination.Name = "rdoNJ_Combination"
      Me.rdoNJ_Combination.Size = New System.Drawing.Size(116, 16)
      Me.rdoNJ_Combination.TabIndex = 0
      Me.rdoNJ_Combination.Text = "Combination Plan"
      '
      'rdoNJ_Private
      '
      Me.rdoNJ_Private.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoNJ_Private.Location = New System.Drawing.Point(32, 40)
      Me.rdoNJ_Private.Name = "rdoNJ_Private"
      Me.rdoNJ_Private.Size = New System.Drawing.Size(100, 16)
      Me.rdoNJ_Private.TabIndex = 3
      Me.rdoNJ_Private.Text = "Private Plan"
      '
      'rdoNJ_State
      '
      Me.rdoNJ_State.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoNJ_State.Location = New System.Drawing.Point(32, 20)
      Me.rdoNJ_State.Name = "rdoNJ_State"
      Me.rdoNJ_State.Size = New System.Drawing.Size(100, 16)
      Me.rdoNJ_State.TabIndex = 2
      Me.rdoNJ_State.Text = "State Plan"
      '
      'txtNJ_Workers
      '
      Me.txtNJ_Workers.Enabled = False
      Me.txtNJ_Workers.Location = New System.Drawing.Point(284, 40)
      Me.txtNJ_Workers.MaxLength = 10
      Me.txtNJ_Workers.Name = "txtNJ_Workers"
      Me.txtNJ_Workers.Size = New System.Drawing.Size(80, 20)
      Me.txtNJ_Workers.TabIndex = 5
      Me.txtNJ_Workers.Text = ""
      Me.txtNJ_Workers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'pnlNJ_Overpayment
      '
      Me.pnlNJ_Overpayment.Controls.Add(Me.grpNJ_Overpayment)
      Me.pnlNJ_Overpayment.Location = New System.Drawing.Point(8, 128)
      Me.pnlNJ_Overpayment.Name = "pnlNJ_Overpayment"
      Me.pnlNJ_Overpayment.Size = New System.Drawing.Size(452, 60)
      Me.pnlNJ_Overpayment.TabIndex = 6
      '
      'grpNJ_Overpayment
      '
      Me.grpNJ_Overpayment.Controls.Add(Me.rdoNJ_Refund)
      Me.grpNJ_Overpayment.Controls.Add(Me.rdoNJ_Credit)
      Me.grpNJ_Overpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpNJ_Overpayment.Location = New System.Drawing.Point(4, 4)
      Me.grpNJ_Overpayment.Name = "grpNJ_Overpayment"
      Me.grpNJ_Overpayment.Size = New System.Drawing.Size(444, 48)
      Me.grpNJ_Overpayment.TabIndex = 0
      Me.grpNJ_Overpayment.TabStop = False
      Me.grpNJ_Overpayment.Text = "Overpayment Option"
      '
      'rdoNJ_Refund
      '
      Me.rdoNJ_Refund.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoNJ_Refund.Location = New System.Drawing.Point(140, 20)
      Me.rdoNJ_Refund.Name = "rdoNJ_Refund"
      Me.rdoNJ_Refund.Size = New System.Drawing.Size(100, 16)
      Me.rdoNJ_Refund.TabIndex = 4
      Me.rdoNJ_Refund.Text = "Refund"
      '
      'rdoNJ_Credit
      '
      Me.rdoNJ_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoNJ_Credit.Location = New System.Drawing.Point(32, 20)
      Me.rdoNJ_Credit.Name = "rdoNJ_Credit"
      Me.rdoNJ_Credit.Size = New System.Drawing.Size(100, 16)
      Me.rdoNJ_Credit.TabIndex = 3
      Me.rdoNJ_Credit.Text = "Credit"
      '
      'grp_WA_5208_B
      '
      Me.grp_WA_5208_B.Controls.Add(Me.txt_WA_5208_Remit)
      Me.grp_WA_5208_B.Controls.Add(Me.lbl_WA_5208_Remit)
      Me.grp_WA_5208_B.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_WA_5208_B.Location = New System.Drawing.Point(12, 92)
      Me.grp_WA_5208_B.Name = "grp_WA_5208_B"
      Me.grp_WA_5208_B.Size = New System.Drawing.Size(500, 64)
      Me.grp_WA_5208_B.TabIndex = 9
      Me.grp_WA_5208_B.TabStop = False
      Me.grp_WA_5208_B.Text = "Remittance"
      Me.grp_WA_5208_B.Visible = False
      '
      'txt_WA_5208_Remit
      '
      Me.txt_WA_5208_Remit.Location = New System.Drawing.Point(136, 24)
      Me.txt_WA_5208_Remit.MaxLength = 10
      Me.txt_WA_5208_Remit.Name = "txt_WA_5208_Remit"
      Me.txt_WA_5208_Remit.Size = New System.Drawing.Size(92, 20)
      Me.txt_WA_5208_Remit.TabIndex = 4
      Me.txt_WA_5208_Remit.Text = ""
      Me.txt_WA_5208_Remit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'lbl_WA_5208_Remit
      '
      Me.lbl_WA_5208_Remit.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_WA_5208_Remit.Location = New System.Drawing.Point(20, 28)
      Me.lbl_WA_5208_Remit.Name = "lbl_WA_5208_Remit"
      Me.lbl_WA_5208_Remit.Size = New System.Drawing.Size(112, 16)
      Me.lbl_WA_5208_Remit.TabIndex = 3
      Me.lbl_WA_5208_Remit.Text = "23) Amount Remitted:"
      '
      'grp_WA_5208_A
      '
      Me.grp_WA_5208_A.Controls.Add(Me.txt_WA_5208_ExemptCount)
      Me.grp_WA_5208_A.Controls.Add(Me.lbl_WA_5208_ExemptCount)
      Me.grp_WA_5208_A.Controls.Add(Me.txt_WA_5208_ExemptAmount)
      Me.grp_WA_5208_A.Controls.Add(Me.lbl_WA_5208_ExemptAmount)
      Me.grp_WA_5208_A.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_WA_5208_A.Location = New System.Drawing.Point(12, 12)
      Me.grp_WA_5208_A.Name = "grp_WA_5208_A"
      Me.grp_WA_5208_A.Size = New System.Drawing.Size(500, 68)
      Me.grp_WA_5208_A.TabIndex = 4
      Me.grp_WA_5208_A.TabStop = False
      Me.grp_WA_5208_A.Text = "Corporate Officers"
      Me.grp_WA_5208_A.Visible = False
      '
      'txt_WA_5208_ExemptCount
      '
      Me.txt_WA_5208_ExemptCount.Location = New System.Drawing.Point(388, 24)
      Me.txt_WA_5208_ExemptCount.MaxLength = 10
      Me.txt_WA_5208_ExemptCount.Name = "txt_WA_5208_ExemptCount"
      Me.txt_WA_5208_ExemptCount.Size = New System.Drawing.Size(92, 20)
      Me.txt_WA_5208_ExemptCount.TabIndex = 6
      Me.txt_WA_5208_ExemptCount.Text = ""
      Me.txt_WA_5208_ExemptCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'lbl_WA_5208_ExemptCount
      '
      Me.lbl_WA_5208_ExemptCount.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_WA_5208_ExemptCount.Location = New System.Drawing.Point(272, 28)
      Me.lbl_WA_5208_ExemptCount.Name = "lbl_WA_5208_ExemptCount"
      Me.lbl_WA_5208_ExemptCount.Size = New System.Drawing.Size(112, 16)
      Me.lbl_WA_5208_ExemptCount.TabIndex = 5
      Me.lbl_WA_5208_ExemptCount.Text = "10) Number Exempt:"
      '
      'txt_WA_5208_ExemptAmount
      '
      Me.txt_WA_5208_ExemptAmount.Location = New System.Drawing.Point(136, 24)
      Me.txt_WA_5208_ExemptAmount.MaxLength = 10
      Me.txt_WA_5208_ExemptAmount.Name = "txt_WA_5208_ExemptAmount"
      Me.txt_WA_5208_ExemptAmount.Size = New System.Drawing.Size(92, 20)
      Me.txt_WA_5208_ExemptAmount.TabIndex = 4
      Me.txt_WA_5208_ExemptAmount.Text = ""
      Me.txt_WA_5208_ExemptAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'lbl_WA_5208_ExemptAmount
      '
      Me.lbl_WA_5208_ExemptAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_WA_5208_ExemptAmount.Location = New System.Drawing.Point(20, 28)
      Me.lbl_WA_5208_ExemptAmount.Name = "lbl_WA_5208_ExemptAmount"
      Me.lbl_WA_5208_ExemptAmount.Size = New System.Drawing.Size(112, 16)
      Me.lbl_WA_5208_ExemptAmount.TabIndex = 3
      Me.lbl_WA_5208_ExemptAmount.Text = "9) Exempt Earnings:"
      '
      'grp_WA_IIF
      '
      Me.grp_WA_IIF.Controls.Add(Me.chk_WA_Zero)
      Me.grp_WA_IIF.Controls.Add(Me.rdo_WA_Other)
      Me.grp_WA_IIF.Controls.Add(Me.rdo_WA_Partnership)
      Me.grp_WA_IIF.Controls.Add(Me.rdo_WA_Individual)
      Me.grp_WA_IIF.Controls.Add(Me.rdo_WA_LLC)
      Me.grp_WA_IIF.Controls.Add(Me.rdo_WA_Corp)
      Me.grp_WA_IIF.Controls.Add(Me.lbl_WA_Org)
      Me.grp_WA_IIF.Controls.Add(Me.Panel1)
      Me.grp_WA_IIF.Controls.Add(Me.txt_WA_IIF_Account)
      Me.grp_WA_IIF.Controls.Add(Me.lbl_WA_IIF_Account)
      Me.grp_WA_IIF.Controls.Add(Me.cbo_WA_IIF_Base)
      Me.grp_WA_IIF.Controls.Add(Me.lbl_WA_IIF_Base)
      Me.grp_WA_IIF.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_WA_IIF.Location = New System.Drawing.Point(12, 12)
      Me.grp_WA_IIF.Name = "grp_WA_IIF"
      Me.grp_WA_IIF.Size = New System.Drawing.Size(500, 216)
      Me.grp_WA_IIF.TabIndex = 6
      Me.grp_WA_IIF.TabStop = False
      Me.grp_WA_IIF.Visible = False
      '
      'chk_WA_Zero
      '
      Me.chk_WA_Zero.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_WA_Zero.Location = New System.Drawing.Point(12, 184)
      Me.chk_WA_Zero.Name = "chk_WA_Zero"
      Me.chk_WA_Zero.Size = New System.Drawing.Size(280, 16)
      Me.chk_WA_Zero.TabIndex = 1
      Me.chk_WA_Zero.Text = "Remove items with zero hours."
      '
      'rdo_WA_Other
      '
      Me.rdo_WA_Other.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_WA_Other.Location = New System.Drawing.Point(400, 76)
      Me.rdo_WA_Other.Name = "rdo_WA_Other"
      Me.rdo_WA_Other.Size = New System.Drawing.Size(48, 16)
      Me.rdo_WA_Other.TabIndex = 10
      Me.rdo_WA_Other.Text = "Other"
      '
      'rdo_WA_Partnership
      '
      Me.rdo_WA_Partnership.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_WA_Partnership.Location = New System.Drawing.Point(316, 76)
      Me.rdo_WA_Partnership.Name = "rdo_WA_Partnership"
      Me.rdo_WA_Partnership.Size = New System.Drawing.Size(76, 16)
      Me.rdo_WA_Partnership.TabIndex = 9
      Me.rdo_WA_Partnership.Text = "Partnership"
      '
      'rdo_WA_Individual
      '
      Me.rdo_WA_Individual.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_WA_Individual.Location = New System.Drawing.Point(236, 76)
      Me.rdo_WA_Individual.Name = "rdo_WA_Individual"
      Me.rdo_WA_Individual.Size = New System.Drawing.Size(72, 16)
      Me.rdo_WA_Individual.TabIndex = 8
      Me.rdo_WA_Individual.Text = "Individual"
      '
      'rdo_WA_LLC
      '
      Me.rdo_WA_LLC.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_WA_LLC.Location = New System.Drawing.Point(180, 76)
      Me.rdo_WA_LLC.Name = "rdo_WA_LLC"
      Me.rdo_WA_LLC.Size = New System.Drawing.Size(48, 16)
      Me.rdo_WA_LLC.TabIndex = 7
      Me.rdo_WA_LLC.Text = "LLC"
      '
      'rdo_WA_Corp
      '
      Me.rdo_WA_Corp.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_WA_Corp.Location = New System.Drawing.Point(124, 76)
      Me.rdo_WA_Corp.Name = "rdo_WA_Corp"
      Me.rdo_WA_Corp.Size = New System.Drawing.Size(48, 16)
      Me.rdo_WA_Corp.TabIndex = 6
      Me.rdo_WA_Corp.Text = "Corp"
      '
      'lbl_WA_Org
      '
      Me.lbl_WA_Org.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_WA_Org.Location = New System.Drawing.Point(12, 76)
      Me.lbl_WA_Org.Name = "lbl_WA_Org"
      Me.lbl_WA_Org.Size = New System.Drawing.Size(104, 16)
      Me.lbl_WA_Org.TabIndex = 5
      Me.lbl_WA_Org.Text = "Type of Organization:"
      '
      'Panel1
      '
      Me.Panel1.Controls.Add(Me.grp_WA_IIF_)
      Me.Panel1.Location = New System.Drawing.Point(4, 96)
      Me.Panel1.Name = "Panel1"
      Me.Panel1.Size = New System.Drawing.Size(476, 84)
      Me.Panel1.TabIndex = 11
      '
      'grp_WA_IIF_
      '
      Me.grp_WA_IIF_.Controls.Add(Me.txt_WA_IIF_Work)
      Me.grp_WA_IIF_.Controls.Add(Me.lbl_WA_IIF_Work)
      Me.grp_WA_IIF_.Controls.Add(Me.txt_WA_IIF_SubClass)
      Me.grp_WA_IIF_.Controls.Add(Me.lbl_WA_IIF_SubClass)
      Me.grp_WA_IIF_.Controls.Add(Me.txt_WA_IIF_Class)
      Me.grp_WA_IIF_.Controls.Add(Me.lbl_WA_IIF_Class)
      Me.grp_WA_IIF_.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_WA_IIF_.Location = New System.Drawing.Point(4, 8)
      Me.grp_WA_IIF_.Name = "grp_WA_IIF_"
      Me.grp_WA_IIF_.Size = New System.Drawing.Size(468, 72)
      Me.grp_WA_IIF_.TabIndex = 0
      Me.grp_WA_IIF_.TabStop = False
      Me.grp_WA_IIF_.Text = "Payroll Data Not in Any Department or Job"
      '
      'txt_WA_IIF_Work
      '
      Me.txt_WA_IIF_Work.Location = New System.Drawing.Point(112, 44)
      Me.txt_WA_IIF_Work.MaxLength = 30
      Me.txt_WA_IIF_Work.Name = "txt_WA_IIF_Work"
      Me.txt_WA_IIF_Work.Size = New System.Drawing.Size(208, 20)
      Me.txt_WA_IIF_Work.TabIndex = 5
      Me.txt_WA_IIF_Work.Text = ""
      '
      'lbl_WA_IIF_Work
      '
      Me.lbl_WA_IIF_Work.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_WA_IIF_Work.Location = New System.Drawing.Point(20, 48)
      Me.lbl_WA_IIF_Work.Name = "lbl_WA_IIF_Work"
      Me.lbl_WA_IIF_Work.Size = New System.Drawing.Size(84, 16)
      Me.lbl_WA_IIF_Work.TabIndex = 4
      Me.lbl_WA_IIF_Work.Text = "Nature of Work:"
      '
      'txt_WA_IIF_SubClass
      '
      Me.txt_WA_IIF_SubClass.Location = New System.Drawing.Point(260, 20)
      Me.txt_WA_IIF_SubClass.MaxLength = 2
      Me.txt_WA_IIF_SubClass.Name = "txt_WA_IIF_SubClass"
      Me.txt_WA_IIF_SubClass.Size = New System.Drawing.Size(60, 20)
      Me.txt_WA_IIF_SubClass.TabIndex = 3
      Me.txt_WA_IIF_SubClass.Text = ""
      '
      'lbl_WA_IIF_SubClass
      '
      Me.lbl_WA_IIF_SubClass.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_WA_IIF_SubClass.Location = New System.Drawing.Point(200, 24)
      Me.lbl_WA_IIF_SubClass.Name = "lbl_WA_IIF_SubClass"
      Me.lbl_WA_IIF_SubClass.Size = New System.Drawing.Size(56, 16)
      Me.lbl_WA_IIF_SubClass.TabIndex = 2
      Me.lbl_WA_IIF_SubClass.Text = "Sub Class:"
      '
      'txt_WA_IIF_Class
      '
      Me.txt_WA_IIF_Class.Location = New System.Drawing.Point(112, 20)
      Me.txt_WA_IIF_Class.MaxLength = 4
      Me.txt_WA_IIF_Class.Name = "txt_WA_IIF_Class"
      Me.txt_WA_IIF_Class.Size = New System.Drawing.Size(60, 20)
      Me.txt_WA_IIF_Class.TabIndex = 1
      Me.txt_WA_IIF_Class.Text = ""
      '
      'lbl_WA_IIF_Class
      '
      Me.lbl_WA_IIF_Class.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_WA_IIF_Class.Location = New System.Drawing.Point(20, 24)
      Me.lbl_WA_IIF_Class.Name = "lbl_WA_IIF_Class"
      Me.lbl_WA_IIF_Class.Size = New System.Drawing.Size(88, 16)
      Me.lbl_WA_IIF_Class.TabIndex = 0
      Me.lbl_WA_IIF_Class.Text = "Class:"
      '
      'txt_WA_IIF_Account
      '
      Me.txt_WA_IIF_Account.Location = New System.Drawing.Point(120, 48)
      Me.txt_WA_IIF_Account.MaxLength = 10
      Me.txt_WA_IIF_Account.Name = "txt_WA_IIF_Account"
      Me.txt_WA_IIF_Account.Size = New System.Drawing.Size(128, 20)
      Me.txt_WA_IIF_Account.TabIndex = 4
      Me.txt_WA_IIF_Account.Text = ""
      '
      'lbl_WA_IIF_Account
      '
      Me.lbl_WA_IIF_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_WA_IIF_Account.Location = New System.Drawing.Point(12, 52)
      Me.lbl_WA_IIF_Account.Name = "lbl_WA_IIF_Account"
      Me.lbl_WA_IIF_Account.Size = New System.Drawing.Size(104, 16)
      Me.lbl_WA_IIF_Account.TabIndex = 3
      Me.lbl_WA_IIF_Account.Text = "Account ID:"
      '
      'cbo_WA_IIF_Base
      '
      Me.cbo_WA_IIF_Base.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cbo_WA_IIF_Base.Items.AddRange(New Object() {"Rates from the Company's State Setup", "Rates from the Company's Department Setup", "Rates from the Company's Job Code Setup", "Rates from the Company's Job Class Setup", "Rates from the Company's Job Category Setup"})
      Me.cbo_WA_IIF_Base.Location = New System.Drawing.Point(120, 20)
      Me.cbo_WA_IIF_Base.Name = "cbo_WA_IIF_Base"
      Me.cbo_WA_IIF_Base.Size = New System.Drawing.Size(280, 21)
      Me.cbo_WA_IIF_Base.TabIndex = 2
      '
      'lbl_WA_IIF_Base
      '
      Me.lbl_WA_IIF_Base.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lbl_WA_IIF_Base.Location = New System.Drawing.Point(12, 24)
      Me.lbl_WA_IIF_Base.Name = "lbl_WA_IIF_Base"
      Me.lbl_WA_IIF_Base.Size = New System.Drawing.Size(104, 16)
      Me.lbl_WA_IIF_Base.TabIndex = 1
      Me.lbl_WA_IIF_Base.Text = "Base the Report on:"
      '
      'grp_MA_Form1
      '
      Me.grp_MA_Form1.Controls.Add(Me.txt_MA_Form1)
      Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Other)
      Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Partnership)
      Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Estate)
      Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Trust)
      Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Corporation)
      Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Individual)
      Me.grp_MA_Form1.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_MA_Form1.Location = New System.Drawing.Point(12, 12)
      Me.grp_MA_Form1.Name = "grp_MA_Form1"
      Me.grp_MA_Form1.Size = New System.Drawing.Size(500, 84)
      Me.grp_MA_Form1.TabIndex = 6
      Me.grp_MA_Form1.TabStop = False
      Me.grp_MA_Form1.Text = "Type of Organization"
      '
      'txt_MA_Form1
      '
      Me.txt_MA_Form1.Enabled = False
      Me.txt_MA_Form1.Location = New System.Drawing.Point(296, 42)
      Me.txt_MA_Form1.MaxLength = 10
      Me.txt_MA_Form1.Name = "txt_MA_Form1"
      Me.txt_MA_Form1.Size = New System.Drawing.Size(64, 20)
      Me.txt_MA_Form1.TabIndex = 7
      Me.txt_MA_Form1.Text = ""
      '
      'rdo_MA_Form1_Other
      '
      Me.rdo_MA_Form1_Other.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_MA_Form1_Other.Location = New System.Drawing.Point(240, 48)
      Me.rdo_MA_Form1_Other.Name = "rdo_MA_Form1_Other"
      Me.rdo_MA_Form1_Other.Size = New System.Drawing.Size(52, 12)
      Me.rdo_MA_Form1_Other.TabIndex = 6
      Me.rdo_MA_Form1_Other.Text = "Other"
      '
      'rdo_MA_Form1_Partnership
      '
      Me.rdo_MA_Form1_Partnership.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_MA_Form1_Partnership.Location = New System.Drawing.Point(136, 48)
      Me.rdo_MA_Form1_Partnership.Name = "rdo_MA_Form1_Partnership"
      Me.rdo_MA_Form1_Partnership.Size = New System.Drawing.Size(96, 12)
      Me.rdo_MA_Form1_Partnership.TabIndex = 4
      Me.rdo_MA_Form1_Partnership.Text = "Partnership"
      '
      'rdo_MA_Form1_Estate
      '
      Me.rdo_MA_Form1_Estate.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_MA_Form1_Estate.Location = New System.Drawing.Point(136, 28)
      Me.rdo_MA_Form1_Estate.Name = "rdo_MA_Form1_Estate"
      Me.rdo_MA_Form1_Estate.Size = New System.Drawing.Size(96, 12)
      Me.rdo_MA_Form1_Estate.TabIndex = 3
      Me.rdo_MA_Form1_Estate.Text = "Estate"
      '
      'rdo_MA_Form1_Trust
      '
      Me.rdo_MA_Form1_Trust.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_MA_Form1_Trust.Location = New System.Drawing.Point(240, 28)
      Me.rdo_MA_Form1_Trust.Name = "rdo_MA_Form1_Trust"
      Me.rdo_MA_Form1_Trust.Size = New System.Drawing.Size(96, 12)
      Me.rdo_MA_Form1_Trust.TabIndex = 5
      Me.rdo_MA_Form1_Trust.Text = "Trust"
      '
      'rdo_MA_Form1_Corporation
      '
      Me.rdo_MA_Form1_Corporation.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_MA_Form1_Corporation.Location = New System.Drawing.Point(24, 48)
      Me.rdo_MA_Form1_Corporation.Name = "rdo_MA_Form1_Corporation"
      Me.rdo_MA_Form1_Corporation.Size = New System.Drawing.Size(96, 12)
      Me.rdo_MA_Form1_Corporation.TabIndex = 2
      Me.rdo_MA_Form1_Corporation.Text = "Corporation"
      '
      'rdo_MA_Form1_Individual
      '
      Me.rdo_MA_Form1_Individual.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_MA_Form1_Individual.Location = New System.Drawing.Point(24, 28)
      Me.rdo_MA_Form1_Individual.Name = "rdo_MA_Form1_Individual"
      Me.rdo_MA_Form1_Individual.Size = New System.Drawing.Size(96, 12)
      Me.rdo_MA_Form1_Individual.TabIndex = 1
      Me.rdo_MA_Form1_Individual.Text = "Individual"
      '
      'tbs
      '
      Me.tbs.Controls.Add(Me.tabEmCount)
      Me.tbs.Controls.Add(Me.tabAdjustments)
      Me.tbs.Controls.Add(Me.tabOptions)
      Me.tbs.Controls.Add(Me.tabAdditional)
      Me.tbs.Controls.Add(Me.tabCA_DE6)
      Me.tbs.Controls.Add(Me.tabCA_DE7)
      Me.tbs.Controls.Add(Me.tabCA_DE88)
      Me.tbs.Controls.Add(Me.tabDC_UC30)
      Me.tbs.Controls.Add(Me.tabIA_655300)
      Me.tbs.Controls.Add(Me.tabIL_UI340)
      Me.tbs.Controls.Add(Me.tabMA_Form1)
      Me.tbs.Controls.Add(Me.tabMA_1700HI)
      Me.tbs.Controls.Add(Me.tabMO_MODES47)
      Me.tbs.Controls.Add(Me.tabNJ_927)
      Me.tbs.Controls.Add(Me.tabNY_NYS45)
      Me.tbs.Controls.Add(Me.tabOK_OES3)
      Me.tbs.Controls.Add(Me.tabOR_OQ)
      Me.tbs.Controls.Add(Me.tabPA_UC2A)
      Me.tbs.Controls.Add(Me.tabTX_C3)
      Me.tbs.Controls.Add(Me.tabWA_5208)
      Me.tbs.Controls.Add(Me.tabWA_IIF)
      Me.tbs.Location = New System.Drawing.Point(0, 80)
      Me.tbs.Multiline = True
      Me.tbs.Name = "tbs"
      Me.tbs.SelectedIndex = 0
      Me.tbs.Size = New System.Drawing.Size(536, 284)
      Me.tbs.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
      Me.tbs.TabIndex = 2
      Me.tbs.Visible = False
      '
      'tabEmCount
      '
      Me.tabEmCount.Controls.Add(Me.grpEmCount)
      Me.tabEmCount.Location = New System.Drawing.Point(4, 58)
      Me.tabEmCount.Name = "tabEmCount"
      Me.tabEmCount.Size = New System.Drawing.Size(528, 222)
      Me.tabEmCount.TabIndex = 11
      Me.tabEmCount.Text = "Em Count"
      '
      'tabAdjustments
      '
      Me.tabAdjustments.Controls.Add(Me.grpAdjustments)
      Me.tabAdjustments.Location = New System.Drawing.Point(4, 22)
      Me.tabAdjustments.Name = "tabAdjustments"
      Me.tabAdjustments.Size = New System.Drawing.Size(528, 258)
      Me.tabAdjustments.TabIndex = 12
      Me.tabAdjustments.Text = "Adjustments"
      '
      'tabOptions
      '
      Me.tabOptions.Controls.Add(Me.grpOptions)
      Me.tabOptions.Location = New System.Drawing.Point(4, 22)
      Me.tabOptions.Name = "tabOptions"
      Me.tabOptions.Size = New System.Drawing.Size(528, 258)
      Me.tabOptions.TabIndex = 13
      Me.tabOptions.Text = "Options"
      '
      'tabAdditional
      '
      Me.tabAdditional.Controls.Add(Me.grpAdditional)
      Me.tabAdditional.Location = New System.Drawing.Point(4, 22)
      Me.tabAdditional.Name = "tabAdditional"
      Me.tabAdditional.Size = New System.Drawing.Size(528, 258)
      Me.tabAdditional.TabIndex = 14
      Me.tabAdditional.Text = "Additional"
      '
      'tabCA_DE7
      '
      Me.tabCA_DE7.Controls.Add(Me.grp_CA_DE7)
      Me.tabCA_DE7.Location = New System.Drawing.Point(4, 22)
      Me.tabCA_DE7.Name = "tabCA_DE7"
      Me.tabCA_DE7.Size = New System.Drawing.Size(528, 258)
      Me.tabCA_DE7.TabIndex = 5
      Me.tabCA_DE7.Text = "CA DE7"
      '
      'tabCA_DE88
      '
      Me.tabCA_DE88.Controls.Add(Me.grpCADE88)
      Me.tabCA_DE88.Location = New System.Drawing.Point(4, 22)
      Me.tabCA_DE88.Name = "tabCA_DE88"
      Me.tabCA_DE88.Size = New System.Drawing.Size(528, 258)
      Me.tabCA_DE88.TabIndex = 6
      Me.tabCA_DE88.Text = "CA DE88"
      '
      'tabIA_655300
      '
      Me.tabIA_655300.Controls.Add(Me.grpIA655300_Other)
      Me.tabIA_655300.Controls.Add(Me.grpIA655300_Reasons)
      Me.tabIA_655300.Location = New System.Drawing.Point(4, 58)
      Me.tabIA_655300.Name = "tabIA_655300"
      Me.tabIA_655300.Size = New System.Drawing.Size(528, 222)
      Me.tabIA_655300.TabIndex = 18
      Me.tabIA_655300.Text = "IA 65 5300"
      '
      'grpIA655300_Other
      '
      Me.grpIA655300_Other.Controls.Add(Me.txtIAExceed)
      Me.grpIA655300_Other.Controls.Add(Me.lblIAExceed)
      Me.grpIA655300_Other.Controls.Add(Me.chkIADiskette)
      Me.grpIA655300_Other.Controls.Add(Me.txtIACounty)
      Me.grpIA655300_Other.Controls.Add(Me.lblIACounty)
      Me.grpIA655300_Other.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpIA655300_Other.Location = New System.Drawing.Point(16, 104)
      Me.grpIA655300_Other.Name = "grpIA655300_Other"
      Me.grpIA655300_Other.Size = New System.Drawing.Size(500, 80)
      Me.grpIA655300_Other.TabIndex = 31
      Me.grpIA655300_Other.TabStop = False
      Me.grpIA655300_Other.Text = "Other Settings"
      '
      'txtIAExceed
      '
      Me.txtIAExceed.Location = New System.Drawing.Point(192, 48)
      Me.txtIAExceed.Name = "txtIAExceed"
      Me.txtIAExceed.Size = New System.Drawing.Size(96, 20)
      Me.txtIAExceed.TabIndex = 4
      Me.txtIAExceed.Text = ""
      '
      'lblIAExceed
      '
      Me.lblIAExceed.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblIAExceed.Location = New System.Drawing.Point(28, 52)
      Me.lblIAExceed.Name = "lblIAExceed"
      Me.lblIAExceed.Size = New System.Drawing.Size(160, 14)
      Me.lblIAExceed.TabIndex = 3
      Me.lblIAExceed.Text = "Amount Exceeding Regular Pay:"
      '
      'chkIADiskette
      '
      Me.chkIADiskette.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkIADiskette.Location = New System.Drawing.Point(28, 24)
      Me.chkIADiskette.Name = "chkIADiskette"
      Me.chkIADiskette.Size = New System.Drawing.Size(136, 16)
      Me.chkIADiskette.TabIndex = 0
      Me.chkIADiskette.Text = "Filing by Diskette"
      '
      'txtIACounty
      '
      Me.txtIACounty.Location = New System.Drawing.Point(300, 20)
      Me.txtIACounty.MaxLength = 2
      Me.txtIACounty.Name = "txtIACounty"
      Me.txtIACounty.Size = New System.Drawing.Size(40, 20)
      Me.txtIACounty.TabIndex = 2
      Me.txtIACounty.Text = ""
      '
      'lblIACounty
      '
      Me.lblIACounty.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblIACounty.Location = New System.Drawing.Point(208, 24)
      Me.lblIACounty.Name = "lblIACounty"
      Me.lblIACounty.Size = New System.Drawing.Size(88, 16)
      Me.lblIACounty.TabIndex = 1
      Me.lblIACounty.Text = "County Worksite:"
      '
      'grpIA655300_Reasons
      '
      Me.grpIA655300_Reasons.Controls.Add(Me.chkIAReason6)
      Me.grpIA655300_Reasons.Controls.Add(Me.chkIAReason5)
      Me.grpIA655300_Reasons.Controls.Add(Me.chkIAReason4)
      Me.grpIA655300_Reasons.Controls.Add(Me.chkIAReason3)
      Me.grpIA655300_Reasons.Controls.Add(Me.chkIAReason2)
      Me.grpIA655300_Reasons.Controls.Add(Me.chkIAReason1)
      Me.grpIA655300_Reasons.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpIA655300_Reasons.Location = New System.Drawing.Point(16, 16)
      Me.grpIA655300_Reasons.Name = "grpIA655300_Reasons"
      Me.grpIA655300_Reasons.Size = New System.Drawing.Size(500, 72)
      Me.grpIA655300_Reasons.TabIndex = 30
      Me.grpIA655300_Reasons.TabStop = False
      Me.grpIA655300_Reasons.Text = "Reasons for Employee Increase or Decrease"
      '
      'chkIAReason6
      '
      Me.chkIAReason6.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkIAReason6.Location = New System.Drawing.Point(328, 44)
      Me.chkIAReason6.Name = "chkIAReason6"
      Me.chkIAReason6.Size = New System.Drawing.Size(136, 16)
      Me.chkIAReason6.TabIndex = 5
      Me.chkIAReason6.Text = "6. Worksite closing"
      '
      'chkIAReason5
      '
      Me.chkIAReason5.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkIAReason5.Location = New System.Drawing.Point(328, 24)
      Me.chkIAReason5.Name = "chkIAReason5"
      Me.chkIAReason5.Size = New System.Drawing.Size(136, 16)
      Me.chkIAReason5.TabIndex = 4
      Me.chkIAReason5.Text = "5. Worksite opening"
      '
      'chkIAReason4
      '
      Me.chkIAReason4.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkIAReason4.Location = New System.Drawing.Point(180, 44)
      Me.chkIAReason4.Name = "chkIAReason4"
      Me.chkIAReason4.Size = New System.Drawing.Size(136, 16)
      Me.chkIAReason4.TabIndex = 3
      Me.chkIAReason4.Text = "4. Recall"
      '
      'chkIAReason3
      '
      Me.chkIAReason3.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkIAReason3.Location = New System.Drawing.Point(180, 24)
      Me.chkIAReason3.Name = "chkIAReason3"
      Me.chkIAReason3.Size = New System.Drawing.Size(136, 16)
      Me.chkIAReason3.TabIndex = 2
      Me.chkIAReason3.Text = "3. Layoff"
      '
      'chkIAReason2
      '
      Me.chkIAReason2.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkIAReason2.Location = New System.Drawing.Point(28, 44)
      Me.chkIAReason2.Name = "chkIAReason2"
      Me.chkIAReason2.Size = New System.Drawing.Size(136, 16)
      Me.chkIAReason2.TabIndex = 1
      Me.chkIAReason2.Text = "2. Labor dispute"
      '
      'chkIAReason1
      '
      Me.chkIAReason1.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkIAReason1.Location = New System.Drawing.Point(28, 24)
      Me.chkIAReason1.Name = "chkIAReason1"
      Me.chkIAReason1.Size = New System.Drawing.Size(136, 16)
      Me.chkIAReason1.TabIndex = 0
      Me.chkIAReason1.Text = "1. Seasonal change"
      '
      'tabIL_UI340
      '
      Me.tabIL_UI340.Controls.Add(Me.grp_IL_UI340)
      Me.tabIL_UI340.Location = New System.Drawing.Point(4, 40)
      Me.tabIL_UI340.Name = "tabIL_UI340"
      Me.tabIL_UI340.Size = New System.Drawing.Size(528, 240)
      Me.tabIL_UI340.TabIndex = 8
      Me.tabIL_UI340.Text = "IL UI-3/40"
      '
      'tabMA_Form1
      '
      Me.tabMA_Form1.Controls.Add(Me.grp_MA_Form1)
      Me.tabMA_Form1.Location = New System.Drawing.Point(4, 40)
      Me.tabMA_Form1.Name = "tabMA_Form1"
      Me.tabMA_Form1.Size = New System.Drawing.Size(528, 240)
      Me.tabMA_Form1.TabIndex = 0
      Me.tabMA_Form1.Text = "MA Form1"
      '
      'tabMA_1700HI
      '
      Me.tabMA_1700HI.Controls.Add(Me.grp_MA_1700HI)
      Me.tabMA_1700HI.Location = New System.Drawing.Point(4, 40)
      Me.tabMA_1700HI.Name = "tabMA_1700HI"
      Me.tabMA_1700HI.Size = New System.Drawing.Size(528, 240)
      Me.tabMA_1700HI.TabIndex = 15
      Me.tabMA_1700HI.Text = "MA 1700-HI"
      '
      'grp_MA_1700HI
      '
      Me.grp_MA_1700HI.Controls.Add(Me.rdo_MA_1700HI_No)
      Me.grp_MA_1700HI.Controls.Add(Me.rdo_MA_1700HI_Yes)
      Me.grp_MA_1700HI.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_MA_1700HI.Location = New System.Drawing.Point(12, 12)
      Me.grp_MA_1700HI.Name = "grp_MA_1700HI"
      Me.grp_MA_1700HI.Size = New System.Drawing.Size(500, 84)
      Me.grp_MA_1700HI.TabIndex = 7
      Me.grp_MA_1700HI.TabStop = False
      Me.grp_MA_1700HI.Text = "More than Six Employees in Future Quarters"
      '
      'rdo_MA_1700HI_No
      '
      Me.rdo_MA_1700HI_No.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_MA_1700HI_No.Location = New System.Drawing.Point(24, 48)
      Me.rdo_MA_1700HI_No.Name = "rdo_MA_1700HI_No"
      Me.rdo_MA_1700HI_No.Size = New System.Drawing.Size(96, 12)
      Me.rdo_MA_1700HI_No.TabIndex = 3
      Me.rdo_MA_1700HI_No.Text = "No"
      '
      'rdo_MA_1700HI_Yes
      '
      Me.rdo_MA_1700HI_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdo_MA_1700HI_Yes.Location = New System.Drawing.Point(24, 28)
      Me.rdo_MA_1700HI_Yes.Name = "rdo_MA_1700HI_Yes"
      Me.rdo_MA_1700HI_Yes.Size = New System.Drawing.Size(96, 12)
      Me.rdo_MA_1700HI_Yes.TabIndex = 1
      Me.rdo_MA_1700HI_Yes.Text = "Yes"
      '
      'tabMO_MODES47
      '
      Me.tabMO_MODES47.Controls.Add(Me.grp_MO_MODES47)
      Me.tabMO_MODES47.Location = New System.Drawing.Point(4, 40)
      Me.tabMO_MODES47.Name = "tabMO_MODES47"
      Me.tabMO_MODES47.Size = New System.Drawing.Size(528, 240)
      Me.tabMO_MODES47.TabIndex = 17
      Me.tabMO_MODES47.Text = "MO MODES47"
      '
      'grp_MO_MODES47
      '
      Me.grp_MO_MODES47.Controls.Add(Me.chk_MO_Sold)
      Me.grp_MO_MODES47.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_MO_MODES47.Location = New System.Drawing.Point(12, 16)
      Me.grp_MO_MODES47.Name = "grp_MO_MODES47"
      Me.grp_MO_MODES47.Size = New System.Drawing.Size(500, 56)
      Me.grp_MO_MODES47.TabIndex = 7
      Me.grp_MO_MODES47.TabStop = False
      Me.grp_MO_MODES47.Text = "Options"
      Me.grp_MO_MODES47.Visible = False
      '
      'chk_MO_Sold
      '
      Me.chk_MO_Sold.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_MO_Sold.Location = New System.Drawing.Point(16, 24)
      Me.chk_MO_Sold.Name = "chk_MO_Sold"
      Me.chk_MO_Sold.Size = New System.Drawing.Size(212, 16)
      Me.chk_MO_Sold.TabIndex = 0
      Me.chk_MO_Sold.Text = "Sold or discontinued your business."
      '
      'tabNJ_927
      '
      Me.tabNJ_927.Controls.Add(Me.grpNJ927_Test)
      Me.tabNJ_927.Location = New System.Drawing.Point(4, 40)
      Me.tabNJ_927.Name = "tabNJ_927"
      Me.tabNJ_927.Size = New System.Drawing.Size(528, 240)
      Me.tabNJ_927.TabIndex = 7
      Me.tabNJ_927.Text = "NJ 927"
      '
      'tabNY_NYS45
      '
      Me.tabNY_NYS45.Controls.Add(Me.grp_NY_NYS45)
      Me.tabNY_NYS45.Location = New System.Drawing.Point(4, 40)
      Me.tabNY_NYS45.Name = "tabNY_NYS45"
      Me.tabNY_NYS45.Size = New System.Drawing.Size(528, 240)
      Me.tabNY_NYS45.TabIndex = 2
      Me.tabNY_NYS45.Text = "NY NYS45"
      '
      'tabOK_OES3
      '
      Me.tabOK_OES3.Controls.Add(Me.grp_OK_OES3)
      Me.tabOK_OES3.Location = New System.Drawing.Point(4, 40)
      Me.tabOK_OES3.Name = "tabOK_OES3"
      Me.tabOK_OES3.Size = New System.Drawing.Size(528, 240)
      Me.tabOK_OES3.TabIndex = 16
      Me.tabOK_OES3.Text = "OK OES-3"
      '
      'grp_OK_OES3
      '
      Me.grp_OK_OES3.Controls.Add(Me.chk_OK_Disk)
      Me.grp_OK_OES3.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grp_OK_OES3.Location = New System.Drawing.Point(8, 8)
      Me.grp_OK_OES3.Name = "grp_OK_OES3"
      Me.grp_OK_OES3.Size = New System.Drawing.Size(500, 56)
      Me.grp_OK_OES3.TabIndex = 6
      Me.grp_OK_OES3.TabStop = False
      Me.grp_OK_OES3.Text = "Options"
      Me.grp_OK_OES3.Visible = False
      '
      'chk_OK_Disk
      '
      Me.chk_OK_Disk.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chk_OK_Disk.Location = New System.Drawing.Point(16, 24)
      Me.chk_OK_Disk.Name = "chk_OK_Disk"
      Me.chk_OK_Disk.Size = New System.Drawing.Size(212, 16)
      Me.chk_OK_Disk.TabIndex = 0
      Me.chk_OK_Disk.Text = "Diskette submitted."
      '
      'tabOR_OQ
      '
      Me.tabOR_OQ.Controls.Add(Me.grpOROQ)
      Me.tabOR_OQ.Location = New System.Drawing.Point(4, 58)
      Me.tabOR_OQ.Name = "tabOR_OQ"
      Me.tabOR_OQ.Size = New System.Drawing.Size(528, 222)
      Me.tabOR_OQ.TabIndex = 10
      Me.tabOR_OQ.Text = "OR OQ"
      '
      'tabPA_UC2A
      '
      Me.tabPA_UC2A.Controls.Add(Me.grpPAUC2A)
      Me.tabPA_UC2A.Location = New System.Drawing.Point(4, 58)
      Me.tabPA_UC2A.Name = "tabPA_UC2A"
      Me.tabPA_UC2A.Size = New System.Drawing.Size(528, 222)
      Me.tabPA_UC2A.TabIndex = 9
      Me.tabPA_UC2A.Text = "PA UC-2A"
      '
      'tabWA_5208
      '
      Me.tabWA_5208.Controls.Add(Me.grp_WA_5208_A)
      Me.tabWA_5208.Controls.Add(Me.grp_WA_5208_B)
      Me.tabWA_5208.Location = New System.Drawing.Point(4, 58)
      Me.tabWA_5208.Name = "tabWA_5208"
      Me.tabWA_5208.Size = New System.Drawing.Size(528, 222)
      Me.tabWA_5208.TabIndex = 3
      Me.tabWA_5208.Text = "WA 5208"
      '
      'tabWA_IIF
      '
      Me.tabWA_IIF.Controls.Add(Me.grp_WA_IIF)
      Me.tabWA_IIF.Location = New System.Drawing.Point(4, 58)
      Me.tabWA_IIF.Name = "tabWA_IIF"
      Me.tabWA_IIF.Size = New System.Drawing.Size(528, 222)
      Me.tabWA_IIF.TabIndex = 1
      Me.tabWA_IIF.Text = "WA IIF"
      '
      'tabCA_DE6
      '
      Me.tabCA_DE6.Controls.Add(Me.grp_CA_DE6)
      Me.tabCA_DE6.Location = New System.Drawing.Point(4, 22)
      Me.tabCA_DE6.Name = "tabCA_DE6"
      Me.tabCA_DE6.Size = New System.Drawing.Size(528, 258)
      Me.tabCA_DE6.TabIndex = 4
      Me.tabCA_DE6.Text = "CA DE6"
      '
      'tabDC_UC30
      '
      Me.tabDC_UC30.Controls.Add(Me.grpDC_UC30)
      Me.tabDC_UC30.Location = New System.Drawing.Point(4, 22)
      Me.tabDC_UC30.Name = "tabDC_UC30"
      Me.tabDC_UC30.Size = New System.Drawing.Size(528, 258)
      Me.tabDC_UC30.TabIndex = 19
      Me.tabDC_UC30.Text = "DC UC30"
      '
      'grpDC_UC30
      '
      Me.grpDC_UC30.Controls.Add(Me.chkDC_SelfInsured)
      Me.grpDC_UC30.Controls.Add(Me.chkDC_MagMedia)
      Me.grpDC_UC30.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpDC_UC30.Location = New System.Drawing.Point(12, 20)
      Me.grpDC_UC30.Name = "grpDC_UC30"
      Me.grpDC_UC30.Size = New System.Drawing.Size(500, 72)
      Me.grpDC_UC30.TabIndex = 6
      Me.grpDC_UC30.TabStop = False
      Me.grpDC_UC30.Text = "Options"
      Me.grpDC_UC30.Visible = False
      '
      'chkDC_SelfInsured
      '
      Me.chkDC_SelfInsured.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkDC_SelfInsured.Location = New System.Drawing.Point(16, 44)
      Me.chkDC_SelfInsured.Name = "chkDC_SelfInsured"
      Me.chkDC_SelfInsured.Size = New System.Drawing.Size(212, 16)
      Me.chkDC_SelfInsured.TabIndex = 1
      Me.chkDC_SelfInsured.Text = "Self insured employer."
      '
      'chkDC_MagMedia
      '
      Me.chkDC_MagMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkDC_MagMedia.Location = New System.Drawing.Point(16, 24)
      Me.chkDC_MagMedia.Name = "chkDC_MagMedia"
      Me.chkDC_MagMedia.Size = New System.Drawing.Size(300, 16)
      Me.chkDC_MagMedia.TabIndex = 0
      Me.chkDC_MagMedia.Text = "Do you submit your wage data on magnetic media?"
      '
      'tabTX_C3
      '
      Me.tabTX_C3.Controls.Add(Me.grpTXC3)
      Me.tabTX_C3.Location = New System.Drawing.Point(4, 58)
      Me.tabTX_C3.Name = "tabTX_C3"
      Me.tabTX_C3.Size = New System.Drawing.Size(528, 222)
      Me.tabTX_C3.TabIndex = 20
      Me.tabTX_C3.Text = "TX C-3"
      '
      'grpTXC3
      '
      Me.grpTXC3.Controls.Add(Me.txtTX_OutsideCounty)
      Me.grpTXC3.Controls.Add(Me.lblTX_OutsideCounty)
      Me.grpTXC3.Controls.Add(Me.chkTX_OtherState)
      Me.grpTXC3.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpTXC3.Location = New System.Drawing.Point(12, 16)
      Me.grpTXC3.Name = "grpTXC3"
      Me.grpTXC3.Size = New System.Drawing.Size(500, 72)
      Me.grpTXC3.TabIndex = 7
      Me.grpTXC3.TabStop = False
      Me.grpTXC3.Text = "Options"
      Me.grpTXC3.Visible = False
      '
      'chkTX_OtherState
      '
      Me.chkTX_OtherState.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.chkTX_OtherState.Location = New System.Drawing.Point(16, 48)
      Me.chkTX_OtherState.Name = "chkTX_OtherState"
      Me.chkTX_OtherState.Size = New System.Drawing.Size(212, 16)
      Me.chkTX_OtherState.TabIndex = 1
      Me.chkTX_OtherState.Text = "Reporting wages to another state."
      '
      'txtTX_OutsideCounty
      '
      Me.txtTX_OutsideCounty.Location = New System.Drawing.Point(200, 20)
      Me.txtTX_OutsideCounty.MaxLength = 255
      Me.txtTX_OutsideCounty.Name = "txtTX_OutsideCounty"
      Me.txtTX_OutsideCounty.Size = New System.Drawing.Size(52, 20)
      Me.txtTX_OutsideCounty.TabIndex = 3
      Me.txtTX_OutsideCounty.Text = ""
      '
      'lblTX_OutsideCounty
      '
      Me.lblTX_OutsideCounty.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblTX_OutsideCounty.Location = New System.Drawing.Point(16, 24)
      Me.lblTX_OutsideCounty.Name = "lblTX_OutsideCounty"
      Me.lblTX_OutsideCounty.Size = New System.Drawing.Size(180, 16)
      Me.lblTX_OutsideCounty.TabIndex = 2
      Me.lblTX_OutsideCounty.Text = "Employees Outside of Primary County:"
      '
      'frmRpTX_StateUI_Setup
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
      Me.CancelButton = Me.btnCancel
      Me.ClientSize = New System.Drawing.Size(554, 412)
      Me.Controls.Add(Me.tbs)
      Me.Controls.Add(Me.btnHelp)
      Me.Controls.Add(Me.btnCancel)
      Me.Controls.Add(Me.btnOK)
      Me.Controls.Add(Me.btnFont)
      Me.Controls.Add(Me.lblPeriod)
      Me.Controls.Add(Me.lblTitle)
      Me.Controls.Add(Me.grpWAIIF)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Name = "frmRpTX_StateUI_Setup"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = " Report Setup"
      Me.grpEmCount.ResumeLayout(False)
      Me.grpAdjustments.ResumeLayout(False)
      Me.grpOptions.ResumeLayout(False)
      Me.grpAdditional.ResumeLayout(False)
      Me.grpCADE88.ResumeLayout(False)
      Me.grpOROQ.ResumeLayout(False)
      Me.grpPAUC2A.ResumeLayout(False)
      Me.grpWAIIF.ResumeLayout(False)
      Me.grp_CA_DE6.ResumeLayout(False)
      Me.pnl_CA_DE6.ResumeLayout(False)
      Me.grp_CA_DE6_ExemptionStatus.ResumeLayout(False)
      Me.grp_CA_DE7.ResumeLayout(False)
      Me.grp_NY_NYS45.ResumeLayout(False)
      Me.grp_IL_UI340.ResumeLayout(False)
      Me.grpNJ927_Test.ResumeLayout(False)
      Me.pnlNJ_Disability.ResumeLayout(False)
      Me.grpNJ_Disabilty.ResumeLayout(False)
      Me.pnlNJ_Overpayment.ResumeLayout(False)
      Me.grpNJ_Overpayment.ResumeLayout(False)
      Me.grp_WA_5208_B.ResumeLayout(False)
      Me.grp_WA_5208_A.ResumeLayout(False)
      Me.grp_WA_IIF.ResumeLayout(False)
      Me.Panel1.ResumeLayout(False)
      Me.grp_WA_IIF_.ResumeLayout(False)
      Me.grp_MA_Form1.ResumeLayout(False)
      Me.tbs.ResumeLayout(False)
      Me.tabEmCount.ResumeLayout(False)
      Me.tabAdjustments.ResumeLayout(False)
      Me.tabOptions.ResumeLayout(False)
      Me.tabAdditional.ResumeLayout(False)
      Me.tabCA_DE7.ResumeLayout(False)
      Me.tabCA_DE88.ResumeLayout(False)
      Me.tabIA_655300.ResumeLayout(False)
      Me.grpIA655300_Other.ResumeLayout(False)
      Me.grpIA655300_Reasons.ResumeLayout(False)
      Me.tabIL_UI340.ResumeLayout(False)
      Me.tabMA_Form1.ResumeLayout(False)
      Me.tabMA_1700HI.ResumeLayout(False)
      Me.grp_MA_1700HI.ResumeLayout(False)
      Me.tabMO_MODES47.ResumeLayout(False)
      Me.grp_MO_MODES47.ResumeLayout(False)
      Me.tabNJ_927.ResumeLayout(False)
      Me.tabNY_NYS45.ResumeLayout(False)
      Me.tabOK_OES3.ResumeLayout(False)
      Me.grp_OK_OES3.ResumeLayout(False)
      Me.tabOR_OQ.ResumeLayout(False)
      Me.tabPA_UC2A.ResumeLayout(False)
      Me.tabWA_5208.ResumeLayout(False)
      Me.tabWA_IIF.ResumeLayout(False)
      Me.tabCA_DE6.ResumeLayout(False)
      Me.tabDC_UC30.ResumeLayout(False)
      Me.grpDC_UC30.ResumeLayout(False)
      Me.tabTX_C3.ResumeLayout(False)
      Me.grpTXC3.ResumeLayout(False)
      Me.ResumeLayout(False)

   End Sub

#End Region

End Class
