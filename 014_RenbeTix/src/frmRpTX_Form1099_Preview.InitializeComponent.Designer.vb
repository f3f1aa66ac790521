Partial Class frmRpTX_Form1099_Preview
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnhelp = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlMISC = New System.Windows.Forms.Panel
        Me.lblMISC_409AIncome = New System.Windows.Forms.Label
        Me.lblMISC_409ADeferral = New System.Windows.Forms.Label
        Me.lblMISC_CoAddress3 = New System.Windows.Forms.Label
        Me.lblMISC_StIncome1 = New System.Windows.Forms.Label
        Me.lblMISC_StNumber1 = New System.Windows.Forms.Label
        Me.lblMISC_StWithheld1 = New System.Windows.Forms.Label
        Me.lblMISC_StIncome0 = New System.Windows.Forms.Label
        Me.lblMISC_StNumber0 = New System.Windows.Forms.Label
        Me.lblMISC_StWithheld0 = New System.Windows.Forms.Label
        Me.lblMISC_Attorney = New System.Windows.Forms.Label
        Me.lblMISC_Golden = New System.Windows.Forms.Label
        Me.lblMISC_Account = New System.Windows.Forms.Label
        Me.lblMISC_RcCity = New System.Windows.Forms.Label
        Me.lblMISC_Crop = New System.Windows.Forms.Label
        Me.lblMISC_DirectSales = New System.Windows.Forms.Label
        Me.lblMISC_RcAddress1 = New System.Windows.Forms.Label
        Me.lblMISC_RcAddress0 = New System.Windows.Forms.Label
        Me.lblMISC_InLieu = New System.Windows.Forms.Label
        Me.lblMISC_NonEmployee = New System.Windows.Forms.Label
        Me.lblMISC_RcName = New System.Windows.Forms.Label
        Me.lblMISC_Medical = New System.Windows.Forms.Label
        Me.lblMISC_Fishing = New System.Windows.Forms.Label
        Me.lblMISC_RcNumber = New System.Windows.Forms.Label
        Me.lblMISC_CoFEIN = New System.Windows.Forms.Label
        Me.lblMISC_Federal = New System.Windows.Forms.Label
        Me.lblMISC_Other = New System.Windows.Forms.Label
        Me.lblMISC_Royalties = New System.Windows.Forms.Label
        Me.lblMISC_Rents = New System.Windows.Forms.Label
        Me.lblMISC_CoAddress2 = New System.Windows.Forms.Label
        Me.lblMISC_CoAddress1 = New System.Windows.Forms.Label
        Me.lblMISC_CoAddress0 = New System.Windows.Forms.Label
        Me.lblMISC_CoName = New System.Windows.Forms.Label
        Me.lblMISC = New System.Windows.Forms.Label
        Me.pnlR = New System.Windows.Forms.Panel
        Me.lblR_StDistribution1 = New System.Windows.Forms.Label
        Me.lblR_StNumber1 = New System.Windows.Forms.Label
        Me.lblR_StWithheld1 = New System.Windows.Forms.Label
        Me.lblR_StDistribution0 = New System.Windows.Forms.Label
        Me.lblR_StNumber0 = New System.Windows.Forms.Label
        Me.lblR_StWithheld0 = New System.Windows.Forms.Label
        Me.lblR_LocalDistribution1 = New System.Windows.Forms.Label
        Me.lblR_Locality1 = New System.Windows.Forms.Label
        Me.lblR_LocalWithheld1 = New System.Windows.Forms.Label
        Me.lblR_LocalDistribution0 = New System.Windows.Forms.Label
        Me.lblR_Locality0 = New System.Windows.Forms.Label
        Me.lblR_LocalWithheld0 = New System.Windows.Forms.Label
        Me.lblR_TotalContribution = New System.Windows.Forms.Label
        Me.lblR_PercentOfTotal = New System.Windows.Forms.Label
        Me.lblR_OtherPercent = New System.Windows.Forms.Label
        Me.lblR_Other = New System.Windows.Forms.Label
        Me.lblR_IRASEPSIMPLE = New System.Windows.Forms.Label
        Me.lblR_DistributionCodes = New System.Windows.Forms.Label
        Me.lblR_Appreciation = New System.Windows.Forms.Label
        Me.lblR_Contributions = New System.Windows.Forms.Label
        Me.lblR_FederalTax = New System.Windows.Forms.Label
        Me.lblR_CapitalGain = New System.Windows.Forms.Label
        Me.lblR_TotalDistribution = New System.Windows.Forms.Label
        Me.lblR_TaxableAmount = New System.Windows.Forms.Label
        Me.lblR_GrossDistribution = New System.Windows.Forms.Label
        Me.lblR_TaxableAmountNotDetermined = New System.Windows.Forms.Label
        Me.lblR_CoAddress3 = New System.Windows.Forms.Label
        Me.lblR_Account = New System.Windows.Forms.Label
        Me.lblR_RcCity = New System.Windows.Forms.Label
        Me.lblR_RcAddress1 = New System.Windows.Forms.Label
        Me.lblR_RcAddress0 = New System.Windows.Forms.Label
        Me.lblR_RcName = New System.Windows.Forms.Label
        Me.lblR_RcNumber = New System.Windows.Forms.Label
        Me.lblR_CoFEIN = New System.Windows.Forms.Label
        Me.lblR_CoAddress2 = New System.Windows.Forms.Label
        Me.lblR_CoAddress1 = New System.Windows.Forms.Label
        Me.lblR_CoAddress0 = New System.Windows.Forms.Label
        Me.lblR_CoName = New System.Windows.Forms.Label
        Me.lblR = New System.Windows.Forms.Label
        Me.pnlDIV = New System.Windows.Forms.Panel
        Me.lblDIV_Qualified = New System.Windows.Forms.Label
        Me.lblDIV_RcAddress1 = New System.Windows.Forms.Label
        Me.lblDIV_NonCash = New System.Windows.Forms.Label
        Me.lblDIV_Cash = New System.Windows.Forms.Label
        Me.lblDIV_ForeignCountry = New System.Windows.Forms.Label
        Me.lblDIV_ForeignTax = New System.Windows.Forms.Label
        Me.lblDIV_InvestmentExpense = New System.Windows.Forms.Label
        Me.lblDIV_FederalTax = New System.Windows.Forms.Label
        Me.lblDIV_Nontaxable = New System.Windows.Forms.Label
        Me.lblDIV_Gain1202 = New System.Windows.Forms.Label
        Me.lblDIV_Gain1250 = New System.Windows.Forms.Label
        Me.lblDIV_Gain28 = New System.Windows.Forms.Label
        Me.lblDIV_GainTotal = New System.Windows.Forms.Label
        Me.lblDIV_Ordinary = New System.Windows.Forms.Label
        Me.lblDIV_Account = New System.Windows.Forms.Label
        Me.lblDIV_RcCity = New System.Windows.Forms.Label
        Me.lblDIV_RcAddress0 = New System.Windows.Forms.Label
        Me.lblDIV_RcName = New System.Windows.Forms.Label
        Me.lblDIV_RcNumber = New System.Windows.Forms.Label
        Me.lblDIV_CoFEIN = New System.Windows.Forms.Label
        Me.lblDIV_CoAddress3 = New System.Windows.Forms.Label
        Me.lblDIV_CoAddress2 = New System.Windows.Forms.Label
        Me.lblDIV_CoAddress1 = New System.Windows.Forms.Label
        Me.lblDIV_CoAddress0 = New System.Windows.Forms.Label
        Me.lblDIV_CoName = New System.Windows.Forms.Label
        Me.lblDIV = New System.Windows.Forms.Label
        Me.pnlINT = New System.Windows.Forms.Panel
        Me.lblINT_ForeignCountry = New System.Windows.Forms.Label
        Me.lblINT_ForeignTax = New System.Windows.Forms.Label
        Me.lblINT_InvestmentExpense = New System.Windows.Forms.Label
        Me.lblINT_FederalTax = New System.Windows.Forms.Label
        Me.lblINT_SavingsBonds = New System.Windows.Forms.Label
        Me.lblINT_EarlyWithdrawal = New System.Windows.Forms.Label
        Me.lblINT_Interest = New System.Windows.Forms.Label
        Me.lblINT_RTN = New System.Windows.Forms.Label
        Me.lblINT_Account = New System.Windows.Forms.Label
        Me.lblINT_RcCity = New System.Windows.Forms.Label
        Me.lblINT_RcAddress = New System.Windows.Forms.Label
        Me.lblINT_RcName = New System.Windows.Forms.Label
        Me.lblINT_RcNumber = New System.Windows.Forms.Label
        Me.lblINT_CoFEIN = New System.Windows.Forms.Label
        Me.lblINT_CoAddress3 = New System.Windows.Forms.Label
        Me.lblINT_CoAddress2 = New System.Windows.Forms.Label
        Me.lblINT_CoAddress1 = New System.Windows.Forms.Label
        Me.lblINT_CoAddress0 = New System.Windows.Forms.Label
        Me.lblINT_CoName = New System.Windows.Forms.Label
        Me.lblINT = New System.Windows.Forms.Label
        Me.btnSetup = New System.Windows.Forms.Button
        Me.pnlMISC.SuspendLayout()
        Me.pnlR.SuspendLayout()
        Me.pnlDIV.SuspendLayout()
        Me.pnlINT.SuspendLayout()
        Me.SuspendLayout()
        'btnhelp
        Me.btnhelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnhelp.CausesValidation = False
        Me.btnhelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnhelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnhelp.Location = New System.Drawing.Point(792, 520)
        Me.btnhelp.Name = "btnhelp"
        Me.btnhelp.Size = New System.Drawing.Size(96, 25)
        Me.btnhelp.TabIndex = 7
        Me.btnhelp.Text = "Help"
        'btnNext
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(404, 520)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 25)
        Me.btnNext.TabIndex = 6
        Me.btnNext.Text = "Next"
        'btnPrevious
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrevious.Location = New System.Drawing.Point(304, 520)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(96, 25)
        Me.btnPrevious.TabIndex = 5
        Me.btnPrevious.Text = "Previous"
        'btnPrint
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(104, 520)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 25)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "Print..."
        'btnClose
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(4, 520)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 25)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        'pnlMISC
        Me.pnlMISC.BackColor = System.Drawing.Color.White
        Me.pnlMISC.Controls.Add(Me.lblMISC_409AIncome)
        Me.pnlMISC.Controls.Add(Me.lblMISC_409ADeferral)
        Me.pnlMISC.Controls.Add(Me.lblMISC_CoAddress3)
        Me.pnlMISC.Controls.Add(Me.lblMISC_StIncome1)
        Me.pnlMISC.Controls.Add(Me.lblMISC_StNumber1)
        Me.pnlMISC.Controls.Add(Me.lblMISC_StWithheld1)
        Me.pnlMISC.Controls.Add(Me.lblMISC_StIncome0)
        Me.pnlMISC.Controls.Add(Me.lblMISC_StNumber0)
        Me.pnlMISC.Controls.Add(Me.lblMISC_StWithheld0)
        Me.pnlMISC.Controls.Add(Me.lblMISC_Attorney)
        Me.pnlMISC.Controls.Add(Me.lblMISC_Golden)
        Me.pnlMISC.Controls.Add(Me.lblMISC_Account)
        Me.pnlMISC.Controls.Add(Me.lblMISC_RcCity)
        Me.pnlMISC.Controls.Add(Me.lblMISC_Crop)
        Me.pnlMISC.Controls.Add(Me.lblMISC_DirectSales)
        Me.pnlMISC.Controls.Add(Me.lblMISC_RcAddress1)
        Me.pnlMISC.Controls.Add(Me.lblMISC_RcAddress0)
        Me.pnlMISC.Controls.Add(Me.lblMISC_InLieu)
        Me.pnlMISC.Controls.Add(Me.lblMISC_NonEmployee)
        Me.pnlMISC.Controls.Add(Me.lblMISC_RcName)
        Me.pnlMISC.Controls.Add(Me.lblMISC_Medical)
        Me.pnlMISC.Controls.Add(Me.lblMISC_Fishing)
        Me.pnlMISC.Controls.Add(Me.lblMISC_RcNumber)
        Me.pnlMISC.Controls.Add(Me.lblMISC_CoFEIN)
        Me.pnlMISC.Controls.Add(Me.lblMISC_Federal)
        Me.pnlMISC.Controls.Add(Me.lblMISC_Other)
        Me.pnlMISC.Controls.Add(Me.lblMISC_Royalties)
        Me.pnlMISC.Controls.Add(Me.lblMISC_Rents)
        Me.pnlMISC.Controls.Add(Me.lblMISC_CoAddress2)
        Me.pnlMISC.Controls.Add(Me.lblMISC_CoAddress1)
        Me.pnlMISC.Controls.Add(Me.lblMISC_CoAddress0)
        Me.pnlMISC.Controls.Add(Me.lblMISC_CoName)
        Me.pnlMISC.Controls.Add(Me.lblMISC)
        Me.pnlMISC.Location = New System.Drawing.Point(16, 20)
        Me.pnlMISC.Name = "pnlMISC"
        Me.pnlMISC.Size = New System.Drawing.Size(744, 484)
        Me.pnlMISC.TabIndex = 0
        Me.pnlMISC.Visible = False
        'lblMISC_409AIncome
        Me.lblMISC_409AIncome.Location = New System.Drawing.Point(200, 436)
        Me.lblMISC_409AIncome.Name = "lblMISC_409AIncome"
        Me.lblMISC_409AIncome.Size = New System.Drawing.Size(136, 12)
        Me.lblMISC_409AIncome.TabIndex = 48
        Me.lblMISC_409AIncome.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_409ADeferral
        Me.lblMISC_409ADeferral.Location = New System.Drawing.Point(16, 436)
        Me.lblMISC_409ADeferral.Name = "lblMISC_409ADeferral"
        Me.lblMISC_409ADeferral.Size = New System.Drawing.Size(152, 12)
        Me.lblMISC_409ADeferral.TabIndex = 47
        Me.lblMISC_409ADeferral.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_CoAddress3
        Me.lblMISC_CoAddress3.Location = New System.Drawing.Point(16, 108)
        Me.lblMISC_CoAddress3.Name = "lblMISC_CoAddress3"
        Me.lblMISC_CoAddress3.Size = New System.Drawing.Size(320, 16)
        Me.lblMISC_CoAddress3.TabIndex = 46
        'lblMISC_StIncome1
        Me.lblMISC_StIncome1.Location = New System.Drawing.Point(648, 436)
        Me.lblMISC_StIncome1.Name = "lblMISC_StIncome1"
        Me.lblMISC_StIncome1.Size = New System.Drawing.Size(80, 12)
        Me.lblMISC_StIncome1.TabIndex = 45
        Me.lblMISC_StIncome1.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_StNumber1
        Me.lblMISC_StNumber1.Location = New System.Drawing.Point(500, 436)
        Me.lblMISC_StNumber1.Name = "lblMISC_StNumber1"
        Me.lblMISC_StNumber1.Size = New System.Drawing.Size(116, 12)
        Me.lblMISC_StNumber1.TabIndex = 44
        'lblMISC_StWithheld1
        Me.lblMISC_StWithheld1.Location = New System.Drawing.Point(372, 436)
        Me.lblMISC_StWithheld1.Name = "lblMISC_StWithheld1"
        Me.lblMISC_StWithheld1.Size = New System.Drawing.Size(104, 12)
        Me.lblMISC_StWithheld1.TabIndex = 43
        Me.lblMISC_StWithheld1.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_StIncome0
        Me.lblMISC_StIncome0.Location = New System.Drawing.Point(648, 414)
        Me.lblMISC_StIncome0.Name = "lblMISC_StIncome0"
        Me.lblMISC_StIncome0.Size = New System.Drawing.Size(80, 16)
        Me.lblMISC_StIncome0.TabIndex = 42
        Me.lblMISC_StIncome0.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_StNumber0
        Me.lblMISC_StNumber0.Location = New System.Drawing.Point(500, 414)
        Me.lblMISC_StNumber0.Name = "lblMISC_StNumber0"
        Me.lblMISC_StNumber0.Size = New System.Drawing.Size(116, 16)
        Me.lblMISC_StNumber0.TabIndex = 41
        'lblMISC_StWithheld0
        Me.lblMISC_StWithheld0.Location = New System.Drawing.Point(372, 414)
        Me.lblMISC_StWithheld0.Name = "lblMISC_StWithheld0"
        Me.lblMISC_StWithheld0.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_StWithheld0.TabIndex = 40
        Me.lblMISC_StWithheld0.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_Attorney
        Me.lblMISC_Attorney.Location = New System.Drawing.Point(513, 380)
        Me.lblMISC_Attorney.Name = "lblMISC_Attorney"
        Me.lblMISC_Attorney.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_Attorney.TabIndex = 39
        Me.lblMISC_Attorney.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_Golden
        Me.lblMISC_Golden.Location = New System.Drawing.Point(372, 380)
        Me.lblMISC_Golden.Name = "lblMISC_Golden"
        Me.lblMISC_Golden.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_Golden.TabIndex = 38
        Me.lblMISC_Golden.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_Account
        Me.lblMISC_Account.Location = New System.Drawing.Point(16, 380)
        Me.lblMISC_Account.Name = "lblMISC_Account"
        Me.lblMISC_Account.Size = New System.Drawing.Size(320, 16)
        Me.lblMISC_Account.TabIndex = 37
        'lblMISC_RcCity
        Me.lblMISC_RcCity.Location = New System.Drawing.Point(16, 332)
        Me.lblMISC_RcCity.Name = "lblMISC_RcCity"
        Me.lblMISC_RcCity.Size = New System.Drawing.Size(320, 16)
        Me.lblMISC_RcCity.TabIndex = 36
        'lblMISC_Crop
        Me.lblMISC_Crop.Location = New System.Drawing.Point(512, 296)
        Me.lblMISC_Crop.Name = "lblMISC_Crop"
        Me.lblMISC_Crop.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_Crop.TabIndex = 35
        Me.lblMISC_Crop.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_DirectSales
        Me.lblMISC_DirectSales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMISC_DirectSales.Location = New System.Drawing.Point(464, 303)
        Me.lblMISC_DirectSales.Name = "lblMISC_DirectSales"
        Me.lblMISC_DirectSales.Size = New System.Drawing.Size(10, 11)
        Me.lblMISC_DirectSales.TabIndex = 34
        'lblMISC_RcAddress1
        Me.lblMISC_RcAddress1.Location = New System.Drawing.Point(16, 299)
        Me.lblMISC_RcAddress1.Name = "lblMISC_RcAddress1"
        Me.lblMISC_RcAddress1.Size = New System.Drawing.Size(320, 16)
        Me.lblMISC_RcAddress1.TabIndex = 17
        'lblMISC_RcAddress0
        Me.lblMISC_RcAddress0.Location = New System.Drawing.Point(16, 283)
        Me.lblMISC_RcAddress0.Name = "lblMISC_RcAddress0"
        Me.lblMISC_RcAddress0.Size = New System.Drawing.Size(320, 16)
        Me.lblMISC_RcAddress0.TabIndex = 16
        'lblMISC_InLieu
        Me.lblMISC_InLieu.Location = New System.Drawing.Point(512, 248)
        Me.lblMISC_InLieu.Name = "lblMISC_InLieu"
        Me.lblMISC_InLieu.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_InLieu.TabIndex = 15
        Me.lblMISC_InLieu.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_NonEmployee
        Me.lblMISC_NonEmployee.Location = New System.Drawing.Point(372, 248)
        Me.lblMISC_NonEmployee.Name = "lblMISC_NonEmployee"
        Me.lblMISC_NonEmployee.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_NonEmployee.TabIndex = 14
        Me.lblMISC_NonEmployee.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_RcName
        Me.lblMISC_RcName.Location = New System.Drawing.Point(16, 248)
        Me.lblMISC_RcName.Name = "lblMISC_RcName"
        Me.lblMISC_RcName.Size = New System.Drawing.Size(320, 16)
        Me.lblMISC_RcName.TabIndex = 13
        'lblMISC_Medical
        Me.lblMISC_Medical.Location = New System.Drawing.Point(512, 180)
        Me.lblMISC_Medical.Name = "lblMISC_Medical"
        Me.lblMISC_Medical.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_Medical.TabIndex = 12
        Me.lblMISC_Medical.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_Fishing
        Me.lblMISC_Fishing.Location = New System.Drawing.Point(372, 180)
        Me.lblMISC_Fishing.Name = "lblMISC_Fishing"
        Me.lblMISC_Fishing.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_Fishing.TabIndex = 11
        Me.lblMISC_Fishing.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_RcNumber
        Me.lblMISC_RcNumber.Location = New System.Drawing.Point(204, 176)
        Me.lblMISC_RcNumber.Name = "lblMISC_RcNumber"
        Me.lblMISC_RcNumber.Size = New System.Drawing.Size(108, 16)
        Me.lblMISC_RcNumber.TabIndex = 10
        'lblMISC_CoFEIN
        Me.lblMISC_CoFEIN.Location = New System.Drawing.Point(16, 176)
        Me.lblMISC_CoFEIN.Name = "lblMISC_CoFEIN"
        Me.lblMISC_CoFEIN.Size = New System.Drawing.Size(108, 16)
        Me.lblMISC_CoFEIN.TabIndex = 9
        'lblMISC_Federal
        Me.lblMISC_Federal.Location = New System.Drawing.Point(512, 122)
        Me.lblMISC_Federal.Name = "lblMISC_Federal"
        Me.lblMISC_Federal.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_Federal.TabIndex = 8
        Me.lblMISC_Federal.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_Other
        Me.lblMISC_Other.Location = New System.Drawing.Point(372, 122)
        Me.lblMISC_Other.Name = "lblMISC_Other"
        Me.lblMISC_Other.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_Other.TabIndex = 7
        Me.lblMISC_Other.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_Royalties
        Me.lblMISC_Royalties.Location = New System.Drawing.Point(372, 80)
        Me.lblMISC_Royalties.Name = "lblMISC_Royalties"
        Me.lblMISC_Royalties.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_Royalties.TabIndex = 6
        Me.lblMISC_Royalties.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_Rents
        Me.lblMISC_Rents.Location = New System.Drawing.Point(372, 28)
        Me.lblMISC_Rents.Name = "lblMISC_Rents"
        Me.lblMISC_Rents.Size = New System.Drawing.Size(104, 16)
        Me.lblMISC_Rents.TabIndex = 5
        Me.lblMISC_Rents.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblMISC_CoAddress2
        Me.lblMISC_CoAddress2.Location = New System.Drawing.Point(16, 88)
        Me.lblMISC_CoAddress2.Name = "lblMISC_CoAddress2"
        Me.lblMISC_CoAddress2.Size = New System.Drawing.Size(320, 16)
        Me.lblMISC_CoAddress2.TabIndex = 4
        'lblMISC_CoAddress1
        Me.lblMISC_CoAddress1.Location = New System.Drawing.Point(16, 68)
        Me.lblMISC_CoAddress1.Name = "lblMISC_CoAddress1"
        Me.lblMISC_CoAddress1.Size = New System.Drawing.Size(320, 16)
        Me.lblMISC_CoAddress1.TabIndex = 3
        'lblMISC_CoAddress0
        Me.lblMISC_CoAddress0.Location = New System.Drawing.Point(16, 48)
        Me.lblMISC_CoAddress0.Name = "lblMISC_CoAddress0"
        Me.lblMISC_CoAddress0.Size = New System.Drawing.Size(320, 16)
        Me.lblMISC_CoAddress0.TabIndex = 2
        'lblMISC_CoName
        Me.lblMISC_CoName.Location = New System.Drawing.Point(16, 28)
        Me.lblMISC_CoName.Name = "lblMISC_CoName"
        Me.lblMISC_CoName.Size = New System.Drawing.Size(320, 16)
        Me.lblMISC_CoName.TabIndex = 1
        'lblMISC
        Me.lblMISC.BackColor = System.Drawing.Color.Red
        Me.lblMISC.ForeColor = System.Drawing.Color.White
        Me.lblMISC.Location = New System.Drawing.Point(16, 8)
        Me.lblMISC.Name = "lblMISC"
        Me.lblMISC.Size = New System.Drawing.Size(36, 16)
        Me.lblMISC.TabIndex = 0
        Me.lblMISC.Text = "MISC"
        Me.lblMISC.Visible = False
        'pnlR
        Me.pnlR.BackColor = System.Drawing.Color.White
        Me.pnlR.Controls.Add(Me.lblR_StDistribution1)
        Me.pnlR.Controls.Add(Me.lblR_StNumber1)
        Me.pnlR.Controls.Add(Me.lblR_StWithheld1)
        Me.pnlR.Controls.Add(Me.lblR_StDistribution0)
        Me.pnlR.Controls.Add(Me.lblR_StNumber0)
        Me.pnlR.Controls.Add(Me.lblR_StWithheld0)
        Me.pnlR.Controls.Add(Me.lblR_LocalDistribution1)
        Me.pnlR.Controls.Add(Me.lblR_Locality1)
        Me.pnlR.Controls.Add(Me.lblR_LocalWithheld1)
        Me.pnlR.Controls.Add(Me.lblR_LocalDistribution0)
        Me.pnlR.Controls.Add(Me.lblR_Locality0)
        Me.pnlR.Controls.Add(Me.lblR_LocalWithheld0)
        Me.pnlR.Controls.Add(Me.lblR_TotalContribution)
        Me.pnlR.Controls.Add(Me.lblR_PercentOfTotal)
        Me.pnlR.Controls.Add(Me.lblR_OtherPercent)
        Me.pnlR.Controls.Add(Me.lblR_Other)
        Me.pnlR.Controls.Add(Me.lblR_IRASEPSIMPLE)
        Me.pnlR.Controls.Add(Me.lblR_DistributionCodes)
        Me.pnlR.Controls.Add(Me.lblR_Appreciation)
        Me.pnlR.Controls.Add(Me.lblR_Contributions)
        Me.pnlR.Controls.Add(Me.lblR_FederalTax)
        Me.pnlR.Controls.Add(Me.lblR_CapitalGain)
        Me.pnlR.Controls.Add(Me.lblR_TotalDistribution)
        Me.pnlR.Controls.Add(Me.lblR_TaxableAmount)
        Me.pnlR.Controls.Add(Me.lblR_GrossDistribution)
        Me.pnlR.Controls.Add(Me.lblR_TaxableAmountNotDetermined)
        Me.pnlR.Controls.Add(Me.lblR_CoAddress3)
        Me.pnlR.Controls.Add(Me.lblR_Account)
        Me.pnlR.Controls.Add(Me.lblR_RcCity)
        Me.pnlR.Controls.Add(Me.lblR_RcAddress1)
        Me.pnlR.Controls.Add(Me.lblR_RcAddress0)
        Me.pnlR.Controls.Add(Me.lblR_RcName)
        Me.pnlR.Controls.Add(Me.lblR_RcNumber)
        Me.pnlR.Controls.Add(Me.lblR_CoFEIN)
        Me.pnlR.Controls.Add(Me.lblR_CoAddress2)
        Me.pnlR.Controls.Add(Me.lblR_CoAddress1)
        Me.pnlR.Controls.Add(Me.lblR_CoAddress0)
        Me.pnlR.Controls.Add(Me.lblR_CoName)
        Me.pnlR.Controls.Add(Me.lblR)
        Me.pnlR.Location = New System.Drawing.Point(824, 124)
        Me.pnlR.Name = "pnlR"
        Me.pnlR.Size = New System.Drawing.Size(136, 28)
        Me.pnlR.TabIndex = 1
        Me.pnlR.Visible = False
        'lblR_StDistribution1
        Me.lblR_StDistribution1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_StDistribution1.Location = New System.Drawing.Point(648, 386)
        Me.lblR_StDistribution1.Name = "lblR_StDistribution1"
        Me.lblR_StDistribution1.Size = New System.Drawing.Size(80, 12)
        Me.lblR_StDistribution1.TabIndex = 84
        Me.lblR_StDistribution1.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_StNumber1
        Me.lblR_StNumber1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_StNumber1.Location = New System.Drawing.Point(500, 386)
        Me.lblR_StNumber1.Name = "lblR_StNumber1"
        Me.lblR_StNumber1.Size = New System.Drawing.Size(116, 12)
        Me.lblR_StNumber1.TabIndex = 83
        'lblR_StWithheld1
        Me.lblR_StWithheld1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_StWithheld1.Location = New System.Drawing.Point(372, 386)
        Me.lblR_StWithheld1.Name = "lblR_StWithheld1"
        Me.lblR_StWithheld1.Size = New System.Drawing.Size(104, 12)
        Me.lblR_StWithheld1.TabIndex = 82
        Me.lblR_StWithheld1.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_StDistribution0
        Me.lblR_StDistribution0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_StDistribution0.Location = New System.Drawing.Point(648, 364)
        Me.lblR_StDistribution0.Name = "lblR_StDistribution0"
        Me.lblR_StDistribution0.Size = New System.Drawing.Size(80, 16)
        Me.lblR_StDistribution0.TabIndex = 81
        Me.lblR_StDistribution0.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_StNumber0
        Me.lblR_StNumber0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_StNumber0.Location = New System.Drawing.Point(500, 364)
        Me.lblR_StNumber0.Name = "lblR_StNumber0"
        Me.lblR_StNumber0.Size = New System.Drawing.Size(116, 16)
        Me.lblR_StNumber0.TabIndex = 80
        'lblR_StWithheld0
        Me.lblR_StWithheld0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_StWithheld0.Location = New System.Drawing.Point(372, 364)
        Me.lblR_StWithheld0.Name = "lblR_StWithheld0"
        Me.lblR_StWithheld0.Size = New System.Drawing.Size(104, 16)
        Me.lblR_StWithheld0.TabIndex = 79
        Me.lblR_StWithheld0.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_LocalDistribution1
        Me.lblR_LocalDistribution1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_LocalDistribution1.Location = New System.Drawing.Point(648, 437)
        Me.lblR_LocalDistribution1.Name = "lblR_LocalDistribution1"
        Me.lblR_LocalDistribution1.Size = New System.Drawing.Size(80, 12)
        Me.lblR_LocalDistribution1.TabIndex = 78
        Me.lblR_LocalDistribution1.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_Locality1
        Me.lblR_Locality1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_Locality1.Location = New System.Drawing.Point(500, 437)
        Me.lblR_Locality1.Name = "lblR_Locality1"
        Me.lblR_Locality1.Size = New System.Drawing.Size(116, 12)
        Me.lblR_Locality1.TabIndex = 77
        'lblR_LocalWithheld1
        Me.lblR_LocalWithheld1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_LocalWithheld1.Location = New System.Drawing.Point(372, 437)
        Me.lblR_LocalWithheld1.Name = "lblR_LocalWithheld1"
        Me.lblR_LocalWithheld1.Size = New System.Drawing.Size(104, 12)
        Me.lblR_LocalWithheld1.TabIndex = 76
        Me.lblR_LocalWithheld1.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_LocalDistribution0
        Me.lblR_LocalDistribution0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_LocalDistribution0.Location = New System.Drawing.Point(648, 414)
        Me.lblR_LocalDistribution0.Name = "lblR_LocalDistribution0"
        Me.lblR_LocalDistribution0.Size = New System.Drawing.Size(80, 16)
        Me.lblR_LocalDistribution0.TabIndex = 75
        Me.lblR_LocalDistribution0.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_Locality0
        Me.lblR_Locality0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_Locality0.Location = New System.Drawing.Point(500, 414)
        Me.lblR_Locality0.Name = "lblR_Locality0"
        Me.lblR_Locality0.Size = New System.Drawing.Size(116, 16)
        Me.lblR_Locality0.TabIndex = 74
        'lblR_LocalWithheld0
        Me.lblR_LocalWithheld0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_LocalWithheld0.Location = New System.Drawing.Point(372, 414)
        Me.lblR_LocalWithheld0.Name = "lblR_LocalWithheld0"
        Me.lblR_LocalWithheld0.Size = New System.Drawing.Size(104, 16)
        Me.lblR_LocalWithheld0.TabIndex = 73
        Me.lblR_LocalWithheld0.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_TotalContribution
        Me.lblR_TotalContribution.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_TotalContribution.Location = New System.Drawing.Point(512, 332)
        Me.lblR_TotalContribution.Name = "lblR_TotalContribution"
        Me.lblR_TotalContribution.Size = New System.Drawing.Size(104, 16)
        Me.lblR_TotalContribution.TabIndex = 72
        Me.lblR_TotalContribution.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_PercentOfTotal
        Me.lblR_PercentOfTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_PercentOfTotal.Location = New System.Drawing.Point(412, 332)
        Me.lblR_PercentOfTotal.Name = "lblR_PercentOfTotal"
        Me.lblR_PercentOfTotal.Size = New System.Drawing.Size(48, 16)
        Me.lblR_PercentOfTotal.TabIndex = 71
        Me.lblR_PercentOfTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_OtherPercent
        Me.lblR_OtherPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_OtherPercent.Location = New System.Drawing.Point(588, 299)
        Me.lblR_OtherPercent.Name = "lblR_OtherPercent"
        Me.lblR_OtherPercent.Size = New System.Drawing.Size(20, 16)
        Me.lblR_OtherPercent.TabIndex = 70
        'lblR_Other
        Me.lblR_Other.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_Other.Location = New System.Drawing.Point(504, 299)
        Me.lblR_Other.Name = "lblR_Other"
        Me.lblR_Other.Size = New System.Drawing.Size(72, 16)
        Me.lblR_Other.TabIndex = 69
        Me.lblR_Other.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_IRASEPSIMPLE
        Me.lblR_IRASEPSIMPLE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_IRASEPSIMPLE.Location = New System.Drawing.Point(458, 303)
        Me.lblR_IRASEPSIMPLE.Name = "lblR_IRASEPSIMPLE"
        Me.lblR_IRASEPSIMPLE.Size = New System.Drawing.Size(10, 11)
        Me.lblR_IRASEPSIMPLE.TabIndex = 68
        'lblR_DistributionCodes
        Me.lblR_DistributionCodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_DistributionCodes.Location = New System.Drawing.Point(356, 299)
        Me.lblR_DistributionCodes.Name = "lblR_DistributionCodes"
        Me.lblR_DistributionCodes.Size = New System.Drawing.Size(72, 16)
        Me.lblR_DistributionCodes.TabIndex = 67
        'lblR_Appreciation
        Me.lblR_Appreciation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_Appreciation.Location = New System.Drawing.Point(512, 248)
        Me.lblR_Appreciation.Name = "lblR_Appreciation"
        Me.lblR_Appreciation.Size = New System.Drawing.Size(104, 16)
        Me.lblR_Appreciation.TabIndex = 66
        Me.lblR_Appreciation.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_Contributions
        Me.lblR_Contributions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_Contributions.Location = New System.Drawing.Point(372, 248)
        Me.lblR_Contributions.Name = "lblR_Contributions"
        Me.lblR_Contributions.Size = New System.Drawing.Size(104, 16)
        Me.lblR_Contributions.TabIndex = 65
        Me.lblR_Contributions.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_FederalTax
        Me.lblR_FederalTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_FederalTax.Location = New System.Drawing.Point(512, 182)
        Me.lblR_FederalTax.Name = "lblR_FederalTax"
        Me.lblR_FederalTax.Size = New System.Drawing.Size(104, 16)
        Me.lblR_FederalTax.TabIndex = 64
        Me.lblR_FederalTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_CapitalGain
        Me.lblR_CapitalGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_CapitalGain.Location = New System.Drawing.Point(372, 182)
        Me.lblR_CapitalGain.Name = "lblR_CapitalGain"
        Me.lblR_CapitalGain.Size = New System.Drawing.Size(104, 16)
        Me.lblR_CapitalGain.TabIndex = 63
        Me.lblR_CapitalGain.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_TotalDistribution
        Me.lblR_TotalDistribution.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_TotalDistribution.Location = New System.Drawing.Point(594, 120)
        Me.lblR_TotalDistribution.Name = "lblR_TotalDistribution"
        Me.lblR_TotalDistribution.Size = New System.Drawing.Size(10, 11)
        Me.lblR_TotalDistribution.TabIndex = 62
        'lblR_TaxableAmount
        Me.lblR_TaxableAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_TaxableAmount.Location = New System.Drawing.Point(372, 82)
        Me.lblR_TaxableAmount.Name = "lblR_TaxableAmount"
        Me.lblR_TaxableAmount.Size = New System.Drawing.Size(104, 16)
        Me.lblR_TaxableAmount.TabIndex = 61
        Me.lblR_TaxableAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_GrossDistribution
        Me.lblR_GrossDistribution.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_GrossDistribution.Location = New System.Drawing.Point(372, 32)
        Me.lblR_GrossDistribution.Name = "lblR_GrossDistribution"
        Me.lblR_GrossDistribution.Size = New System.Drawing.Size(104, 16)
        Me.lblR_GrossDistribution.TabIndex = 60
        Me.lblR_GrossDistribution.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblR_TaxableAmountNotDetermined
        Me.lblR_TaxableAmountNotDetermined.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_TaxableAmountNotDetermined.Location = New System.Drawing.Point(454, 120)
        Me.lblR_TaxableAmountNotDetermined.Name = "lblR_TaxableAmountNotDetermined"
        Me.lblR_TaxableAmountNotDetermined.Size = New System.Drawing.Size(10, 11)
        Me.lblR_TaxableAmountNotDetermined.TabIndex = 59
        'lblR_CoAddress3
        Me.lblR_CoAddress3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_CoAddress3.Location = New System.Drawing.Point(16, 108)
        Me.lblR_CoAddress3.Name = "lblR_CoAddress3"
        Me.lblR_CoAddress3.Size = New System.Drawing.Size(320, 16)
        Me.lblR_CoAddress3.TabIndex = 58
        'lblR_Account
        Me.lblR_Account.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_Account.Location = New System.Drawing.Point(16, 382)
        Me.lblR_Account.Name = "lblR_Account"
        Me.lblR_Account.Size = New System.Drawing.Size(320, 16)
        Me.lblR_Account.TabIndex = 57
        'lblR_RcCity
        Me.lblR_RcCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_RcCity.Location = New System.Drawing.Point(16, 332)
        Me.lblR_RcCity.Name = "lblR_RcCity"
        Me.lblR_RcCity.Size = New System.Drawing.Size(320, 16)
        Me.lblR_RcCity.TabIndex = 56
        'lblR_RcAddress1
        Me.lblR_RcAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_RcAddress1.Location = New System.Drawing.Point(16, 300)
        Me.lblR_RcAddress1.Name = "lblR_RcAddress1"
        Me.lblR_RcAddress1.Size = New System.Drawing.Size(320, 16)
        Me.lblR_RcAddress1.TabIndex = 55
        'lblR_RcAddress0
        Me.lblR_RcAddress0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_RcAddress0.Location = New System.Drawing.Point(16, 284)
        Me.lblR_RcAddress0.Name = "lblR_RcAddress0"
        Me.lblR_RcAddress0.Size = New System.Drawing.Size(320, 16)
        Me.lblR_RcAddress0.TabIndex = 54
        'lblR_RcName
        Me.lblR_RcName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_RcName.Location = New System.Drawing.Point(16, 248)
        Me.lblR_RcName.Name = "lblR_RcName"
        Me.lblR_RcName.Size = New System.Drawing.Size(320, 16)
        Me.lblR_RcName.TabIndex = 53
        'lblR_RcNumber
        Me.lblR_RcNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_RcNumber.Location = New System.Drawing.Point(204, 182)
        Me.lblR_RcNumber.Name = "lblR_RcNumber"
        Me.lblR_RcNumber.Size = New System.Drawing.Size(108, 16)
        Me.lblR_RcNumber.TabIndex = 52
        'lblR_CoFEIN
        Me.lblR_CoFEIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_CoFEIN.Location = New System.Drawing.Point(16, 182)
        Me.lblR_CoFEIN.Name = "lblR_CoFEIN"
        Me.lblR_CoFEIN.Size = New System.Drawing.Size(108, 16)
        Me.lblR_CoFEIN.TabIndex = 51
        'lblR_CoAddress2
        Me.lblR_CoAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_CoAddress2.Location = New System.Drawing.Point(16, 88)
        Me.lblR_CoAddress2.Name = "lblR_CoAddress2"
        Me.lblR_CoAddress2.Size = New System.Drawing.Size(320, 16)
        Me.lblR_CoAddress2.TabIndex = 50
        'lblR_CoAddress1
        Me.lblR_CoAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_CoAddress1.Location = New System.Drawing.Point(16, 68)
        Me.lblR_CoAddress1.Name = "lblR_CoAddress1"
        Me.lblR_CoAddress1.Size = New System.Drawing.Size(320, 16)
        Me.lblR_CoAddress1.TabIndex = 49
        'lblR_CoAddress0
        Me.lblR_CoAddress0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_CoAddress0.Location = New System.Drawing.Point(16, 48)
        Me.lblR_CoAddress0.Name = "lblR_CoAddress0"
        Me.lblR_CoAddress0.Size = New System.Drawing.Size(320, 16)
        Me.lblR_CoAddress0.TabIndex = 48
        'lblR_CoName
        Me.lblR_CoName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_CoName.Location = New System.Drawing.Point(16, 28)
        Me.lblR_CoName.Name = "lblR_CoName"
        Me.lblR_CoName.Size = New System.Drawing.Size(320, 16)
        Me.lblR_CoName.TabIndex = 47
        'lblR
        Me.lblR.BackColor = System.Drawing.Color.Red
        Me.lblR.ForeColor = System.Drawing.Color.White
        Me.lblR.Location = New System.Drawing.Point(8, 4)
        Me.lblR.Name = "lblR"
        Me.lblR.Size = New System.Drawing.Size(36, 16)
        Me.lblR.TabIndex = 1
        Me.lblR.Text = "R"
        Me.lblR.Visible = False
        'pnlDIV
        Me.pnlDIV.BackColor = System.Drawing.Color.White
        Me.pnlDIV.Controls.Add(Me.lblDIV_Qualified)
        Me.pnlDIV.Controls.Add(Me.lblDIV_RcAddress1)
        Me.pnlDIV.Controls.Add(Me.lblDIV_NonCash)
        Me.pnlDIV.Controls.Add(Me.lblDIV_Cash)
        Me.pnlDIV.Controls.Add(Me.lblDIV_ForeignCountry)
        Me.pnlDIV.Controls.Add(Me.lblDIV_ForeignTax)
        Me.pnlDIV.Controls.Add(Me.lblDIV_InvestmentExpense)
        Me.pnlDIV.Controls.Add(Me.lblDIV_FederalTax)
        Me.pnlDIV.Controls.Add(Me.lblDIV_Nontaxable)
        Me.pnlDIV.Controls.Add(Me.lblDIV_Gain1202)
        Me.pnlDIV.Controls.Add(Me.lblDIV_Gain1250)
        Me.pnlDIV.Controls.Add(Me.lblDIV_Gain28)
        Me.pnlDIV.Controls.Add(Me.lblDIV_GainTotal)
        Me.pnlDIV.Controls.Add(Me.lblDIV_Ordinary)
        Me.pnlDIV.Controls.Add(Me.lblDIV_Account)
        Me.pnlDIV.Controls.Add(Me.lblDIV_RcCity)
        Me.pnlDIV.Controls.Add(Me.lblDIV_RcAddress0)
        Me.pnlDIV.Controls.Add(Me.lblDIV_RcName)
        Me.pnlDIV.Controls.Add(Me.lblDIV_RcNumber)
        Me.pnlDIV.Controls.Add(Me.lblDIV_CoFEIN)
        Me.pnlDIV.Controls.Add(Me.lblDIV_CoAddress3)
        Me.pnlDIV.Controls.Add(Me.lblDIV_CoAddress2)
        Me.pnlDIV.Controls.Add(Me.lblDIV_CoAddress1)
        Me.pnlDIV.Controls.Add(Me.lblDIV_CoAddress0)
        Me.pnlDIV.Controls.Add(Me.lblDIV_CoName)
        Me.pnlDIV.Controls.Add(Me.lblDIV)
        Me.pnlDIV.Location = New System.Drawing.Point(748, 40)
        Me.pnlDIV.Name = "pnlDIV"
        Me.pnlDIV.Size = New System.Drawing.Size(248, 36)
        Me.pnlDIV.TabIndex = 68
        Me.pnlDIV.Visible = False
        'lblDIV_Qualified
        Me.lblDIV_Qualified.Location = New System.Drawing.Point(372, 82)
        Me.lblDIV_Qualified.Name = "lblDIV_Qualified"
        Me.lblDIV_Qualified.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_Qualified.TabIndex = 72
        Me.lblDIV_Qualified.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_RcAddress1
        Me.lblDIV_RcAddress1.Location = New System.Drawing.Point(16, 299)
        Me.lblDIV_RcAddress1.Name = "lblDIV_RcAddress1"
        Me.lblDIV_RcAddress1.Size = New System.Drawing.Size(320, 16)
        Me.lblDIV_RcAddress1.TabIndex = 71
        'lblDIV_NonCash
        Me.lblDIV_NonCash.Location = New System.Drawing.Point(512, 384)
        Me.lblDIV_NonCash.Name = "lblDIV_NonCash"
        Me.lblDIV_NonCash.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_NonCash.TabIndex = 70
        Me.lblDIV_NonCash.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_Cash
        Me.lblDIV_Cash.Location = New System.Drawing.Point(372, 384)
        Me.lblDIV_Cash.Name = "lblDIV_Cash"
        Me.lblDIV_Cash.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_Cash.TabIndex = 69
        Me.lblDIV_Cash.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_ForeignCountry
        Me.lblDIV_ForeignCountry.Location = New System.Drawing.Point(496, 332)
        Me.lblDIV_ForeignCountry.Name = "lblDIV_ForeignCountry"
        Me.lblDIV_ForeignCountry.Size = New System.Drawing.Size(120, 16)
        Me.lblDIV_ForeignCountry.TabIndex = 68
        'lblDIV_ForeignTax
        Me.lblDIV_ForeignTax.Location = New System.Drawing.Point(372, 332)
        Me.lblDIV_ForeignTax.Name = "lblDIV_ForeignTax"
        Me.lblDIV_ForeignTax.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_ForeignTax.TabIndex = 67
        Me.lblDIV_ForeignTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_InvestmentExpense
        Me.lblDIV_InvestmentExpense.Location = New System.Drawing.Point(512, 299)
        Me.lblDIV_InvestmentExpense.Name = "lblDIV_InvestmentExpense"
        Me.lblDIV_InvestmentExpense.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_InvestmentExpense.TabIndex = 66
        Me.lblDIV_InvestmentExpense.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_FederalTax
        Me.lblDIV_FederalTax.Location = New System.Drawing.Point(512, 249)
        Me.lblDIV_FederalTax.Name = "lblDIV_FederalTax"
        Me.lblDIV_FederalTax.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_FederalTax.TabIndex = 65
        Me.lblDIV_FederalTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_Nontaxable
        Me.lblDIV_Nontaxable.Location = New System.Drawing.Point(372, 249)
        Me.lblDIV_Nontaxable.Name = "lblDIV_Nontaxable"
        Me.lblDIV_Nontaxable.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_Nontaxable.TabIndex = 64
        Me.lblDIV_Nontaxable.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_Gain1202
        Me.lblDIV_Gain1202.Location = New System.Drawing.Point(372, 215)
        Me.lblDIV_Gain1202.Name = "lblDIV_Gain1202"
        Me.lblDIV_Gain1202.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_Gain1202.TabIndex = 63
        Me.lblDIV_Gain1202.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_Gain1250
        Me.lblDIV_Gain1250.Location = New System.Drawing.Point(512, 124)
        Me.lblDIV_Gain1250.Name = "lblDIV_Gain1250"
        Me.lblDIV_Gain1250.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_Gain1250.TabIndex = 62
        Me.lblDIV_Gain1250.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_Gain28
        Me.lblDIV_Gain28.Location = New System.Drawing.Point(512, 215)
        Me.lblDIV_Gain28.Name = "lblDIV_Gain28"
        Me.lblDIV_Gain28.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_Gain28.TabIndex = 60
        Me.lblDIV_Gain28.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_GainTotal
        Me.lblDIV_GainTotal.Location = New System.Drawing.Point(372, 124)
        Me.lblDIV_GainTotal.Name = "lblDIV_GainTotal"
        Me.lblDIV_GainTotal.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_GainTotal.TabIndex = 59
        Me.lblDIV_GainTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_Ordinary
        Me.lblDIV_Ordinary.Location = New System.Drawing.Point(372, 32)
        Me.lblDIV_Ordinary.Name = "lblDIV_Ordinary"
        Me.lblDIV_Ordinary.Size = New System.Drawing.Size(104, 16)
        Me.lblDIV_Ordinary.TabIndex = 58
        Me.lblDIV_Ordinary.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblDIV_Account
        Me.lblDIV_Account.Location = New System.Drawing.Point(12, 384)
        Me.lblDIV_Account.Name = "lblDIV_Account"
        Me.lblDIV_Account.Size = New System.Drawing.Size(320, 16)
        Me.lblDIV_Account.TabIndex = 57
        'lblDIV_RcCity
        Me.lblDIV_RcCity.Location = New System.Drawing.Point(16, 332)
        Me.lblDIV_RcCity.Name = "lblDIV_RcCity"
        Me.lblDIV_RcCity.Size = New System.Drawing.Size(320, 16)
        Me.lblDIV_RcCity.TabIndex = 56
        'lblDIV_RcAddress0
        Me.lblDIV_RcAddress0.Location = New System.Drawing.Point(16, 283)
        Me.lblDIV_RcAddress0.Name = "lblDIV_RcAddress0"
        Me.lblDIV_RcAddress0.Size = New System.Drawing.Size(320, 16)
        Me.lblDIV_RcAddress0.TabIndex = 55
        'lblDIV_RcName
        Me.lblDIV_RcName.Location = New System.Drawing.Point(16, 248)
        Me.lblDIV_RcName.Name = "lblDIV_RcName"
        Me.lblDIV_RcName.Size = New System.Drawing.Size(320, 16)
        Me.lblDIV_RcName.TabIndex = 54
        'lblDIV_RcNumber
        Me.lblDIV_RcNumber.Location = New System.Drawing.Point(204, 176)
        Me.lblDIV_RcNumber.Name = "lblDIV_RcNumber"
        Me.lblDIV_RcNumber.Size = New System.Drawing.Size(108, 16)
        Me.lblDIV_RcNumber.TabIndex = 53
        'lblDIV_CoFEIN
        Me.lblDIV_CoFEIN.Location = New System.Drawing.Point(16, 176)
        Me.lblDIV_CoFEIN.Name = "lblDIV_CoFEIN"
        Me.lblDIV_CoFEIN.Size = New System.Drawing.Size(108, 16)
        Me.lblDIV_CoFEIN.TabIndex = 52
        'lblDIV_CoAddress3
        Me.lblDIV_CoAddress3.Location = New System.Drawing.Point(16, 108)
        Me.lblDIV_CoAddress3.Name = "lblDIV_CoAddress3"
        Me.lblDIV_CoAddress3.Size = New System.Drawing.Size(320, 16)
        Me.lblDIV_CoAddress3.TabIndex = 51
        'lblDIV_CoAddress2
        Me.lblDIV_CoAddress2.Location = New System.Drawing.Point(16, 88)
        Me.lblDIV_CoAddress2.Name = "lblDIV_CoAddress2"
        Me.lblDIV_CoAddress2.Size = New System.Drawing.Size(320, 16)
        Me.lblDIV_CoAddress2.TabIndex = 50
        'lblDIV_CoAddress1
        Me.lblDIV_CoAddress1.Location = New System.Drawing.Point(16, 68)
        Me.lblDIV_CoAddress1.Name = "lblDIV_CoAddress1"
        Me.lblDIV_CoAddress1.Size = New System.Drawing.Size(320, 16)
        Me.lblDIV_CoAddress1.TabIndex = 49
        'lblDIV_CoAddress0
        Me.lblDIV_CoAddress0.Location = New System.Drawing.Point(16, 48)
        Me.lblDIV_CoAddress0.Name = "lblDIV_CoAddress0"
        Me.lblDIV_CoAddress0.Size = New System.Drawing.Size(320, 16)
        Me.lblDIV_CoAddress0.TabIndex = 48
        'lblDIV_CoName
        Me.lblDIV_CoName.Location = New System.Drawing.Point(16, 28)
        Me.lblDIV_CoName.Name = "lblDIV_CoName"
        Me.lblDIV_CoName.Size = New System.Drawing.Size(320, 16)
        Me.lblDIV_CoName.TabIndex = 47
        'lblDIV
        Me.lblDIV.BackColor = System.Drawing.Color.Red
        Me.lblDIV.ForeColor = System.Drawing.Color.White
        Me.lblDIV.Location = New System.Drawing.Point(8, 4)
        Me.lblDIV.Name = "lblDIV"
        Me.lblDIV.Size = New System.Drawing.Size(36, 16)
        Me.lblDIV.TabIndex = 1
        Me.lblDIV.Text = "DIV"
        Me.lblDIV.Visible = False
        'pnlINT
        Me.pnlINT.BackColor = System.Drawing.Color.White
        Me.pnlINT.Controls.Add(Me.lblINT_ForeignCountry)
        Me.pnlINT.Controls.Add(Me.lblINT_ForeignTax)
        Me.pnlINT.Controls.Add(Me.lblINT_InvestmentExpense)
        Me.pnlINT.Controls.Add(Me.lblINT_FederalTax)
        Me.pnlINT.Controls.Add(Me.lblINT_SavingsBonds)
        Me.pnlINT.Controls.Add(Me.lblINT_EarlyWithdrawal)
        Me.pnlINT.Controls.Add(Me.lblINT_Interest)
        Me.pnlINT.Controls.Add(Me.lblINT_RTN)
        Me.pnlINT.Controls.Add(Me.lblINT_Account)
        Me.pnlINT.Controls.Add(Me.lblINT_RcCity)
        Me.pnlINT.Controls.Add(Me.lblINT_RcAddress)
        Me.pnlINT.Controls.Add(Me.lblINT_RcName)
        Me.pnlINT.Controls.Add(Me.lblINT_RcNumber)
        Me.pnlINT.Controls.Add(Me.lblINT_CoFEIN)
        Me.pnlINT.Controls.Add(Me.lblINT_CoAddress3)
        Me.pnlINT.Controls.Add(Me.lblINT_CoAddress2)
        Me.pnlINT.Controls.Add(Me.lblINT_CoAddress1)
        Me.pnlINT.Controls.Add(Me.lblINT_CoAddress0)
        Me.pnlINT.Controls.Add(Me.lblINT_CoName)
        Me.pnlINT.Controls.Add(Me.lblINT)
        Me.pnlINT.Location = New System.Drawing.Point(808, 272)
        Me.pnlINT.Name = "pnlINT"
        Me.pnlINT.Size = New System.Drawing.Size(100, 20)
        Me.pnlINT.TabIndex = 69
        Me.pnlINT.Visible = False
        'lblINT_ForeignCountry
        Me.lblINT_ForeignCountry.Location = New System.Drawing.Point(492, 265)
        Me.lblINT_ForeignCountry.Name = "lblINT_ForeignCountry"
        Me.lblINT_ForeignCountry.Size = New System.Drawing.Size(124, 16)
        Me.lblINT_ForeignCountry.TabIndex = 76
        'lblINT_ForeignTax
        Me.lblINT_ForeignTax.Location = New System.Drawing.Point(372, 265)
        Me.lblINT_ForeignTax.Name = "lblINT_ForeignTax"
        Me.lblINT_ForeignTax.Size = New System.Drawing.Size(104, 16)
        Me.lblINT_ForeignTax.TabIndex = 75
        Me.lblINT_ForeignTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblINT_InvestmentExpense
        Me.lblINT_InvestmentExpense.Location = New System.Drawing.Point(512, 199)
        Me.lblINT_InvestmentExpense.Name = "lblINT_InvestmentExpense"
        Me.lblINT_InvestmentExpense.Size = New System.Drawing.Size(104, 16)
        Me.lblINT_InvestmentExpense.TabIndex = 74
        Me.lblINT_InvestmentExpense.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblINT_FederalTax
        Me.lblINT_FederalTax.Location = New System.Drawing.Point(372, 199)
        Me.lblINT_FederalTax.Name = "lblINT_FederalTax"
        Me.lblINT_FederalTax.Size = New System.Drawing.Size(104, 16)
        Me.lblINT_FederalTax.TabIndex = 73
        Me.lblINT_FederalTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblINT_SavingsBonds
        Me.lblINT_SavingsBonds.Location = New System.Drawing.Point(512, 165)
        Me.lblINT_SavingsBonds.Name = "lblINT_SavingsBonds"
        Me.lblINT_SavingsBonds.Size = New System.Drawing.Size(104, 16)
        Me.lblINT_SavingsBonds.TabIndex = 72
        Me.lblINT_SavingsBonds.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblINT_EarlyWithdrawal
        Me.lblINT_EarlyWithdrawal.Location = New System.Drawing.Point(372, 165)
        Me.lblINT_EarlyWithdrawal.Name = "lblINT_EarlyWithdrawal"
        Me.lblINT_EarlyWithdrawal.Size = New System.Drawing.Size(104, 16)
        Me.lblINT_EarlyWithdrawal.TabIndex = 71
        Me.lblINT_EarlyWithdrawal.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblINT_Interest
        Me.lblINT_Interest.Location = New System.Drawing.Point(372, 115)
        Me.lblINT_Interest.Name = "lblINT_Interest"
        Me.lblINT_Interest.Size = New System.Drawing.Size(104, 16)
        Me.lblINT_Interest.TabIndex = 70
        Me.lblINT_Interest.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblINT_RTN
        Me.lblINT_RTN.Location = New System.Drawing.Point(352, 15)
        Me.lblINT_RTN.Name = "lblINT_RTN"
        Me.lblINT_RTN.Size = New System.Drawing.Size(124, 16)
        Me.lblINT_RTN.TabIndex = 69
        'lblINT_Account
        Me.lblINT_Account.Location = New System.Drawing.Point(16, 265)
        Me.lblINT_Account.Name = "lblINT_Account"
        Me.lblINT_Account.Size = New System.Drawing.Size(320, 16)
        Me.lblINT_Account.TabIndex = 68
        'lblINT_RcCity
        Me.lblINT_RcCity.Location = New System.Drawing.Point(16, 232)
        Me.lblINT_RcCity.Name = "lblINT_RcCity"
        Me.lblINT_RcCity.Size = New System.Drawing.Size(320, 16)
        Me.lblINT_RcCity.TabIndex = 67
        'lblINT_RcAddress
        Me.lblINT_RcAddress.Location = New System.Drawing.Point(16, 199)
        Me.lblINT_RcAddress.Name = "lblINT_RcAddress"
        Me.lblINT_RcAddress.Size = New System.Drawing.Size(320, 16)
        Me.lblINT_RcAddress.TabIndex = 66
        'lblINT_RcName
        Me.lblINT_RcName.Location = New System.Drawing.Point(16, 165)
        Me.lblINT_RcName.Name = "lblINT_RcName"
        Me.lblINT_RcName.Size = New System.Drawing.Size(320, 16)
        Me.lblINT_RcName.TabIndex = 65
        'lblINT_RcNumber
        Me.lblINT_RcNumber.Location = New System.Drawing.Point(208, 115)
        Me.lblINT_RcNumber.Name = "lblINT_RcNumber"
        Me.lblINT_RcNumber.Size = New System.Drawing.Size(108, 16)
        Me.lblINT_RcNumber.TabIndex = 64
        'lblINT_CoFEIN
        Me.lblINT_CoFEIN.Location = New System.Drawing.Point(16, 115)
        Me.lblINT_CoFEIN.Name = "lblINT_CoFEIN"
        Me.lblINT_CoFEIN.Size = New System.Drawing.Size(108, 16)
        Me.lblINT_CoFEIN.TabIndex = 63
        'lblINT_CoAddress3
        Me.lblINT_CoAddress3.Location = New System.Drawing.Point(16, 84)
        Me.lblINT_CoAddress3.Name = "lblINT_CoAddress3"
        Me.lblINT_CoAddress3.Size = New System.Drawing.Size(320, 16)
        Me.lblINT_CoAddress3.TabIndex = 62
        'lblINT_CoAddress2
        Me.lblINT_CoAddress2.Location = New System.Drawing.Point(16, 68)
        Me.lblINT_CoAddress2.Name = "lblINT_CoAddress2"
        Me.lblINT_CoAddress2.Size = New System.Drawing.Size(320, 16)
        Me.lblINT_CoAddress2.TabIndex = 61
        'lblINT_CoAddress1
        Me.lblINT_CoAddress1.Location = New System.Drawing.Point(16, 52)
        Me.lblINT_CoAddress1.Name = "lblINT_CoAddress1"
        Me.lblINT_CoAddress1.Size = New System.Drawing.Size(320, 16)
        Me.lblINT_CoAddress1.TabIndex = 60
        'lblINT_CoAddress0
        Me.lblINT_CoAddress0.Location = New System.Drawing.Point(16, 36)
        Me.lblINT_CoAddress0.Name = "lblINT_CoAddress0"
        Me.lblINT_CoAddress0.Size = New System.Drawing.Size(320, 16)
        Me.lblINT_CoAddress0.TabIndex = 59
        'lblINT_CoName
        Me.lblINT_CoName.Location = New System.Drawing.Point(16, 20)
        Me.lblINT_CoName.Name = "lblINT_CoName"
        Me.lblINT_CoName.Size = New System.Drawing.Size(320, 16)
        Me.lblINT_CoName.TabIndex = 58
        'lblINT
        Me.lblINT.BackColor = System.Drawing.Color.Red
        Me.lblINT.ForeColor = System.Drawing.Color.White
        Me.lblINT.Location = New System.Drawing.Point(8, 4)
        Me.lblINT.Name = "lblINT"
        Me.lblINT.Size = New System.Drawing.Size(36, 16)
        Me.lblINT.TabIndex = 1
        Me.lblINT.Text = "INT"
        Me.lblINT.Visible = False
        'btnSetup
        Me.btnSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetup.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetup.Location = New System.Drawing.Point(204, 520)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(96, 25)
        Me.btnSetup.TabIndex = 4
        Me.btnSetup.Text = "Setup..."
        'frmRpTX_Form1099_Preview
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(890, 548)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.pnlMISC)
        Me.Controls.Add(Me.pnlR)
        Me.Controls.Add(Me.pnlINT)
        Me.Controls.Add(Me.pnlDIV)
        Me.Controls.Add(Me.btnhelp)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_Form1099_Preview"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlMISC.ResumeLayout(False)
        Me.pnlR.ResumeLayout(False)
        Me.pnlDIV.ResumeLayout(False)
        Me.pnlINT.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
