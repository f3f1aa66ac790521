Partial Public Class frmPyMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.txtPayDate = New System.Windows.Forms.TextBox
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.txtFrequency = New System.Windows.Forms.TextBox
        Me.lblFrequency = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.lblId = New System.Windows.Forms.Label
        Me.btnSkip = New System.Windows.Forms.Button
        Me.btnSkipBack = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.grdInc = New RenbeTix.Controls.Grid
        Me.grdDed = New RenbeTix.Controls.Grid
        Me.grdLv = New RenbeTix.Controls.Grid
        Me.lblDp = New System.Windows.Forms.Label
        Me.cboDp = New System.Windows.Forms.ComboBox
        Me.grpSummary = New System.Windows.Forms.GroupBox
        Me.lnkGrossUp = New System.Windows.Forms.LinkLabel
        Me.lblSumCoRec = New System.Windows.Forms.Label
        Me.lblSumCo = New System.Windows.Forms.Label
        Me.lblSumCoYTD = New System.Windows.Forms.Label
        Me.lblSumLvUsedRec = New System.Windows.Forms.Label
        Me.lblSumLvUsed = New System.Windows.Forms.Label
        Me.lblSumLvUsedYTD = New System.Windows.Forms.Label
        Me.lblSumNetYTD = New System.Windows.Forms.Label
        Me.lblSumDedYTD = New System.Windows.Forms.Label
        Me.lblSumTaxYTD = New System.Windows.Forms.Label
        Me.lblSumNetRec = New System.Windows.Forms.Label
        Me.lblSumDedRec = New System.Windows.Forms.Label
        Me.lblSumTaxRec = New System.Windows.Forms.Label
        Me.lblSumLeftYTD = New System.Windows.Forms.Label
        Me.lblSumLeftRec = New System.Windows.Forms.Label
        Me.lblSumNet = New System.Windows.Forms.Label
        Me.lblSumDed = New System.Windows.Forms.Label
        Me.lblSumTax = New System.Windows.Forms.Label
        Me.lblSumIncYTD = New System.Windows.Forms.Label
        Me.lblSumIncRec = New System.Windows.Forms.Label
        Me.lblSumInc = New System.Windows.Forms.Label
        Me.lblSumRightYTD = New System.Windows.Forms.Label
        Me.lblSumHoursYTD = New System.Windows.Forms.Label
        Me.lblSumRightRec = New System.Windows.Forms.Label
        Me.lblSumHours = New System.Windows.Forms.Label
        Me.lblSumLvEarnedRec = New System.Windows.Forms.Label
        Me.lblSumLvEarned = New System.Windows.Forms.Label
        Me.lblSumHoursRec = New System.Windows.Forms.Label
        Me.lblSumLvEarnedYTD = New System.Windows.Forms.Label
        Me.btnCheck = New System.Windows.Forms.Button
        Me.btnRecalc = New System.Windows.Forms.Button
        Me.btnJobCosting = New System.Windows.Forms.Button
        Me.lblCheckNumber = New System.Windows.Forms.Label
        Me.txtCheckNumber = New System.Windows.Forms.TextBox
        Me.lblBeginning = New System.Windows.Forms.Label
        Me.dtpBeginDate = New RenbeTix.Controls.DatePicker
        Me.dtpEndDate = New RenbeTix.Controls.DatePicker
        Me.lblEnding = New System.Windows.Forms.Label
        Me.lblWeeks = New System.Windows.Forms.Label
        Me.txtWeeks = New System.Windows.Forms.TextBox
        Me.btnReport = New System.Windows.Forms.Button
        Me.txtId = New System.Windows.Forms.TextBox
        Me.grpTech = New System.Windows.Forms.GroupBox
        Me.chkCleared = New System.Windows.Forms.CheckBox
        Me.lnkNotes = New System.Windows.Forms.LinkLabel
        Me.btnDD = New System.Windows.Forms.Button
        Me.lnkLeave = New System.Windows.Forms.LinkLabel
        Me.cboFrequency = New System.Windows.Forms.ComboBox
        Me.chkFrequencyLock = New System.Windows.Forms.CheckBox
        Me.grpSummary.SuspendLayout()
        Me.grpTech.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblEmployee
        '
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(16, 16)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(80, 16)
        Me.lblEmployee.TabIndex = 13
        Me.lblEmployee.Text = "Employee:"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(100, 12)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(152, 20)
        Me.txtEmployee.TabIndex = 14
        Me.txtEmployee.TabStop = False
        Me.txtEmployee.Text = ""
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(608, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 32
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(608, 44)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 33
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(608, 76)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 34
        Me.btnHelp.Text = "Help"
        '
        'txtPayDate
        '
        Me.txtPayDate.Location = New System.Drawing.Point(100, 36)
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.ReadOnly = True
        Me.txtPayDate.Size = New System.Drawing.Size(104, 20)
        Me.txtPayDate.TabIndex = 16
        Me.txtPayDate.TabStop = False
        Me.txtPayDate.Text = ""
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(16, 40)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(80, 16)
        Me.lblPayDate.TabIndex = 15
        Me.lblPayDate.Text = "Pay Date:"
        '
        'txtFrequency
        '
        Me.txtFrequency.Location = New System.Drawing.Point(224, 36)
        Me.txtFrequency.Name = "txtFrequency"
        Me.txtFrequency.ReadOnly = True
        Me.txtFrequency.Size = New System.Drawing.Size(28, 20)
        Me.txtFrequency.TabIndex = 18
        Me.txtFrequency.TabStop = False
        Me.txtFrequency.Text = ""
        Me.txtFrequency.Visible = False
        '
        'lblFrequency
        '
        Me.lblFrequency.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFrequency.Location = New System.Drawing.Point(16, 64)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(80, 16)
        Me.lblFrequency.TabIndex = 17
        Me.lblFrequency.Text = "Frequency:"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(444, 432)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(80, 24)
        Me.btnNext.TabIndex = 4
        Me.btnNext.Text = "Save && Next >"
        '
        'btnBack
        '
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Location = New System.Drawing.Point(240, 432)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(80, 24)
        Me.btnBack.TabIndex = 10
        Me.btnBack.Text = "< Save && Back"
        '
        'lblId
        '
        Me.lblId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblId.Location = New System.Drawing.Point(8, 20)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(24, 16)
        Me.lblId.TabIndex = 20
        Me.lblId.Text = "Rec:"
        '
        'btnSkip
        '
        Me.btnSkip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSkip.Location = New System.Drawing.Point(384, 432)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(56, 24)
        Me.btnSkip.TabIndex = 12
        Me.btnSkip.Text = "Skip >"
        '
        'btnSkipBack
        '
        Me.btnSkipBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSkipBack.Location = New System.Drawing.Point(324, 432)
        Me.btnSkipBack.Name = "btnSkipBack"
        Me.btnSkipBack.Size = New System.Drawing.Size(56, 24)
        Me.btnSkipBack.TabIndex = 11
        Me.btnSkipBack.Text = "< Back"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(16, 432)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(56, 24)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "Delete"
        '
        'grdInc
        '
        Me.grdInc.CalculatorOn = True
        Me.grdInc.Columns = 5
        Me.grdInc.IsDoubleHeading = False
        Me.grdInc.Location = New System.Drawing.Point(16, 112)
        Me.grdInc.Name = "grdInc"
        Me.grdInc.Rows = 1
        Me.grdInc.RowsVisible = 6
        Me.grdInc.Size = New System.Drawing.Size(395, 117)
        Me.grdInc.TabIndex = 0
        '
        'grdDed
        '
        Me.grdDed.CalculatorOn = False
        Me.grdDed.Columns = 3
        Me.grdDed.IsDoubleHeading = False
        Me.grdDed.Location = New System.Drawing.Point(428, 112)
        Me.grdDed.Name = "grdDed"
        Me.grdDed.Rows = 0
        Me.grdDed.RowsVisible = 12
        Me.grdDed.Size = New System.Drawing.Size(275, 213)
        Me.grdDed.TabIndex = 2
        '
        'grdLv
        '
        Me.grdLv.CalculatorOn = False
        Me.grdLv.Columns = 4
        Me.grdLv.IsDoubleHeading = False
        Me.grdLv.Location = New System.Drawing.Point(16, 240)
        Me.grdLv.Name = "grdLv"
        Me.grdLv.Rows = 0
        Me.grdLv.RowsVisible = 4
        Me.grdLv.Size = New System.Drawing.Size(395, 85)
        Me.grdLv.TabIndex = 1
        '
        'lblDp
        '
        Me.lblDp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDp.Location = New System.Drawing.Point(16, 88)
        Me.lblDp.Name = "lblDp"
        Me.lblDp.Size = New System.Drawing.Size(80, 16)
        Me.lblDp.TabIndex = 19
        Me.lblDp.Text = "Department:"
        '
        'cboDp
        '
        Me.cboDp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDp.DropDownWidth = 200
        Me.cboDp.Location = New System.Drawing.Point(100, 84)
        Me.cboDp.MaxDropDownItems = 30
        Me.cboDp.Name = "cboDp"
        Me.cboDp.Size = New System.Drawing.Size(152, 21)
        Me.cboDp.TabIndex = 20
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.lnkGrossUp)
        Me.grpSummary.Controls.Add(Me.lblSumCoRec)
        Me.grpSummary.Controls.Add(Me.lblSumCo)
        Me.grpSummary.Controls.Add(Me.lblSumCoYTD)
        Me.grpSummary.Controls.Add(Me.lblSumLvUsedRec)
        Me.grpSummary.Controls.Add(Me.lblSumLvUsed)
        Me.grpSummary.Controls.Add(Me.lblSumLvUsedYTD)
        Me.grpSummary.Controls.Add(Me.lblSumNetYTD)
        Me.grpSummary.Controls.Add(Me.lblSumDedYTD)
        Me.grpSummary.Controls.Add(Me.lblSumTaxYTD)
        Me.grpSummary.Controls.Add(Me.lblSumNetRec)
        Me.grpSummary.Controls.Add(Me.lblSumDedRec)
        Me.grpSummary.Controls.Add(Me.lblSumTaxRec)
        Me.grpSummary.Controls.Add(Me.lblSumLeftYTD)
        Me.grpSummary.Controls.Add(Me.lblSumLeftRec)
        Me.grpSummary.Controls.Add(Me.lblSumNet)
        Me.grpSummary.Controls.Add(Me.lblSumDed)
        Me.grpSummary.Controls.Add(Me.lblSumTax)
        Me.grpSummary.Controls.Add(Me.lblSumIncYTD)
        Me.grpSummary.Controls.Add(Me.lblSumIncRec)
        Me.grpSummary.Controls.Add(Me.lblSumInc)
        Me.grpSummary.Controls.Add(Me.lblSumRightYTD)
        Me.grpSummary.Controls.Add(Me.lblSumHoursYTD)
        Me.grpSummary.Controls.Add(Me.lblSumRightRec)
        Me.grpSummary.Controls.Add(Me.lblSumHours)
        Me.grpSummary.Controls.Add(Me.lblSumLvEarnedRec)
        Me.grpSummary.Controls.Add(Me.lblSumLvEarned)
        Me.grpSummary.Controls.Add(Me.lblSumHoursRec)
        Me.grpSummary.Controls.Add(Me.lblSumLvEarnedYTD)
        Me.grpSummary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSummary.Location = New System.Drawing.Point(16, 332)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(688, 92)
        Me.grpSummary.TabIndex = 3
        Me.grpSummary.TabStop = False
        Me.grpSummary.Text = "Summary"
        '
        'lnkGrossUp
        '
        Me.lnkGrossUp.Location = New System.Drawing.Point(12, 16)
        Me.lnkGrossUp.Name = "lnkGrossUp"
        Me.lnkGrossUp.Size = New System.Drawing.Size(96, 8)
        Me.lnkGrossUp.TabIndex = 1
        Me.lnkGrossUp.TabStop = True
        Me.lnkGrossUp.Text = "Net Pay:"
        Me.lnkGrossUp.Visible = False
        '
        'lblSumCoRec
        '
        Me.lblSumCoRec.Location = New System.Drawing.Point(471, 72)
        Me.lblSumCoRec.Name = "lblSumCoRec"
        Me.lblSumCoRec.Size = New System.Drawing.Size(92, 12)
        Me.lblSumCoRec.TabIndex = 26
        Me.lblSumCoRec.Text = "0.00"
        Me.lblSumCoRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumCo
        '
        Me.lblSumCo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumCo.Location = New System.Drawing.Point(359, 72)
        Me.lblSumCo.Name = "lblSumCo"
        Me.lblSumCo.Size = New System.Drawing.Size(109, 13)
        Me.lblSumCo.TabIndex = 25
        Me.lblSumCo.Text = "Company Deductions:"
        '
        'lblSumCoYTD
        '
        Me.lblSumCoYTD.Location = New System.Drawing.Point(575, 72)
        Me.lblSumCoYTD.Name = "lblSumCoYTD"
        Me.lblSumCoYTD.Size = New System.Drawing.Size(100, 12)
        Me.lblSumCoYTD.TabIndex = 27
        Me.lblSumCoYTD.Text = "0.00"
        Me.lblSumCoYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumLvUsedRec
        '
        Me.lblSumLvUsedRec.Location = New System.Drawing.Point(463, 57)
        Me.lblSumLvUsedRec.Name = "lblSumLvUsedRec"
        Me.lblSumLvUsedRec.Size = New System.Drawing.Size(100, 12)
        Me.lblSumLvUsedRec.TabIndex = 23
        Me.lblSumLvUsedRec.Text = "0.00"
        Me.lblSumLvUsedRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumLvUsed
        '
        Me.lblSumLvUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumLvUsed.Location = New System.Drawing.Point(359, 57)
        Me.lblSumLvUsed.Name = "lblSumLvUsed"
        Me.lblSumLvUsed.Size = New System.Drawing.Size(96, 12)
        Me.lblSumLvUsed.TabIndex = 22
        Me.lblSumLvUsed.Text = "Leave Used:"
        '
        'lblSumLvUsedYTD
        '
        Me.lblSumLvUsedYTD.Location = New System.Drawing.Point(575, 57)
        Me.lblSumLvUsedYTD.Name = "lblSumLvUsedYTD"
        Me.lblSumLvUsedYTD.Size = New System.Drawing.Size(100, 12)
        Me.lblSumLvUsedYTD.TabIndex = 24
        Me.lblSumLvUsedYTD.Text = "0.00"
        Me.lblSumLvUsedYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumNetYTD
        '
        Me.lblSumNetYTD.Location = New System.Drawing.Point(228, 72)
        Me.lblSumNetYTD.Name = "lblSumNetYTD"
        Me.lblSumNetYTD.Size = New System.Drawing.Size(100, 12)
        Me.lblSumNetYTD.TabIndex = 21
        Me.lblSumNetYTD.Text = "0.00"
        Me.lblSumNetYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumDedYTD
        '
        Me.lblSumDedYTD.Location = New System.Drawing.Point(228, 57)
        Me.lblSumDedYTD.Name = "lblSumDedYTD"
        Me.lblSumDedYTD.Size = New System.Drawing.Size(100, 12)
        Me.lblSumDedYTD.TabIndex = 18
        Me.lblSumDedYTD.Text = "0.00"
        Me.lblSumDedYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumTaxYTD
        '
        Me.lblSumTaxYTD.Location = New System.Drawing.Point(228, 42)
        Me.lblSumTaxYTD.Name = "lblSumTaxYTD"
        Me.lblSumTaxYTD.Size = New System.Drawing.Size(100, 12)
        Me.lblSumTaxYTD.TabIndex = 15
        Me.lblSumTaxYTD.Text = "0.00"
        Me.lblSumTaxYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumNetRec
        '
        Me.lblSumNetRec.Location = New System.Drawing.Point(116, 72)
        Me.lblSumNetRec.Name = "lblSumNetRec"
        Me.lblSumNetRec.Size = New System.Drawing.Size(100, 12)
        Me.lblSumNetRec.TabIndex = 20
        Me.lblSumNetRec.Text = "0.00"
        Me.lblSumNetRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumDedRec
        '
        Me.lblSumDedRec.Location = New System.Drawing.Point(116, 57)
        Me.lblSumDedRec.Name = "lblSumDedRec"
        Me.lblSumDedRec.Size = New System.Drawing.Size(100, 12)
        Me.lblSumDedRec.TabIndex = 17
        Me.lblSumDedRec.Text = "0.00"
        Me.lblSumDedRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumTaxRec
        '
        Me.lblSumTaxRec.Location = New System.Drawing.Point(116, 42)
        Me.lblSumTaxRec.Name = "lblSumTaxRec"
        Me.lblSumTaxRec.Size = New System.Drawing.Size(100, 12)
        Me.lblSumTaxRec.TabIndex = 14
        Me.lblSumTaxRec.Text = "0.00"
        Me.lblSumTaxRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumLeftYTD
        '
        Me.lblSumLeftYTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumLeftYTD.Location = New System.Drawing.Point(228, 11)
        Me.lblSumLeftYTD.Name = "lblSumLeftYTD"
        Me.lblSumLeftYTD.Size = New System.Drawing.Size(100, 12)
        Me.lblSumLeftYTD.TabIndex = 12
        Me.lblSumLeftYTD.Text = "Year to Date"
        Me.lblSumLeftYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumLeftRec
        '
        Me.lblSumLeftRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumLeftRec.Location = New System.Drawing.Point(116, 11)
        Me.lblSumLeftRec.Name = "lblSumLeftRec"
        Me.lblSumLeftRec.Size = New System.Drawing.Size(104, 12)
        Me.lblSumLeftRec.TabIndex = 11
        Me.lblSumLeftRec.Text = "This Pay Record"
        Me.lblSumLeftRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumNet
        '
        Me.lblSumNet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumNet.Location = New System.Drawing.Point(12, 72)
        Me.lblSumNet.Name = "lblSumNet"
        Me.lblSumNet.Size = New System.Drawing.Size(96, 13)
        Me.lblSumNet.TabIndex = 19
        Me.lblSumNet.Text = "Net Pay:"
        '
        'lblSumDed
        '
        Me.lblSumDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumDed.Location = New System.Drawing.Point(12, 57)
        Me.lblSumDed.Name = "lblSumDed"
        Me.lblSumDed.Size = New System.Drawing.Size(96, 12)
        Me.lblSumDed.TabIndex = 16
        Me.lblSumDed.Text = "Deductions:"
        '
        'lblSumTax
        '
        Me.lblSumTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumTax.Location = New System.Drawing.Point(12, 42)
        Me.lblSumTax.Name = "lblSumTax"
        Me.lblSumTax.Size = New System.Drawing.Size(96, 12)
        Me.lblSumTax.TabIndex = 13
        Me.lblSumTax.Text = "Taxes:"
        '
        'lblSumIncYTD
        '
        Me.lblSumIncYTD.Location = New System.Drawing.Point(228, 27)
        Me.lblSumIncYTD.Name = "lblSumIncYTD"
        Me.lblSumIncYTD.Size = New System.Drawing.Size(100, 12)
        Me.lblSumIncYTD.TabIndex = 7
        Me.lblSumIncYTD.Text = "0.00"
        Me.lblSumIncYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumIncRec
        '
        Me.lblSumIncRec.Location = New System.Drawing.Point(116, 27)
        Me.lblSumIncRec.Name = "lblSumIncRec"
        Me.lblSumIncRec.Size = New System.Drawing.Size(100, 12)
        Me.lblSumIncRec.TabIndex = 6
        Me.lblSumIncRec.Text = "0.00"
        Me.lblSumIncRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumInc
        '
        Me.lblSumInc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumInc.Location = New System.Drawing.Point(12, 27)
        Me.lblSumInc.Name = "lblSumInc"
        Me.lblSumInc.Size = New System.Drawing.Size(96, 12)
        Me.lblSumInc.TabIndex = 5
        Me.lblSumInc.Text = "Income:"
        '
        'lblSumRightYTD
        '
        Me.lblSumRightYTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumRightYTD.Location = New System.Drawing.Point(575, 11)
        Me.lblSumRightYTD.Name = "lblSumRightYTD"
        Me.lblSumRightYTD.Size = New System.Drawing.Size(100, 12)
        Me.lblSumRightYTD.TabIndex = 1
        Me.lblSumRightYTD.Text = "Year to Date"
        Me.lblSumRightYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumHoursYTD
        '
        Me.lblSumHoursYTD.Location = New System.Drawing.Point(575, 27)
        Me.lblSumHoursYTD.Name = "lblSumHoursYTD"
        Me.lblSumHoursYTD.Size = New System.Drawing.Size(100, 12)
        Me.lblSumHoursYTD.TabIndex = 4
        Me.lblSumHoursYTD.Text = "0.00"
        Me.lblSumHoursYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumRightRec
        '
        Me.lblSumRightRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumRightRec.Location = New System.Drawing.Point(463, 11)
        Me.lblSumRightRec.Name = "lblSumRightRec"
        Me.lblSumRightRec.Size = New System.Drawing.Size(104, 12)
        Me.lblSumRightRec.TabIndex = 0
        Me.lblSumRightRec.Text = "This Pay Record"
        Me.lblSumRightRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumHours
        '
        Me.lblSumHours.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumHours.Location = New System.Drawing.Point(359, 27)
        Me.lblSumHours.Name = "lblSumHours"
        Me.lblSumHours.Size = New System.Drawing.Size(96, 12)
        Me.lblSumHours.TabIndex = 2
        Me.lblSumHours.Text = "Hours/Pieces:"
        '
        'lblSumLvEarnedRec
        '
        Me.lblSumLvEarnedRec.Location = New System.Drawing.Point(463, 42)
        Me.lblSumLvEarnedRec.Name = "lblSumLvEarnedRec"
        Me.lblSumLvEarnedRec.Size = New System.Drawing.Size(100, 12)
        Me.lblSumLvEarnedRec.TabIndex = 9
        Me.lblSumLvEarnedRec.Text = "0.00"
        Me.lblSumLvEarnedRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumLvEarned
        '
        Me.lblSumLvEarned.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumLvEarned.Location = New System.Drawing.Point(359, 42)
        Me.lblSumLvEarned.Name = "lblSumLvEarned"
        Me.lblSumLvEarned.Size = New System.Drawing.Size(96, 12)
        Me.lblSumLvEarned.TabIndex = 8
        Me.lblSumLvEarned.Text = "Leave Earned:"
        '
        'lblSumHoursRec
        '
        Me.lblSumHoursRec.Location = New System.Drawing.Point(463, 27)
        Me.lblSumHoursRec.Name = "lblSumHoursRec"
        Me.lblSumHoursRec.Size = New System.Drawing.Size(100, 12)
        Me.lblSumHoursRec.TabIndex = 3
        Me.lblSumHoursRec.Text = "0.00"
        Me.lblSumHoursRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumLvEarnedYTD
        '
        Me.lblSumLvEarnedYTD.Location = New System.Drawing.Point(575, 42)
        Me.lblSumLvEarnedYTD.Name = "lblSumLvEarnedYTD"
        Me.lblSumLvEarnedYTD.Size = New System.Drawing.Size(100, 12)
        Me.lblSumLvEarnedYTD.TabIndex = 10
        Me.lblSumLvEarnedYTD.Text = "0.00"
        Me.lblSumLvEarnedYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCheck
        '
        Me.btnCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheck.Location = New System.Drawing.Point(646, 432)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(56, 24)
        Me.btnCheck.TabIndex = 6
        Me.btnCheck.Text = "Check..."
        '
        'btnRecalc
        '
        Me.btnRecalc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRecalc.Location = New System.Drawing.Point(80, 432)
        Me.btnRecalc.Name = "btnRecalc"
        Me.btnRecalc.Size = New System.Drawing.Size(56, 24)
        Me.btnRecalc.TabIndex = 8
        Me.btnRecalc.Text = "Recalc"
        '
        'btnJobCosting
        '
        Me.btnJobCosting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJobCosting.Location = New System.Drawing.Point(144, 432)
        Me.btnJobCosting.Name = "btnJobCosting"
        Me.btnJobCosting.Size = New System.Drawing.Size(76, 24)
        Me.btnJobCosting.TabIndex = 9
        Me.btnJobCosting.Text = "Job Costing..."
        '
        'lblCheckNumber
        '
        Me.lblCheckNumber.Location = New System.Drawing.Point(336, 16)
        Me.lblCheckNumber.Name = "lblCheckNumber"
        Me.lblCheckNumber.Size = New System.Drawing.Size(88, 16)
        Me.lblCheckNumber.TabIndex = 23
        Me.lblCheckNumber.Text = "Check Number:"
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.Location = New System.Drawing.Point(428, 12)
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Size = New System.Drawing.Size(80, 20)
        Me.txtCheckNumber.TabIndex = 24
        Me.txtCheckNumber.Text = ""
        '
        'lblBeginning
        '
        Me.lblBeginning.Location = New System.Drawing.Point(336, 40)
        Me.lblBeginning.Name = "lblBeginning"
        Me.lblBeginning.Size = New System.Drawing.Size(88, 16)
        Me.lblBeginning.TabIndex = 26
        Me.lblBeginning.Text = "Beginning Date:"
        '
        'dtpBeginDate
        '
        Me.dtpBeginDate.Location = New System.Drawing.Point(428, 36)
        Me.dtpBeginDate.Name = "dtpBeginDate"
        Me.dtpBeginDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpBeginDate.TabIndex = 27
        Me.dtpBeginDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Location = New System.Drawing.Point(428, 60)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpEndDate.TabIndex = 29
        Me.dtpEndDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEnding
        '
        Me.lblEnding.Location = New System.Drawing.Point(336, 64)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(88, 16)
        Me.lblEnding.TabIndex = 28
        Me.lblEnding.Text = "Ending Date:"
        '
        'lblWeeks
        '
        Me.lblWeeks.Location = New System.Drawing.Point(336, 88)
        Me.lblWeeks.Name = "lblWeeks"
        Me.lblWeeks.Size = New System.Drawing.Size(88, 16)
        Me.lblWeeks.TabIndex = 30
        Me.lblWeeks.Text = "Weeks Worked:"
        '
        'txtWeeks
        '
        Me.txtWeeks.Location = New System.Drawing.Point(428, 84)
        Me.txtWeeks.Name = "txtWeeks"
        Me.txtWeeks.Size = New System.Drawing.Size(52, 20)
        Me.txtWeeks.TabIndex = 31
        Me.txtWeeks.Text = ""
        '
        'btnReport
        '
        Me.btnReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReport.Location = New System.Drawing.Point(8, 40)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(60, 20)
        Me.btnReport.TabIndex = 33
        Me.btnReport.Text = "Report"
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(36, 16)
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(32, 20)
        Me.txtId.TabIndex = 34
        Me.txtId.Text = ""
        '
        'grpTech
        '
        Me.grpTech.Controls.Add(Me.btnReport)
        Me.grpTech.Controls.Add(Me.lblId)
        Me.grpTech.Controls.Add(Me.txtId)
        Me.grpTech.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTech.Location = New System.Drawing.Point(256, 40)
        Me.grpTech.Name = "grpTech"
        Me.grpTech.Size = New System.Drawing.Size(76, 68)
        Me.grpTech.TabIndex = 22
        Me.grpTech.TabStop = False
        Me.grpTech.Text = "Tech"
        '
        'chkCleared
        '
        Me.chkCleared.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCleared.Location = New System.Drawing.Point(512, 14)
        Me.chkCleared.Name = "chkCleared"
        Me.chkCleared.Size = New System.Drawing.Size(68, 16)
        Me.chkCleared.TabIndex = 25
        Me.chkCleared.Text = "Cleared"
        '
        'lnkNotes
        '
        Me.lnkNotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkNotes.Location = New System.Drawing.Point(256, 16)
        Me.lnkNotes.Name = "lnkNotes"
        Me.lnkNotes.Size = New System.Drawing.Size(56, 16)
        Me.lnkNotes.TabIndex = 21
        Me.lnkNotes.TabStop = True
        Me.lnkNotes.Text = "Notes"
        '
        'btnDD
        '
        Me.btnDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDD.Location = New System.Drawing.Point(546, 432)
        Me.btnDD.Name = "btnDD"
        Me.btnDD.Size = New System.Drawing.Size(92, 24)
        Me.btnDD.TabIndex = 5
        Me.btnDD.Text = "Direct Deposit..."
        '
        'lnkLeave
        '
        Me.lnkLeave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkLeave.Location = New System.Drawing.Point(109, 244)
        Me.lnkLeave.Name = "lnkLeave"
        Me.lnkLeave.Size = New System.Drawing.Size(87, 14)
        Me.lnkLeave.TabIndex = 1
        Me.lnkLeave.TabStop = True
        Me.lnkLeave.Text = "Check Balances"
        Me.lnkLeave.Visible = False
        '
        'cboFrequency
        '
        Me.cboFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrequency.Enabled = False
        Me.cboFrequency.Location = New System.Drawing.Point(100, 60)
        Me.cboFrequency.Name = "cboFrequency"
        Me.cboFrequency.Size = New System.Drawing.Size(104, 21)
        Me.cboFrequency.TabIndex = 18
        '
        'chkFrequencyLock
        '
        Me.chkFrequencyLock.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFrequencyLock.Checked = True
        Me.chkFrequencyLock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFrequencyLock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFrequencyLock.Location = New System.Drawing.Point(208, 61)
        Me.chkFrequencyLock.Name = "chkFrequencyLock"
        Me.chkFrequencyLock.Size = New System.Drawing.Size(44, 20)
        Me.chkFrequencyLock.TabIndex = 18
        Me.chkFrequencyLock.TabStop = False
        Me.chkFrequencyLock.Text = "Unlock"
        Me.chkFrequencyLock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPyMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(718, 468)
        Me.Controls.Add(Me.chkFrequencyLock)
        Me.Controls.Add(Me.cboFrequency)
        Me.Controls.Add(Me.lnkLeave)
        Me.Controls.Add(Me.btnDD)
        Me.Controls.Add(Me.lnkNotes)
        Me.Controls.Add(Me.chkCleared)
        Me.Controls.Add(Me.grpTech)
        Me.Controls.Add(Me.txtWeeks)
        Me.Controls.Add(Me.lblWeeks)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.lblEnding)
        Me.Controls.Add(Me.dtpBeginDate)
        Me.Controls.Add(Me.lblBeginning)
        Me.Controls.Add(Me.txtCheckNumber)
        Me.Controls.Add(Me.lblCheckNumber)
        Me.Controls.Add(Me.btnJobCosting)
        Me.Controls.Add(Me.btnRecalc)
        Me.Controls.Add(Me.btnCheck)
        Me.Controls.Add(Me.grpSummary)
        Me.Controls.Add(Me.cboDp)
        Me.Controls.Add(Me.lblDp)
        Me.Controls.Add(Me.grdLv)
        Me.Controls.Add(Me.grdDed)
        Me.Controls.Add(Me.grdInc)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSkipBack)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.txtFrequency)
        Me.Controls.Add(Me.lblFrequency)
        Me.Controls.Add(Me.txtPayDate)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPyMod"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Payroll Data"
        Me.grpSummary.ResumeLayout(False)
        Me.grpTech.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
