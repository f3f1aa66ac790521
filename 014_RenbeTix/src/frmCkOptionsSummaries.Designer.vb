Partial Class frmCkOptionsSummaries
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabPy As System.Windows.Forms.TabPage
    Friend WithEvents tabPa As System.Windows.Forms.TabPage
    Friend WithEvents chkPyAssign As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyWindow As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyBeginning As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyEnding As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyJob As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyLeave As System.Windows.Forms.CheckBox
    Friend WithEvents chkPySSAN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyEmNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyCoDed As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents nupLeftRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeftRight As System.Windows.Forms.Label
    Friend WithEvents lblUpDown As System.Windows.Forms.Label
    Friend WithEvents lnk As System.Windows.Forms.LinkLabel
    Friend WithEvents chkPaFEIN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaEnding As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaBeginning As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaJob As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaSSAN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyUseOrLose As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyDDAccount As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaDDAccount As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyMemo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaMemo As System.Windows.Forms.CheckBox
    Friend WithEvents tabPmt As System.Windows.Forms.TabPage
    Friend WithEvents chkPmtMemo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyCoFEIN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaCoFEIN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyMessage As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaMessage As System.Windows.Forms.CheckBox
    Friend WithEvents chkPmtMessage As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyAssignEmail As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabPy = New System.Windows.Forms.TabPage
        Me.chkPyMessage = New System.Windows.Forms.CheckBox
        Me.chkPyCoFEIN = New System.Windows.Forms.CheckBox
        Me.chkPyMemo = New System.Windows.Forms.CheckBox
        Me.chkPyDDAccount = New System.Windows.Forms.CheckBox
        Me.chkPyUseOrLose = New System.Windows.Forms.CheckBox
        Me.chkPyCoDed = New System.Windows.Forms.CheckBox
        Me.chkPyEmNumber = New System.Windows.Forms.CheckBox
        Me.chkPySSAN = New System.Windows.Forms.CheckBox
        Me.chkPyLeave = New System.Windows.Forms.CheckBox
        Me.chkPyJob = New System.Windows.Forms.CheckBox
        Me.chkPyDepartment = New System.Windows.Forms.CheckBox
        Me.chkPyEnding = New System.Windows.Forms.CheckBox
        Me.chkPyBeginning = New System.Windows.Forms.CheckBox
        Me.tabPa = New System.Windows.Forms.TabPage
        Me.chkPaMessage = New System.Windows.Forms.CheckBox
        Me.chkPaCoFEIN = New System.Windows.Forms.CheckBox
        Me.chkPaMemo = New System.Windows.Forms.CheckBox
        Me.chkPaDDAccount = New System.Windows.Forms.CheckBox
        Me.chkPaSSAN = New System.Windows.Forms.CheckBox
        Me.chkPaFEIN = New System.Windows.Forms.CheckBox
        Me.chkPaJob = New System.Windows.Forms.CheckBox
        Me.chkPaDepartment = New System.Windows.Forms.CheckBox
        Me.chkPaEnding = New System.Windows.Forms.CheckBox
        Me.chkPaBeginning = New System.Windows.Forms.CheckBox
        Me.tabPmt = New System.Windows.Forms.TabPage
        Me.chkPmtMessage = New System.Windows.Forms.CheckBox
        Me.chkPmtMemo = New System.Windows.Forms.CheckBox
        Me.lnk = New System.Windows.Forms.LinkLabel
        Me.chkPyWindow = New System.Windows.Forms.CheckBox
        Me.chkPyAssign = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.nupLeftRight = New System.Windows.Forms.NumericUpDown
        Me.nupUpDown = New System.Windows.Forms.NumericUpDown
        Me.lblLeftRight = New System.Windows.Forms.Label
        Me.lblUpDown = New System.Windows.Forms.Label
        Me.chkPyAssignEmail = New System.Windows.Forms.CheckBox
        Me.tbs.SuspendLayout()
        Me.tabPy.SuspendLayout()
        Me.tabPa.SuspendLayout()
        Me.tabPmt.SuspendLayout()
        CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabPy)
        Me.tbs.Controls.Add(Me.tabPa)
        Me.tbs.Controls.Add(Me.tabPmt)
        Me.tbs.Location = New System.Drawing.Point(24, 140)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(372, 304)
        Me.tbs.TabIndex = 7
        '
        'tabPy
        '
        Me.tabPy.Controls.Add(Me.chkPyMessage)
        Me.tabPy.Controls.Add(Me.chkPyCoFEIN)
        Me.tabPy.Controls.Add(Me.chkPyMemo)
        Me.tabPy.Controls.Add(Me.chkPyDDAccount)
        Me.tabPy.Controls.Add(Me.chkPyUseOrLose)
        Me.tabPy.Controls.Add(Me.chkPyCoDed)
        Me.tabPy.Controls.Add(Me.chkPyEmNumber)
        Me.tabPy.Controls.Add(Me.chkPySSAN)
        Me.tabPy.Controls.Add(Me.chkPyLeave)
        Me.tabPy.Controls.Add(Me.chkPyJob)
        Me.tabPy.Controls.Add(Me.chkPyDepartment)
        Me.tabPy.Controls.Add(Me.chkPyEnding)
        Me.tabPy.Controls.Add(Me.chkPyBeginning)
        Me.tabPy.Location = New System.Drawing.Point(4, 22)
        Me.tabPy.Name = "tabPy"
        Me.tabPy.Size = New System.Drawing.Size(364, 278)
        Me.tabPy.TabIndex = 0
        Me.tabPy.Text = "Payroll Summaries"
        '
        'chkPyMessage
        '
        Me.chkPyMessage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyMessage.Location = New System.Drawing.Point(20, 252)
        Me.chkPyMessage.Name = "chkPyMessage"
        Me.chkPyMessage.Size = New System.Drawing.Size(292, 16)
        Me.chkPyMessage.TabIndex = 12
        Me.chkPyMessage.Text = "Include the check message."
        '
        'chkPyCoFEIN
        '
        Me.chkPyCoFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyCoFEIN.Location = New System.Drawing.Point(20, 132)
        Me.chkPyCoFEIN.Name = "chkPyCoFEIN"
        Me.chkPyCoFEIN.Size = New System.Drawing.Size(292, 16)
        Me.chkPyCoFEIN.TabIndex = 6
        Me.chkPyCoFEIN.Text = "Include the company FEIN."
        '
        'chkPyMemo
        '
        Me.chkPyMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyMemo.Location = New System.Drawing.Point(20, 232)
        Me.chkPyMemo.Name = "chkPyMemo"
        Me.chkPyMemo.Size = New System.Drawing.Size(292, 16)
        Me.chkPyMemo.TabIndex = 11
        Me.chkPyMemo.Text = "Include the check memo."
        '
        'chkPyDDAccount
        '
        Me.chkPyDDAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyDDAccount.Location = New System.Drawing.Point(20, 212)
        Me.chkPyDDAccount.Name = "chkPyDDAccount"
        Me.chkPyDDAccount.Size = New System.Drawing.Size(292, 16)
        Me.chkPyDDAccount.TabIndex = 10
        Me.chkPyDDAccount.Text = "Include account number for direct deposit."
        '
        'chkPyUseOrLose
        '
        Me.chkPyUseOrLose.Enabled = False
        Me.chkPyUseOrLose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyUseOrLose.Location = New System.Drawing.Point(36, 72)
        Me.chkPyUseOrLose.Name = "chkPyUseOrLose"
        Me.chkPyUseOrLose.Size = New System.Drawing.Size(292, 16)
        Me.chkPyUseOrLose.TabIndex = 3
        Me.chkPyUseOrLose.Text = "Include a Use-or-Lose column in the leave information."
        '
        'chkPyCoDed
        '
        Me.chkPyCoDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyCoDed.Location = New System.Drawing.Point(20, 152)
        Me.chkPyCoDed.Name = "chkPyCoDed"
        Me.chkPyCoDed.Size = New System.Drawing.Size(292, 16)
        Me.chkPyCoDed.TabIndex = 7
        Me.chkPyCoDed.Text = "Include company paid deductions."
        '
        'chkPyEmNumber
        '
        Me.chkPyEmNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyEmNumber.Location = New System.Drawing.Point(20, 112)
        Me.chkPyEmNumber.Name = "chkPyEmNumber"
        Me.chkPyEmNumber.Size = New System.Drawing.Size(292, 16)
        Me.chkPyEmNumber.TabIndex = 5
        Me.chkPyEmNumber.Text = "Include the employee number."
        '
        'chkPySSAN
        '
        Me.chkPySSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPySSAN.Location = New System.Drawing.Point(20, 92)
        Me.chkPySSAN.Name = "chkPySSAN"
        Me.chkPySSAN.Size = New System.Drawing.Size(292, 16)
        Me.chkPySSAN.TabIndex = 4
        Me.chkPySSAN.Text = "Include the employee's social security number."
        '
        'chkPyLeave
        '
        Me.chkPyLeave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyLeave.Location = New System.Drawing.Point(20, 56)
        Me.chkPyLeave.Name = "chkPyLeave"
        Me.chkPyLeave.Size = New System.Drawing.Size(292, 16)
        Me.chkPyLeave.TabIndex = 2
        Me.chkPyLeave.Text = "Include leave information."
        '
        'chkPyJob
        '
        Me.chkPyJob.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyJob.Location = New System.Drawing.Point(20, 192)
        Me.chkPyJob.Name = "chkPyJob"
        Me.chkPyJob.Size = New System.Drawing.Size(292, 16)
        Me.chkPyJob.TabIndex = 9
        Me.chkPyJob.Text = "Include job costing data."
        '
        'chkPyDepartment
        '
        Me.chkPyDepartment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyDepartment.Location = New System.Drawing.Point(20, 172)
        Me.chkPyDepartment.Name = "chkPyDepartment"
        Me.chkPyDepartment.Size = New System.Drawing.Size(292, 16)
        Me.chkPyDepartment.TabIndex = 8
        Me.chkPyDepartment.Text = "Include the department."
        '
        'chkPyEnding
        '
        Me.chkPyEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyEnding.Location = New System.Drawing.Point(20, 36)
        Me.chkPyEnding.Name = "chkPyEnding"
        Me.chkPyEnding.Size = New System.Drawing.Size(292, 16)
        Me.chkPyEnding.TabIndex = 1
        Me.chkPyEnding.Text = "Include the period ending date."
        '
        'chkPyBeginning
        '
        Me.chkPyBeginning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyBeginning.Location = New System.Drawing.Point(20, 16)
        Me.chkPyBeginning.Name = "chkPyBeginning"
        Me.chkPyBeginning.Size = New System.Drawing.Size(292, 16)
        Me.chkPyBeginning.TabIndex = 0
        Me.chkPyBeginning.Text = "Include the period beginning date."
        '
        'tabPa
        '
        Me.tabPa.Controls.Add(Me.chkPaMessage)
        Me.tabPa.Controls.Add(Me.chkPaCoFEIN)
        Me.tabPa.Controls.Add(Me.chkPaMemo)
        Me.tabPa.Controls.Add(Me.chkPaDDAccount)
        Me.tabPa.Controls.Add(Me.chkPaSSAN)
        Me.tabPa.Controls.Add(Me.chkPaFEIN)
        Me.tabPa.Controls.Add(Me.chkPaJob)
        Me.tabPa.Controls.Add(Me.chkPaDepartment)
        Me.tabPa.Controls.Add(Me.chkPaEnding)
        Me.tabPa.Controls.Add(Me.chkPaBeginning)
        Me.tabPa.Location = New System.Drawing.Point(4, 22)
        Me.tabPa.Name = "tabPa"
        Me.tabPa.Size = New System.Drawing.Size(364, 278)
        Me.tabPa.TabIndex = 1
        Me.tabPa.Text = "Form 1099 Summaries"
        '
        'chkPaMessage
        '
        Me.chkPaMessage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaMessage.Location = New System.Drawing.Point(20, 196)
        Me.chkPaMessage.Name = "chkPaMessage"
        Me.chkPaMessage.Size = New System.Drawing.Size(292, 16)
        Me.chkPaMessage.TabIndex = 13
        Me.chkPaMessage.Text = "Include the check message."
        '
        'chkPaCoFEIN
        '
        Me.chkPaCoFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaCoFEIN.Location = New System.Drawing.Point(20, 96)
        Me.chkPaCoFEIN.Name = "chkPaCoFEIN"
        Me.chkPaCoFEIN.Size = New System.Drawing.Size(292, 16)
        Me.chkPaCoFEIN.TabIndex = 4
        Me.chkPaCoFEIN.Text = "Include the company FEIN."
        '
        'chkPaMemo
        '
        Me.chkPaMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaMemo.Location = New System.Drawing.Point(20, 176)
        Me.chkPaMemo.Name = "chkPaMemo"
        Me.chkPaMemo.Size = New System.Drawing.Size(292, 16)
        Me.chkPaMemo.TabIndex = 8
        Me.chkPaMemo.Text = "Include the check memo."
        '
        'chkPaDDAccount
        '
        Me.chkPaDDAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaDDAccount.Location = New System.Drawing.Point(20, 156)
        Me.chkPaDDAccount.Name = "chkPaDDAccount"
        Me.chkPaDDAccount.Size = New System.Drawing.Size(292, 16)
        Me.chkPaDDAccount.TabIndex = 7
        Me.chkPaDDAccount.Text = "Include account number for direct deposit."
        '
        'chkPaSSAN
        '
        Me.chkPaSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaSSAN.Location = New System.Drawing.Point(20, 76)
        Me.chkPaSSAN.Name = "chkPaSSAN"
        Me.chkPaSSAN.Size = New System.Drawing.Size(292, 16)
        Me.chkPaSSAN.TabIndex = 3
        Me.chkPaSSAN.Text = "Include the recipient's social security number."
        '
        'chkPaFEIN
        '
        Me.chkPaFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaFEIN.Location = New System.Drawing.Point(20, 56)
        Me.chkPaFEIN.Name = "chkPaFEIN"
        Me.chkPaFEIN.Size = New System.Drawing.Size(292, 16)
        Me.chkPaFEIN.TabIndex = 2
        Me.chkPaFEIN.Text = "Include the recipient's FEIN."
        '
        'chkPaJob
        '
        Me.chkPaJob.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaJob.Location = New System.Drawing.Point(20, 136)
        Me.chkPaJob.Name = "chkPaJob"
        Me.chkPaJob.Size = New System.Drawing.Size(292, 16)
        Me.chkPaJob.TabIndex = 6
        Me.chkPaJob.Text = "Include job costing data."
        '
        'chkPaDepartment
        '
        Me.chkPaDepartment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaDepartment.Location = New System.Drawing.Point(20, 116)
        Me.chkPaDepartment.Name = "chkPaDepartment"
        Me.chkPaDepartment.Size = New System.Drawing.Size(292, 16)
        Me.chkPaDepartment.TabIndex = 5
        Me.chkPaDepartment.Text = "Include the department."
        '
        'chkPaEnding
        '
        Me.chkPaEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaEnding.Location = New System.Drawing.Point(20, 36)
        Me.chkPaEnding.Name = "chkPaEnding"
        Me.chkPaEnding.Size = New System.Drawing.Size(292, 16)
        Me.chkPaEnding.TabIndex = 1
        Me.chkPaEnding.Text = "Include the period ending date."
        '
        'chkPaBeginning
        '
        Me.chkPaBeginning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaBeginning.Location = New System.Drawing.Point(20, 16)
        Me.chkPaBeginning.Name = "chkPaBeginning"
        Me.chkPaBeginning.Size = New System.Drawing.Size(292, 16)
        Me.chkPaBeginning.TabIndex = 0
        Me.chkPaBeginning.Text = "Include the period beginning date."
        '
        'tabPmt
        '
        Me.tabPmt.Controls.Add(Me.chkPmtMessage)
        Me.tabPmt.Controls.Add(Me.chkPmtMemo)
        Me.tabPmt.Location = New System.Drawing.Point(4, 22)
        Me.tabPmt.Name = "tabPmt"
        Me.tabPmt.Size = New System.Drawing.Size(364, 278)
        Me.tabPmt.TabIndex = 2
        Me.tabPmt.Text = "Deposit/Payment Summaries"
        '
        'chkPmtMessage
        '
        Me.chkPmtMessage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPmtMessage.Location = New System.Drawing.Point(20, 36)
        Me.chkPmtMessage.Name = "chkPmtMessage"
        Me.chkPmtMessage.Size = New System.Drawing.Size(292, 16)
        Me.chkPmtMessage.TabIndex = 14
        Me.chkPmtMessage.Text = "Include the check message."
        '
        'chkPmtMemo
        '
        Me.chkPmtMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPmtMemo.Location = New System.Drawing.Point(20, 16)
        Me.chkPmtMemo.Name = "chkPmtMemo"
        Me.chkPmtMemo.Size = New System.Drawing.Size(292, 16)
        Me.chkPmtMemo.TabIndex = 11
        Me.chkPmtMemo.Text = "Include the check memo."
        '
        'lnk
        '
        Me.lnk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnk.Location = New System.Drawing.Point(308, 452)
        Me.lnk.Name = "lnk"
        Me.lnk.Size = New System.Drawing.Size(80, 16)
        Me.lnk.TabIndex = 10
        Me.lnk.TabStop = True
        Me.lnk.Text = "Report Layout"
        '
        'chkPyWindow
        '
        Me.chkPyWindow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyWindow.Location = New System.Drawing.Point(24, 60)
        Me.chkPyWindow.Name = "chkPyWindow"
        Me.chkPyWindow.Size = New System.Drawing.Size(268, 16)
        Me.chkPyWindow.TabIndex = 2
        Me.chkPyWindow.Text = "Format for a windowed envelope."
        '
        'chkPyAssign
        '
        Me.chkPyAssign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyAssign.Location = New System.Drawing.Point(24, 20)
        Me.chkPyAssign.Name = "chkPyAssign"
        Me.chkPyAssign.Size = New System.Drawing.Size(268, 16)
        Me.chkPyAssign.TabIndex = 0
        Me.chkPyAssign.Text = "Assign a check number when a summary is printed."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(300, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(300, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(300, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'nupLeftRight
        '
        Me.nupLeftRight.Enabled = False
        Me.nupLeftRight.Location = New System.Drawing.Point(160, 104)
        Me.nupLeftRight.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nupLeftRight.Name = "nupLeftRight"
        Me.nupLeftRight.Size = New System.Drawing.Size(56, 20)
        Me.nupLeftRight.TabIndex = 6
        '
        'nupUpDown
        '
        Me.nupUpDown.Enabled = False
        Me.nupUpDown.Location = New System.Drawing.Point(160, 80)
        Me.nupUpDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nupUpDown.Name = "nupUpDown"
        Me.nupUpDown.Size = New System.Drawing.Size(56, 20)
        Me.nupUpDown.TabIndex = 4
        '
        'lblLeftRight
        '
        Me.lblLeftRight.Enabled = False
        Me.lblLeftRight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLeftRight.Location = New System.Drawing.Point(44, 108)
        Me.lblLeftRight.Name = "lblLeftRight"
        Me.lblLeftRight.Size = New System.Drawing.Size(112, 16)
        Me.lblLeftRight.TabIndex = 5
        Me.lblLeftRight.Text = "Left/Right Offset:"
        '
        'lblUpDown
        '
        Me.lblUpDown.Enabled = False
        Me.lblUpDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUpDown.Location = New System.Drawing.Point(44, 84)
        Me.lblUpDown.Name = "lblUpDown"
        Me.lblUpDown.Size = New System.Drawing.Size(112, 16)
        Me.lblUpDown.TabIndex = 3
        Me.lblUpDown.Text = "Up/Down Offset:"
        '
        'chkPyAssignEmail
        '
        Me.chkPyAssignEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyAssignEmail.Location = New System.Drawing.Point(24, 40)
        Me.chkPyAssignEmail.Name = "chkPyAssignEmail"
        Me.chkPyAssignEmail.Size = New System.Drawing.Size(268, 16)
        Me.chkPyAssignEmail.TabIndex = 1
        Me.chkPyAssignEmail.Text = "Assign a check number when a summary is emailed."
        '
        'frmCkOptionsSummaries
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(418, 476)
        Me.Controls.Add(Me.chkPyAssignEmail)
        Me.Controls.Add(Me.nupLeftRight)
        Me.Controls.Add(Me.nupUpDown)
        Me.Controls.Add(Me.lblLeftRight)
        Me.Controls.Add(Me.lblUpDown)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.chkPyAssign)
        Me.Controls.Add(Me.chkPyWindow)
        Me.Controls.Add(Me.lnk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkOptionsSummaries"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Plain-Paper Summary Options"
        Me.tbs.ResumeLayout(False)
        Me.tabPy.ResumeLayout(False)
        Me.tabPa.ResumeLayout(False)
        Me.tabPmt.ResumeLayout(False)
        CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
