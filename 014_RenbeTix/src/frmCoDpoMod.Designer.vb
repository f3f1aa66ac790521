<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoDpoMod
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
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lblTitle = New System.Windows.Forms.Label
    Me.txtTitle = New System.Windows.Forms.TextBox
    Me.lblPayFrom = New System.Windows.Forms.Label
    Me.cboPayFrom = New System.Windows.Forms.ComboBox
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnAdvanced = New System.Windows.Forms.Button
    Me.txtPayee = New System.Windows.Forms.TextBox
    Me.lblPayee = New System.Windows.Forms.Label
    Me.txtAddress1 = New System.Windows.Forms.TextBox
    Me.lblAddress1 = New System.Windows.Forms.Label
    Me.txtAddress2 = New System.Windows.Forms.TextBox
    Me.lblAddress2 = New System.Windows.Forms.Label
    Me.txtCity = New System.Windows.Forms.TextBox
    Me.lblCity = New System.Windows.Forms.Label
    Me.lblState = New System.Windows.Forms.Label
    Me.usrState = New RenbeTix.Controls.StatePicker
    Me.txtPostalCode = New System.Windows.Forms.TextBox
    Me.lblPostalCode = New System.Windows.Forms.Label
    Me.btnAdd = New System.Windows.Forms.Button
    Me.btnMod = New System.Windows.Forms.Button
    Me.btnDel = New System.Windows.Forms.Button
    Me.grpTechSupport = New System.Windows.Forms.GroupBox
    Me.txtSAnchor = New System.Windows.Forms.TextBox
    Me.lblSAnchor = New System.Windows.Forms.Label
    Me.txtTaxState = New System.Windows.Forms.TextBox
    Me.lblTaxState = New System.Windows.Forms.Label
    Me.txtMode = New System.Windows.Forms.TextBox
    Me.lblMode = New System.Windows.Forms.Label
    Me.txtTaxDed = New System.Windows.Forms.TextBox
    Me.lblTaxDed = New System.Windows.Forms.Label
    Me.txtAnchor = New System.Windows.Forms.TextBox
    Me.lblAnchor = New System.Windows.Forms.Label
    Me.txtRec = New System.Windows.Forms.TextBox
    Me.lblRec = New System.Windows.Forms.Label
    Me.txtStatus = New System.Windows.Forms.TextBox
    Me.lblStatus = New System.Windows.Forms.Label
    Me.txtId = New System.Windows.Forms.TextBox
    Me.lblId = New System.Windows.Forms.Label
    Me.tbs = New System.Windows.Forms.TabControl
    Me.tabAddress = New System.Windows.Forms.TabPage
    Me.tabCheck = New System.Windows.Forms.TabPage
    Me.grpMsg = New System.Windows.Forms.GroupBox
    Me.btnMsgBrowse = New System.Windows.Forms.Button
    Me.lblMsgFile = New System.Windows.Forms.Label
    Me.txtMsgFile = New System.Windows.Forms.TextBox
    Me.rdoMsgFile = New System.Windows.Forms.RadioButton
    Me.rdoMsgText = New System.Windows.Forms.RadioButton
    Me.btnMsg = New System.Windows.Forms.Button
    Me.rdoMsgBlank = New System.Windows.Forms.RadioButton
    Me.grpMemo = New System.Windows.Forms.GroupBox
    Me.cboWH = New System.Windows.Forms.ComboBox
    Me.optStateWH = New System.Windows.Forms.RadioButton
    Me.cboUI = New System.Windows.Forms.ComboBox
    Me.optStateUI = New System.Windows.Forms.RadioButton
    Me.txtMemo = New System.Windows.Forms.TextBox
    Me.optNone = New System.Windows.Forms.RadioButton
    Me.optEIN = New System.Windows.Forms.RadioButton
    Me.optPrintText = New System.Windows.Forms.RadioButton
    Me.tabLineItems = New System.Windows.Forms.TabPage
    Me.rptDown = New RenbeTix.Controls.RepeatButton
    Me.rptUp = New RenbeTix.Controls.RepeatButton
    Me.lsv = New System.Windows.Forms.ListView
    Me.colTitle = New System.Windows.Forms.ColumnHeader
    Me.tabDD = New System.Windows.Forms.TabPage
    Me.cboBankACH = New System.Windows.Forms.ComboBox
    Me.txtAddenda = New System.Windows.Forms.TextBox
    Me.lblAddenda = New System.Windows.Forms.Label
    Me.chkAddenda = New System.Windows.Forms.CheckBox
    Me.txtIdNumber = New System.Windows.Forms.TextBox
    Me.lblIdNumber = New System.Windows.Forms.Label
    Me.cboTransactionCode = New System.Windows.Forms.ComboBox
    Me.txtAccount = New System.Windows.Forms.TextBox
    Me.chkInclude = New System.Windows.Forms.CheckBox
    Me.lblTransactionCode = New System.Windows.Forms.Label
    Me.lblAccount = New System.Windows.Forms.Label
    Me.lblBankACH = New System.Windows.Forms.Label
    Me.grpTechSupport.SuspendLayout()
    Me.tbs.SuspendLayout()
    Me.tabAddress.SuspendLayout()
    Me.tabCheck.SuspendLayout()
    Me.grpMsg.SuspendLayout()
    Me.grpMemo.SuspendLayout()
    Me.tabLineItems.SuspendLayout()
    Me.tabDD.SuspendLayout()
    Me.SuspendLayout()
    '
    'lblTitle
    '
    Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTitle.Location = New System.Drawing.Point(20, 24)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(72, 16)
    Me.lblTitle.TabIndex = 0
    Me.lblTitle.Text = "Title:"
    '
    'txtTitle
    '
    Me.txtTitle.Location = New System.Drawing.Point(96, 20)
    Me.txtTitle.MaxLength = 30
    Me.txtTitle.Name = "txtTitle"
    Me.txtTitle.Size = New System.Drawing.Size(268, 20)
    Me.txtTitle.TabIndex = 1
    Me.txtTitle.Text = ""
    '
    'lblPayFrom
    '
    Me.lblPayFrom.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPayFrom.Location = New System.Drawing.Point(20, 56)
    Me.lblPayFrom.Name = "lblPayFrom"
    Me.lblPayFrom.Size = New System.Drawing.Size(72, 16)
    Me.lblPayFrom.TabIndex = 0
    Me.lblPayFrom.Text = "Pay from:"
    '
    'cboPayFrom
    '
    Me.cboPayFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPayFrom.Location = New System.Drawing.Point(96, 52)
    Me.cboPayFrom.Name = "cboPayFrom"
    Me.cboPayFrom.Size = New System.Drawing.Size(268, 21)
    Me.cboPayFrom.TabIndex = 1
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(392, 84)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 5
    Me.btnHelp.Text = "Help"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(392, 52)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 4
    Me.btnCancel.Text = "Cancel"
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(392, 20)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 3
    Me.btnOK.Text = "OK"
    '
    'btnAdvanced
    '
    Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnAdvanced.Location = New System.Drawing.Point(344, 232)
    Me.btnAdvanced.Name = "btnAdvanced"
    Me.btnAdvanced.Size = New System.Drawing.Size(96, 24)
    Me.btnAdvanced.TabIndex = 12
    Me.btnAdvanced.Text = "Advanced..."
    '
    'txtPayee
    '
    Me.txtPayee.Location = New System.Drawing.Point(100, 20)
    Me.txtPayee.MaxLength = 30
    Me.txtPayee.Name = "txtPayee"
    Me.txtPayee.Size = New System.Drawing.Size(196, 20)
    Me.txtPayee.TabIndex = 1
    Me.txtPayee.Text = ""
    '
    'lblPayee
    '
    Me.lblPayee.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPayee.Location = New System.Drawing.Point(16, 24)
    Me.lblPayee.Name = "lblPayee"
    Me.lblPayee.Size = New System.Drawing.Size(76, 16)
    Me.lblPayee.TabIndex = 0
    Me.lblPayee.Text = "Pay to:"
    '
    'txtAddress1
    '
    Me.txtAddress1.Location = New System.Drawing.Point(100, 48)
    Me.txtAddress1.MaxLength = 30
    Me.txtAddress1.Name = "txtAddress1"
    Me.txtAddress1.Size = New System.Drawing.Size(196, 20)
    Me.txtAddress1.TabIndex = 3
    Me.txtAddress1.Text = ""
    '
    'lblAddress1
    '
    Me.lblAddress1.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblAddress1.Location = New System.Drawing.Point(16, 52)
    Me.lblAddress1.Name = "lblAddress1"
    Me.lblAddress1.Size = New System.Drawing.Size(76, 16)
    Me.lblAddress1.TabIndex = 2
    Me.lblAddress1.Text = "Address:"
    '
    'txtAddress2
    '
    Me.txtAddress2.Location = New System.Drawing.Point(100, 76)
    Me.txtAddress2.MaxLength = 30
    Me.txtAddress2.Name = "txtAddress2"
    Me.txtAddress2.Size = New System.Drawing.Size(196, 20)
    Me.txtAddress2.TabIndex = 5
    Me.txtAddress2.Text = ""
    '
    'lblAddress2
    '
    Me.lblAddress2.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblAddress2.Location = New System.Drawing.Point(16, 80)
    Me.lblAddress2.Name = "lblAddress2"
    Me.lblAddress2.Size = New System.Drawing.Size(76, 16)
    Me.lblAddress2.TabIndex = 4
    Me.lblAddress2.Text = "Address:"
    '
    'txtCity
    '
    Me.txtCity.Location = New System.Drawing.Point(100, 104)
    Me.txtCity.MaxLength = 30
    Me.txtCity.Name = "txtCity"
    Me.txtCity.Size = New System.Drawing.Size(124, 20)
    Me.txtCity.TabIndex = 7
    Me.txtCity.Text = ""
    '
    'lblCity
    '
    Me.lblCity.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCity.Location = New System.Drawing.Point(16, 108)
    Me.lblCity.Name = "lblCity"
    Me.lblCity.Size = New System.Drawing.Size(76, 16)
    Me.lblCity.TabIndex = 6
    Me.lblCity.Text = "City:"
    '
    'lblState
    '
    Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblState.Location = New System.Drawing.Point(16, 136)
    Me.lblState.Name = "lblState"
    Me.lblState.Size = New System.Drawing.Size(84, 16)
    Me.lblState.TabIndex = 8
    Me.lblState.Text = "State/Province:"
    '
    'usrState
    '
    Me.usrState.Location = New System.Drawing.Point(100, 132)
    Me.usrState.Name = "usrState"
    Me.usrState.Size = New System.Drawing.Size(56, 24)
    Me.usrState.Style = RenbeTix.Support.cEnumB.StateSet.Payroll
    Me.usrState.TabIndex = 9
    '
    'txtPostalCode
    '
    Me.txtPostalCode.Location = New System.Drawing.Point(100, 160)
    Me.txtPostalCode.MaxLength = 30
    Me.txtPostalCode.Name = "txtPostalCode"
    Me.txtPostalCode.Size = New System.Drawing.Size(124, 20)
    Me.txtPostalCode.TabIndex = 11
    Me.txtPostalCode.Text = ""
    '
    'lblPostalCode
    '
    Me.lblPostalCode.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPostalCode.Location = New System.Drawing.Point(16, 164)
    Me.lblPostalCode.Name = "lblPostalCode"
    Me.lblPostalCode.Size = New System.Drawing.Size(76, 16)
    Me.lblPostalCode.TabIndex = 10
    Me.lblPostalCode.Text = "Postal Code:"
    '
    'btnAdd
    '
    Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnAdd.Location = New System.Drawing.Point(56, 208)
    Me.btnAdd.Name = "btnAdd"
    Me.btnAdd.Size = New System.Drawing.Size(96, 24)
    Me.btnAdd.TabIndex = 1
    Me.btnAdd.Text = "Add..."
    '
    'btnMod
    '
    Me.btnMod.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnMod.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnMod.Location = New System.Drawing.Point(160, 208)
    Me.btnMod.Name = "btnMod"
    Me.btnMod.Size = New System.Drawing.Size(96, 24)
    Me.btnMod.TabIndex = 2
    Me.btnMod.Text = "Modify..."
    '
    'btnDel
    '
    Me.btnDel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnDel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnDel.Location = New System.Drawing.Point(264, 208)
    Me.btnDel.Name = "btnDel"
    Me.btnDel.Size = New System.Drawing.Size(96, 24)
    Me.btnDel.TabIndex = 3
    Me.btnDel.Text = "Delete"
    '
    'grpTechSupport
    '
    Me.grpTechSupport.Controls.Add(Me.txtSAnchor)
    Me.grpTechSupport.Controls.Add(Me.lblSAnchor)
    Me.grpTechSupport.Controls.Add(Me.txtTaxState)
    Me.grpTechSupport.Controls.Add(Me.lblTaxState)
    Me.grpTechSupport.Controls.Add(Me.txtMode)
    Me.grpTechSupport.Controls.Add(Me.lblMode)
    Me.grpTechSupport.Controls.Add(Me.txtTaxDed)
    Me.grpTechSupport.Controls.Add(Me.lblTaxDed)
    Me.grpTechSupport.Controls.Add(Me.txtAnchor)
    Me.grpTechSupport.Controls.Add(Me.lblAnchor)
    Me.grpTechSupport.Controls.Add(Me.txtRec)
    Me.grpTechSupport.Controls.Add(Me.lblRec)
    Me.grpTechSupport.Controls.Add(Me.txtStatus)
    Me.grpTechSupport.Controls.Add(Me.lblStatus)
    Me.grpTechSupport.Controls.Add(Me.txtId)
    Me.grpTechSupport.Controls.Add(Me.lblId)
    Me.grpTechSupport.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpTechSupport.ForeColor = System.Drawing.Color.Red
    Me.grpTechSupport.Location = New System.Drawing.Point(508, 124)
    Me.grpTechSupport.Name = "grpTechSupport"
    Me.grpTechSupport.Size = New System.Drawing.Size(108, 240)
    Me.grpTechSupport.TabIndex = 20
    Me.grpTechSupport.TabStop = False
    Me.grpTechSupport.Text = "Tech Support"
    '
    'txtSAnchor
    '
    Me.txtSAnchor.BackColor = System.Drawing.SystemColors.Window
    Me.txtSAnchor.Location = New System.Drawing.Point(56, 140)
    Me.txtSAnchor.Name = "txtSAnchor"
    Me.txtSAnchor.Size = New System.Drawing.Size(32, 20)
    Me.txtSAnchor.TabIndex = 43
    Me.txtSAnchor.Text = ""
    '
    'lblSAnchor
    '
    Me.lblSAnchor.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblSAnchor.Location = New System.Drawing.Point(12, 144)
    Me.lblSAnchor.Name = "lblSAnchor"
    Me.lblSAnchor.Size = New System.Drawing.Size(40, 16)
    Me.lblSAnchor.TabIndex = 42
    Me.lblSAnchor.Text = "Sec:"
    '
    'txtTaxState
    '
    Me.txtTaxState.BackColor = System.Drawing.SystemColors.Window
    Me.txtTaxState.Location = New System.Drawing.Point(56, 116)
    Me.txtTaxState.Name = "txtTaxState"
    Me.txtTaxState.Size = New System.Drawing.Size(32, 20)
    Me.txtTaxState.TabIndex = 41
    Me.txtTaxState.Text = ""
    '
    'lblTaxState
    '
    Me.lblTaxState.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblTaxState.Location = New System.Drawing.Point(12, 120)
    Me.lblTaxState.Name = "lblTaxState"
    Me.lblTaxState.Size = New System.Drawing.Size(40, 16)
    Me.lblTaxState.TabIndex = 40
    Me.lblTaxState.Text = "State:"
    '
    'txtMode
    '
    Me.txtMode.BackColor = System.Drawing.SystemColors.Window
    Me.txtMode.Location = New System.Drawing.Point(56, 164)
    Me.txtMode.Name = "txtMode"
    Me.txtMode.Size = New System.Drawing.Size(32, 20)
    Me.txtMode.TabIndex = 39
    Me.txtMode.Text = ""
    '
    'lblMode
    '
    Me.lblMode.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblMode.Location = New System.Drawing.Point(12, 168)
    Me.lblMode.Name = "lblMode"
    Me.lblMode.Size = New System.Drawing.Size(40, 16)
    Me.lblMode.TabIndex = 38
    Me.lblMode.Text = "Mode:"
    '
    'txtTaxDed
    '
    Me.txtTaxDed.BackColor = System.Drawing.SystemColors.Window
    Me.txtTaxDed.Location = New System.Drawing.Point(56, 92)
    Me.txtTaxDed.Name = "txtTaxDed"
    Me.txtTaxDed.Size = New System.Drawing.Size(32, 20)
    Me.txtTaxDed.TabIndex = 37
    Me.txtTaxDed.Text = ""
    '
    'lblTaxDed
    '
    Me.lblTaxDed.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblTaxDed.Location = New System.Drawing.Point(12, 96)
    Me.lblTaxDed.Name = "lblTaxDed"
    Me.lblTaxDed.Size = New System.Drawing.Size(40, 16)
    Me.lblTaxDed.TabIndex = 36
    Me.lblTaxDed.Text = "T/D:"
    '
    'txtAnchor
    '
    Me.txtAnchor.BackColor = System.Drawing.SystemColors.Window
    Me.txtAnchor.Location = New System.Drawing.Point(56, 68)
    Me.txtAnchor.Name = "txtAnchor"
    Me.txtAnchor.Size = New System.Drawing.Size(32, 20)
    Me.txtAnchor.TabIndex = 35
    Me.txtAnchor.Text = ""
    '
    'lblAnchor
    '
    Me.lblAnchor.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAnchor.Location = New System.Drawing.Point(12, 72)
    Me.lblAnchor.Name = "lblAnchor"
    Me.lblAnchor.Size = New System.Drawing.Size(40, 16)
    Me.lblAnchor.TabIndex = 34
    Me.lblAnchor.Text = "Anchor:"
    '
    'txtRec
    '
    Me.txtRec.BackColor = System.Drawing.SystemColors.Window
    Me.txtRec.Location = New System.Drawing.Point(56, 188)
    Me.txtRec.Name = "txtRec"
    Me.txtRec.Size = New System.Drawing.Size(32, 20)
    Me.txtRec.TabIndex = 33
    Me.txtRec.Text = ""
    '
    'lblRec
    '
    Me.lblRec.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblRec.Location = New System.Drawing.Point(12, 192)
    Me.lblRec.Name = "lblRec"
    Me.lblRec.Size = New System.Drawing.Size(40, 16)
    Me.lblRec.TabIndex = 32
    Me.lblRec.Text = "Rec:"
    '
    'txtStatus
    '
    Me.txtStatus.BackColor = System.Drawing.SystemColors.Window
    Me.txtStatus.Location = New System.Drawing.Point(56, 44)
    Me.txtStatus.Name = "txtStatus"
    Me.txtStatus.Size = New System.Drawing.Size(32, 20)
    Me.txtStatus.TabIndex = 31
    Me.txtStatus.Text = ""
    '
    'lblStatus
    '
    Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblStatus.Location = New System.Drawing.Point(12, 48)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(40, 16)
    Me.lblStatus.TabIndex = 30
    Me.lblStatus.Text = "Status:"
    '
    'txtId
    '
    Me.txtId.BackColor = System.Drawing.SystemColors.Control
    Me.txtId.Location = New System.Drawing.Point(56, 20)
    Me.txtId.Name = "txtId"
    Me.txtId.ReadOnly = True
    Me.txtId.Size = New System.Drawing.Size(32, 20)
    Me.txtId.TabIndex = 29
    Me.txtId.Text = ""
    '
    'lblId
    '
    Me.lblId.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblId.Location = New System.Drawing.Point(12, 24)
    Me.lblId.Name = "lblId"
    Me.lblId.Size = New System.Drawing.Size(36, 16)
    Me.lblId.TabIndex = 28
    Me.lblId.Text = "Id:"
    '
    'tbs
    '
    Me.tbs.Controls.Add(Me.tabAddress)
    Me.tbs.Controls.Add(Me.tabCheck)
    Me.tbs.Controls.Add(Me.tabLineItems)
    Me.tbs.Controls.Add(Me.tabDD)
    Me.tbs.Location = New System.Drawing.Point(20, 100)
    Me.tbs.Name = "tbs"
    Me.tbs.SelectedIndex = 0
    Me.tbs.Size = New System.Drawing.Size(468, 300)
    Me.tbs.TabIndex = 2
    '
    'tabAddress
    '
    Me.tabAddress.Controls.Add(Me.txtAddress2)
    Me.tabAddress.Controls.Add(Me.usrState)
    Me.tabAddress.Controls.Add(Me.lblPostalCode)
    Me.tabAddress.Controls.Add(Me.lblCity)
    Me.tabAddress.Controls.Add(Me.lblPayee)
    Me.tabAddress.Controls.Add(Me.txtPostalCode)
    Me.tabAddress.Controls.Add(Me.txtPayee)
    Me.tabAddress.Controls.Add(Me.lblAddress1)
    Me.tabAddress.Controls.Add(Me.txtCity)
    Me.tabAddress.Controls.Add(Me.lblAddress2)
    Me.tabAddress.Controls.Add(Me.txtAddress1)
    Me.tabAddress.Controls.Add(Me.lblState)
    Me.tabAddress.Controls.Add(Me.btnAdvanced)
    Me.tabAddress.Location = New System.Drawing.Point(4, 22)
    Me.tabAddress.Name = "tabAddress"
    Me.tabAddress.Size = New System.Drawing.Size(460, 274)
    Me.tabAddress.TabIndex = 0
    Me.tabAddress.Text = "Address"
    '
    'tabCheck
    '
    Me.tabCheck.Controls.Add(Me.grpMsg)
    Me.tabCheck.Controls.Add(Me.grpMemo)
    Me.tabCheck.Location = New System.Drawing.Point(4, 22)
    Me.tabCheck.Name = "tabCheck"
    Me.tabCheck.Size = New System.Drawing.Size(460, 274)
    Me.tabCheck.TabIndex = 1
    Me.tabCheck.Text = "Check Options"
    '
    'grpMsg
    '
    Me.grpMsg.Controls.Add(Me.btnMsgBrowse)
    Me.grpMsg.Controls.Add(Me.lblMsgFile)
    Me.grpMsg.Controls.Add(Me.txtMsgFile)
    Me.grpMsg.Controls.Add(Me.rdoMsgFile)
    Me.grpMsg.Controls.Add(Me.rdoMsgText)
    Me.grpMsg.Controls.Add(Me.btnMsg)
    Me.grpMsg.Controls.Add(Me.rdoMsgBlank)
    Me.grpMsg.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpMsg.Location = New System.Drawing.Point(16, 148)
    Me.grpMsg.Name = "grpMsg"
    Me.grpMsg.Size = New System.Drawing.Size(424, 112)
    Me.grpMsg.TabIndex = 4
    Me.grpMsg.TabStop = False
    Me.grpMsg.Text = "Check Stub Message Block"
    '
    'btnMsgBrowse
    '
    Me.btnMsgBrowse.Enabled = False
    Me.btnMsgBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnMsgBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMsgBrowse.Location = New System.Drawing.Point(356, 80)
    Me.btnMsgBrowse.Name = "btnMsgBrowse"
    Me.btnMsgBrowse.Size = New System.Drawing.Size(23, 21)
    Me.btnMsgBrowse.TabIndex = 11
    Me.btnMsgBrowse.TabStop = False
    Me.btnMsgBrowse.Text = "..."
    '
    'lblMsgFile
    '
    Me.lblMsgFile.Enabled = False
    Me.lblMsgFile.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblMsgFile.Location = New System.Drawing.Point(28, 84)
    Me.lblMsgFile.Name = "lblMsgFile"
    Me.lblMsgFile.Size = New System.Drawing.Size(28, 16)
    Me.lblMsgFile.TabIndex = 9
    Me.lblMsgFile.Text = "File:"
    '
    'txtMsgFile
    '
    Me.txtMsgFile.Enabled = False
    Me.txtMsgFile.Location = New System.Drawing.Point(60, 80)
    Me.txtMsgFile.Name = "txtMsgFile"
    Me.txtMsgFile.Size = New System.Drawing.Size(292, 20)
    Me.txtMsgFile.TabIndex = 10
    Me.txtMsgFile.Text = ""
    '
    'rdoMsgFile
    '
    Me.rdoMsgFile.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoMsgFile.Location = New System.Drawing.Point(12, 60)
    Me.rdoMsgFile.Name = "rdoMsgFile"
    Me.rdoMsgFile.Size = New System.Drawing.Size(264, 16)
    Me.rdoMsgFile.TabIndex = 8
    Me.rdoMsgFile.Text = "Include text from a file in the message block:"
    '
    'rdoMsgText
    '
    Me.rdoMsgText.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoMsgText.Location = New System.Drawing.Point(12, 40)
    Me.rdoMsgText.Name = "rdoMsgText"
    Me.rdoMsgText.Size = New System.Drawing.Size(204, 16)
    Me.rdoMsgText.TabIndex = 3
    Me.rdoMsgText.Text = "Include text in the message block:"
    '
    'btnMsg
    '
    Me.btnMsg.Enabled = False
    Me.btnMsg.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnMsg.Location = New System.Drawing.Point(284, 32)
    Me.btnMsg.Name = "btnMsg"
    Me.btnMsg.Size = New System.Drawing.Size(96, 24)
    Me.btnMsg.TabIndex = 4
    Me.btnMsg.Text = "Enter Text..."
    '
    'rdoMsgBlank
    '
    Me.rdoMsgBlank.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoMsgBlank.Location = New System.Drawing.Point(12, 20)
    Me.rdoMsgBlank.Name = "rdoMsgBlank"
    Me.rdoMsgBlank.Size = New System.Drawing.Size(204, 16)
    Me.rdoMsgBlank.TabIndex = 0
    Me.rdoMsgBlank.Text = "Leave the message block blank."
    '
    'grpMemo
    '
    Me.grpMemo.Controls.Add(Me.cboWH)
    Me.grpMemo.Controls.Add(Me.optStateWH)
    Me.grpMemo.Controls.Add(Me.cboUI)
    Me.grpMemo.Controls.Add(Me.optStateUI)
    Me.grpMemo.Controls.Add(Me.txtMemo)
    Me.grpMemo.Controls.Add(Me.optNone)
    Me.grpMemo.Controls.Add(Me.optEIN)
    Me.grpMemo.Controls.Add(Me.optPrintText)
    Me.grpMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpMemo.Location = New System.Drawing.Point(16, 12)
    Me.grpMemo.Name = "grpMemo"
    Me.grpMemo.Size = New System.Drawing.Size(424, 128)
    Me.grpMemo.TabIndex = 3
    Me.grpMemo.TabStop = False
    Me.grpMemo.Text = "Check Memo"
    '
    'cboWH
    '
    Me.cboWH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboWH.Location = New System.Drawing.Point(328, 96)
    Me.cboWH.Name = "cboWH"
    Me.cboWH.Size = New System.Drawing.Size(52, 21)
    Me.cboWH.TabIndex = 7
    '
    'optStateWH
    '
    Me.optStateWH.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.optStateWH.Location = New System.Drawing.Point(12, 100)
    Me.optStateWH.Name = "optStateWH"
    Me.optStateWH.Size = New System.Drawing.Size(308, 16)
    Me.optStateWH.TabIndex = 6
    Me.optStateWH.Text = "Print state income tax account number in memo field:"
    '
    'cboUI
    '
    Me.cboUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboUI.DropDownWidth = 52
    Me.cboUI.Location = New System.Drawing.Point(328, 76)
    Me.cboUI.Name = "cboUI"
    Me.cboUI.Size = New System.Drawing.Size(52, 21)
    Me.cboUI.TabIndex = 5
    '
    'optStateUI
    '
    Me.optStateUI.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.optStateUI.Location = New System.Drawing.Point(12, 80)
    Me.optStateUI.Name = "optStateUI"
    Me.optStateUI.Size = New System.Drawing.Size(308, 16)
    Me.optStateUI.TabIndex = 4
    Me.optStateUI.Text = "Print state UI account number in memo field:"
    '
    'txtMemo
    '
    Me.txtMemo.Location = New System.Drawing.Point(244, 36)
    Me.txtMemo.MaxLength = 30
    Me.txtMemo.Name = "txtMemo"
    Me.txtMemo.Size = New System.Drawing.Size(136, 20)
    Me.txtMemo.TabIndex = 2
    Me.txtMemo.Text = ""
    '
    'optNone
    '
    Me.optNone.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.optNone.Location = New System.Drawing.Point(12, 20)
    Me.optNone.Name = "optNone"
    Me.optNone.Size = New System.Drawing.Size(228, 16)
    Me.optNone.TabIndex = 0
    Me.optNone.Text = "Leave memo field blank."
    '
    'optEIN
    '
    Me.optEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.optEIN.Location = New System.Drawing.Point(12, 60)
    Me.optEIN.Name = "optEIN"
    Me.optEIN.Size = New System.Drawing.Size(308, 16)
    Me.optEIN.TabIndex = 3
    Me.optEIN.Text = "Print the federal EIN in the check's memo field:"
    '
    'optPrintText
    '
    Me.optPrintText.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.optPrintText.Location = New System.Drawing.Point(12, 40)
    Me.optPrintText.Name = "optPrintText"
    Me.optPrintText.Size = New System.Drawing.Size(228, 16)
    Me.optPrintText.TabIndex = 1
    Me.optPrintText.Text = "Print text in the check's memo field:"
    '
    'tabLineItems
    '
    Me.tabLineItems.Controls.Add(Me.rptDown)
    Me.tabLineItems.Controls.Add(Me.rptUp)
    Me.tabLineItems.Controls.Add(Me.lsv)
    Me.tabLineItems.Controls.Add(Me.btnDel)
    Me.tabLineItems.Controls.Add(Me.btnMod)
    Me.tabLineItems.Controls.Add(Me.btnAdd)
    Me.tabLineItems.Location = New System.Drawing.Point(4, 22)
    Me.tabLineItems.Name = "tabLineItems"
    Me.tabLineItems.Size = New System.Drawing.Size(460, 274)
    Me.tabLineItems.TabIndex = 2
    Me.tabLineItems.Text = "Line Items"
    '
    'rptDown
    '
    Me.rptDown.Location = New System.Drawing.Point(380, 116)
    Me.rptDown.Name = "rptDown"
    Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Down
    Me.rptDown.Size = New System.Drawing.Size(20, 20)
    Me.rptDown.TabIndex = 21
    Me.rptDown.TabStop = False
    '
    'rptUp
    '
    Me.rptUp.Location = New System.Drawing.Point(380, 84)
    Me.rptUp.Name = "rptUp"
    Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Up
    Me.rptUp.Size = New System.Drawing.Size(20, 20)
    Me.rptUp.TabIndex = 20
    Me.rptUp.TabStop = False
    '
    'lsv
    '
    Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTitle})
    Me.lsv.FullRowSelect = True
    Me.lsv.HideSelection = False
    Me.lsv.Location = New System.Drawing.Point(56, 32)
    Me.lsv.Name = "lsv"
    Me.lsv.Size = New System.Drawing.Size(304, 172)
    Me.lsv.TabIndex = 0
    Me.lsv.View = System.Windows.Forms.View.Details
    '
    'colTitle
    '
    Me.colTitle.Text = "Line Item"
    Me.colTitle.Width = 300
    '
    'tabDD
    '
    Me.tabDD.Controls.Add(Me.cboBankACH)
    Me.tabDD.Controls.Add(Me.txtAddenda)
    Me.tabDD.Controls.Add(Me.lblAddenda)
    Me.tabDD.Controls.Add(Me.chkAddenda)
    Me.tabDD.Controls.Add(Me.txtIdNumber)
    Me.tabDD.Controls.Add(Me.lblIdNumber)
    Me.tabDD.Controls.Add(Me.cboTransactionCode)
    Me.tabDD.Controls.Add(Me.txtAccount)
    Me.tabDD.Controls.Add(Me.chkInclude)
    Me.tabDD.Controls.Add(Me.lblTransactionCode)
    Me.tabDD.Controls.Add(Me.lblAccount)
    Me.tabDD.Controls.Add(Me.lblBankACH)
    Me.tabDD.Location = New System.Drawing.Point(4, 22)
    Me.tabDD.Name = "tabDD"
    Me.tabDD.Size = New System.Drawing.Size(460, 274)
    Me.tabDD.TabIndex = 3
    Me.tabDD.Text = "Direct Deposit"
    '
    'cboBankACH
    '
    Me.cboBankACH.Enabled = False
    Me.cboBankACH.Location = New System.Drawing.Point(124, 56)
    Me.cboBankACH.MaxDropDownItems = 25
    Me.cboBankACH.MaxLength = 9
    Me.cboBankACH.Name = "cboBankACH"
    Me.cboBankACH.Size = New System.Drawing.Size(100, 21)
    Me.cboBankACH.TabIndex = 2
    '
    'txtAddenda
    '
    Me.txtAddenda.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
    Me.txtAddenda.Enabled = False
    Me.txtAddenda.Location = New System.Drawing.Point(124, 196)
    Me.txtAddenda.MaxLength = 80
    Me.txtAddenda.Name = "txtAddenda"
    Me.txtAddenda.Size = New System.Drawing.Size(300, 20)
    Me.txtAddenda.TabIndex = 11
    Me.txtAddenda.Text = ""
    '
    'lblAddenda
    '
    Me.lblAddenda.Enabled = False
    Me.lblAddenda.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblAddenda.Location = New System.Drawing.Point(36, 200)
    Me.lblAddenda.Name = "lblAddenda"
    Me.lblAddenda.Size = New System.Drawing.Size(84, 16)
    Me.lblAddenda.TabIndex = 10
    Me.lblAddenda.Text = "Related Info:"
    '
    'chkAddenda
    '
    Me.chkAddenda.Enabled = False
    Me.chkAddenda.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkAddenda.Location = New System.Drawing.Point(20, 172)
    Me.chkAddenda.Name = "chkAddenda"
    Me.chkAddenda.Size = New System.Drawing.Size(308, 16)
    Me.chkAddenda.TabIndex = 9
    Me.chkAddenda.Text = "Include payment related information."
    '
    'txtIdNumber
    '
    Me.txtIdNumber.Enabled = False
    Me.txtIdNumber.Location = New System.Drawing.Point(124, 140)
    Me.txtIdNumber.MaxLength = 15
    Me.txtIdNumber.Name = "txtIdNumber"
    Me.txtIdNumber.Size = New System.Drawing.Size(160, 20)
    Me.txtIdNumber.TabIndex = 8
    Me.txtIdNumber.Text = ""
    '
    'lblIdNumber
    '
    Me.lblIdNumber.Enabled = False
    Me.lblIdNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblIdNumber.Location = New System.Drawing.Point(20, 144)
    Me.lblIdNumber.Name = "lblIdNumber"
    Me.lblIdNumber.Size = New System.Drawing.Size(100, 16)
    Me.lblIdNumber.TabIndex = 7
    Me.lblIdNumber.Text = "Identification No:"
    '
    'cboTransactionCode
    '
    Me.cboTransactionCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboTransactionCode.Enabled = False
    Me.cboTransactionCode.Location = New System.Drawing.Point(124, 112)
    Me.cboTransactionCode.Name = "cboTransactionCode"
    Me.cboTransactionCode.Size = New System.Drawing.Size(216, 21)
    Me.cboTransactionCode.TabIndex = 6
    '
    'txtAccount
    '
    Me.txtAccount.Enabled = False
    Me.txtAccount.Location = New System.Drawing.Point(124, 84)
    Me.txtAccount.MaxLength = 17
    Me.txtAccount.Name = "txtAccount"
    Me.txtAccount.Size = New System.Drawing.Size(160, 20)
    Me.txtAccount.TabIndex = 4
    Me.txtAccount.Text = ""
    '
    'chkInclude
    '
    Me.chkInclude.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkInclude.Location = New System.Drawing.Point(20, 20)
    Me.chkInclude.Name = "chkInclude"
    Me.chkInclude.Size = New System.Drawing.Size(308, 16)
    Me.chkInclude.TabIndex = 0
    Me.chkInclude.Text = "Include this account when generating the direct deposit file."
    '
    'lblTransactionCode
    '
    Me.lblTransactionCode.Enabled = False
    Me.lblTransactionCode.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTransactionCode.Location = New System.Drawing.Point(20, 116)
    Me.lblTransactionCode.Name = "lblTransactionCode"
    Me.lblTransactionCode.Size = New System.Drawing.Size(100, 16)
    Me.lblTransactionCode.TabIndex = 5
    Me.lblTransactionCode.Text = "Transaction Code:"
    '
    'lblAccount
    '
    Me.lblAccount.Enabled = False
    Me.lblAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblAccount.Location = New System.Drawing.Point(20, 88)
    Me.lblAccount.Name = "lblAccount"
    Me.lblAccount.Size = New System.Drawing.Size(100, 16)
    Me.lblAccount.TabIndex = 3
    Me.lblAccount.Text = "Bank Account No:"
    '
    'lblBankACH
    '
    Me.lblBankACH.Enabled = False
    Me.lblBankACH.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblBankACH.Location = New System.Drawing.Point(20, 60)
    Me.lblBankACH.Name = "lblBankACH"
    Me.lblBankACH.Size = New System.Drawing.Size(100, 16)
    Me.lblBankACH.TabIndex = 1
    Me.lblBankACH.Text = "Bank Routing No:"
    '
    'frmCoDpoMod
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(638, 416)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.tbs)
    Me.Controls.Add(Me.grpTechSupport)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.txtTitle)
    Me.Controls.Add(Me.lblTitle)
    Me.Controls.Add(Me.cboPayFrom)
    Me.Controls.Add(Me.lblPayFrom)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmCoDpoMod"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.grpTechSupport.ResumeLayout(False)
    Me.tbs.ResumeLayout(False)
    Me.tabAddress.ResumeLayout(False)
    Me.tabCheck.ResumeLayout(False)
    Me.grpMsg.ResumeLayout(False)
    Me.grpMemo.ResumeLayout(False)
    Me.tabLineItems.ResumeLayout(False)
    Me.tabDD.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents txtTitle As System.Windows.Forms.TextBox
  Friend WithEvents lblPayFrom As System.Windows.Forms.Label
  Friend WithEvents cboPayFrom As System.Windows.Forms.ComboBox
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnAdvanced As System.Windows.Forms.Button
  Friend WithEvents txtPayee As System.Windows.Forms.TextBox
  Friend WithEvents lblPayee As System.Windows.Forms.Label
  Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
  Friend WithEvents lblAddress1 As System.Windows.Forms.Label
  Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
  Friend WithEvents lblAddress2 As System.Windows.Forms.Label
  Friend WithEvents txtCity As System.Windows.Forms.TextBox
  Friend WithEvents lblCity As System.Windows.Forms.Label
  Friend WithEvents lblState As System.Windows.Forms.Label
  Friend WithEvents usrState As RenbeTix.Controls.StatePicker
  Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
  Friend WithEvents lblPostalCode As System.Windows.Forms.Label
  Friend WithEvents btnAdd As System.Windows.Forms.Button
  Friend WithEvents btnMod As System.Windows.Forms.Button
  Friend WithEvents btnDel As System.Windows.Forms.Button
  Friend WithEvents grpTechSupport As System.Windows.Forms.GroupBox
  Friend WithEvents lblId As System.Windows.Forms.Label
  Friend WithEvents txtId As System.Windows.Forms.TextBox
  Friend WithEvents lblStatus As System.Windows.Forms.Label
  Friend WithEvents txtStatus As System.Windows.Forms.TextBox
  Friend WithEvents txtRec As System.Windows.Forms.TextBox
  Friend WithEvents lblRec As System.Windows.Forms.Label
  Friend WithEvents txtAnchor As System.Windows.Forms.TextBox
  Friend WithEvents lblAnchor As System.Windows.Forms.Label
  Friend WithEvents txtTaxDed As System.Windows.Forms.TextBox
  Friend WithEvents lblTaxDed As System.Windows.Forms.Label
  Friend WithEvents txtMode As System.Windows.Forms.TextBox
  Friend WithEvents lblMode As System.Windows.Forms.Label
  Friend WithEvents txtTaxState As System.Windows.Forms.TextBox
  Friend WithEvents lblTaxState As System.Windows.Forms.Label
  Friend WithEvents tbs As System.Windows.Forms.TabControl
  Friend WithEvents tabAddress As System.Windows.Forms.TabPage
  Friend WithEvents tabLineItems As System.Windows.Forms.TabPage
  Friend WithEvents grpMemo As System.Windows.Forms.GroupBox
  Friend WithEvents cboWH As System.Windows.Forms.ComboBox
  Friend WithEvents optStateWH As System.Windows.Forms.RadioButton
  Friend WithEvents cboUI As System.Windows.Forms.ComboBox
  Friend WithEvents optStateUI As System.Windows.Forms.RadioButton
  Friend WithEvents txtMemo As System.Windows.Forms.TextBox
  Friend WithEvents optNone As System.Windows.Forms.RadioButton
  Friend WithEvents optEIN As System.Windows.Forms.RadioButton
  Friend WithEvents optPrintText As System.Windows.Forms.RadioButton
  Friend WithEvents lsv As System.Windows.Forms.ListView
  Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
  Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
  Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
  Friend WithEvents txtSAnchor As System.Windows.Forms.TextBox
  Friend WithEvents lblSAnchor As System.Windows.Forms.Label
  Friend WithEvents grpMsg As System.Windows.Forms.GroupBox
  Friend WithEvents tabDD As System.Windows.Forms.TabPage
  Friend WithEvents rdoMsgBlank As System.Windows.Forms.RadioButton
  Friend WithEvents rdoMsgText As System.Windows.Forms.RadioButton
  Friend WithEvents btnMsg As System.Windows.Forms.Button
  Friend WithEvents btnMsgBrowse As System.Windows.Forms.Button
  Friend WithEvents lblMsgFile As System.Windows.Forms.Label
  Friend WithEvents txtMsgFile As System.Windows.Forms.TextBox
  Friend WithEvents rdoMsgFile As System.Windows.Forms.RadioButton
  Friend WithEvents tabCheck As System.Windows.Forms.TabPage
  Friend WithEvents txtIdNumber As System.Windows.Forms.TextBox
  Friend WithEvents lblIdNumber As System.Windows.Forms.Label
  Friend WithEvents cboTransactionCode As System.Windows.Forms.ComboBox
  Friend WithEvents txtAccount As System.Windows.Forms.TextBox
  Friend WithEvents lblTransactionCode As System.Windows.Forms.Label
  Friend WithEvents lblAccount As System.Windows.Forms.Label
  Friend WithEvents lblBankACH As System.Windows.Forms.Label
  Friend WithEvents chkInclude As System.Windows.Forms.CheckBox
  Friend WithEvents chkAddenda As System.Windows.Forms.CheckBox
  Friend WithEvents txtAddenda As System.Windows.Forms.TextBox
  Friend WithEvents lblAddenda As System.Windows.Forms.Label
  Friend WithEvents cboBankACH As System.Windows.Forms.ComboBox
End Class
