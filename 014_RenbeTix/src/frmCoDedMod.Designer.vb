<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoDedMod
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

  ' Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents txtTitle As System.Windows.Forms.TextBox
  Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
  Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
  Friend WithEvents lblCalculation As System.Windows.Forms.Label
  Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
  Friend WithEvents lblPayer As System.Windows.Forms.Label
  Friend WithEvents cboPayer As System.Windows.Forms.ComboBox
  Friend WithEvents lblRate As System.Windows.Forms.Label
  Friend WithEvents txtRate As System.Windows.Forms.TextBox
  Friend WithEvents lblWagebase As System.Windows.Forms.Label
  Friend WithEvents txtWagebase As System.Windows.Forms.TextBox
  Friend WithEvents lblW2Code As System.Windows.Forms.Label
  Friend WithEvents txtW2Code As System.Windows.Forms.TextBox
  Friend WithEvents lblDeposit As System.Windows.Forms.Label
  Friend WithEvents cboDeposit As System.Windows.Forms.ComboBox
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents grpTech As System.Windows.Forms.GroupBox
  Friend WithEvents lblId As System.Windows.Forms.Label
  Friend WithEvents txtId As System.Windows.Forms.TextBox
  Friend WithEvents lblStatus As System.Windows.Forms.Label
  Friend WithEvents txtStatus As System.Windows.Forms.TextBox
  Friend WithEvents lblAnchor As System.Windows.Forms.Label
  Friend WithEvents txtAnchor As System.Windows.Forms.TextBox
  Friend WithEvents lblRecType As System.Windows.Forms.Label
  Friend WithEvents txtRecType As System.Windows.Forms.TextBox

  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lblTitle = New System.Windows.Forms.Label
    Me.txtTitle = New System.Windows.Forms.TextBox
    Me.lblAbbreviation = New System.Windows.Forms.Label
    Me.txtAbbreviation = New System.Windows.Forms.TextBox
    Me.lblCalculation = New System.Windows.Forms.Label
    Me.cboCalculation = New System.Windows.Forms.ComboBox
    Me.lblPayer = New System.Windows.Forms.Label
    Me.cboPayer = New System.Windows.Forms.ComboBox
    Me.lblRate = New System.Windows.Forms.Label
    Me.txtRate = New System.Windows.Forms.TextBox
    Me.lblWagebase = New System.Windows.Forms.Label
    Me.txtWagebase = New System.Windows.Forms.TextBox
    Me.lblW2Code = New System.Windows.Forms.Label
    Me.txtW2Code = New System.Windows.Forms.TextBox
    Me.lblDeposit = New System.Windows.Forms.Label
    Me.cboDeposit = New System.Windows.Forms.ComboBox
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.grpTech = New System.Windows.Forms.GroupBox
    Me.lblId = New System.Windows.Forms.Label
    Me.txtId = New System.Windows.Forms.TextBox
    Me.lblStatus = New System.Windows.Forms.Label
    Me.txtStatus = New System.Windows.Forms.TextBox
    Me.lblAnchor = New System.Windows.Forms.Label
    Me.txtAnchor = New System.Windows.Forms.TextBox
    Me.lblRecType = New System.Windows.Forms.Label
    Me.txtRecType = New System.Windows.Forms.TextBox
    Me.grpTech.SuspendLayout()
    Me.SuspendLayout()
    '
    'lblTitle
    '
    Me.lblTitle.Location = New System.Drawing.Point(8, 18)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(100, 16)
    Me.lblTitle.TabIndex = 0
    Me.lblTitle.Text = "Title"
    '
    'txtTitle
    '
    Me.txtTitle.Location = New System.Drawing.Point(112, 16)
    Me.txtTitle.Name = "txtTitle"
    Me.txtTitle.Size = New System.Drawing.Size(200, 20)
    Me.txtTitle.TabIndex = 1
    Me.txtTitle.Text = ""
    Me.txtTitle.MaxLength = 30
    '
    'lblAbbreviation
    '
    Me.lblAbbreviation.Location = New System.Drawing.Point(8, 42)
    Me.lblAbbreviation.Name = "lblAbbreviation"
    Me.lblAbbreviation.Size = New System.Drawing.Size(100, 16)
    Me.lblAbbreviation.TabIndex = 2
    Me.lblAbbreviation.Text = "Abbreviation"
    '
    'txtAbbreviation
    '
    Me.txtAbbreviation.Location = New System.Drawing.Point(112, 40)
    Me.txtAbbreviation.Name = "txtAbbreviation"
    Me.txtAbbreviation.Size = New System.Drawing.Size(60, 20)
    Me.txtAbbreviation.TabIndex = 3
    Me.txtAbbreviation.Text = ""
    Me.txtAbbreviation.MaxLength = 3
    '
    'lblCalculation
    '
    Me.lblCalculation.Location = New System.Drawing.Point(8, 66)
    Me.lblCalculation.Name = "lblCalculation"
    Me.lblCalculation.Size = New System.Drawing.Size(100, 16)
    Me.lblCalculation.TabIndex = 4
    Me.lblCalculation.Text = "Calculation"
    '
    'cboCalculation
    '
    Me.cboCalculation.Location = New System.Drawing.Point(112, 64)
    Me.cboCalculation.Name = "cboCalculation"
    Me.cboCalculation.Size = New System.Drawing.Size(200, 21)
    Me.cboCalculation.TabIndex = 5
    Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    '
    'lblPayer
    '
    Me.lblPayer.Location = New System.Drawing.Point(8, 91)
    Me.lblPayer.Name = "lblPayer"
    Me.lblPayer.Size = New System.Drawing.Size(100, 16)
    Me.lblPayer.TabIndex = 6
    Me.lblPayer.Text = "Paid by"
    '
    'cboPayer
    '
    Me.cboPayer.Location = New System.Drawing.Point(112, 89)
    Me.cboPayer.Name = "cboPayer"
    Me.cboPayer.Size = New System.Drawing.Size(120, 21)
    Me.cboPayer.TabIndex = 7
    Me.cboPayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    '
    'lblRate
    '
    Me.lblRate.Location = New System.Drawing.Point(8, 116)
    Me.lblRate.Name = "lblRate"
    Me.lblRate.Size = New System.Drawing.Size(100, 16)
    Me.lblRate.TabIndex = 8
    Me.lblRate.Text = "Rate"
    '
    'txtRate
    '
    Me.txtRate.Location = New System.Drawing.Point(112, 114)
    Me.txtRate.Name = "txtRate"
    Me.txtRate.Size = New System.Drawing.Size(90, 20)
    Me.txtRate.TabIndex = 9
    Me.txtRate.Text = ""
    Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'lblWagebase
    '
    Me.lblWagebase.Location = New System.Drawing.Point(8, 140)
    Me.lblWagebase.Name = "lblWagebase"
    Me.lblWagebase.Size = New System.Drawing.Size(100, 16)
    Me.lblWagebase.TabIndex = 10
    Me.lblWagebase.Text = "Wage base"
    '
    'txtWagebase
    '
    Me.txtWagebase.Location = New System.Drawing.Point(112, 138)
    Me.txtWagebase.Name = "txtWagebase"
    Me.txtWagebase.Size = New System.Drawing.Size(90, 20)
    Me.txtWagebase.TabIndex = 11
    Me.txtWagebase.Text = ""
    Me.txtWagebase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'lblW2Code
    '
    Me.lblW2Code.Location = New System.Drawing.Point(8, 164)
    Me.lblW2Code.Name = "lblW2Code"
    Me.lblW2Code.Size = New System.Drawing.Size(100, 16)
    Me.lblW2Code.TabIndex = 12
    Me.lblW2Code.Text = "W-2 code"
    '
    'txtW2Code
    '
    Me.txtW2Code.Location = New System.Drawing.Point(112, 162)
    Me.txtW2Code.Name = "txtW2Code"
    Me.txtW2Code.Size = New System.Drawing.Size(60, 20)
    Me.txtW2Code.TabIndex = 13
    Me.txtW2Code.Text = ""
    Me.txtW2Code.MaxLength = 4
    '
    'lblDeposit
    '
    Me.lblDeposit.Location = New System.Drawing.Point(8, 188)
    Me.lblDeposit.Name = "lblDeposit"
    Me.lblDeposit.Size = New System.Drawing.Size(100, 16)
    Me.lblDeposit.TabIndex = 26
    Me.lblDeposit.Text = "Payment type"
    '
    'cboDeposit
    '
    Me.cboDeposit.Location = New System.Drawing.Point(112, 186)
    Me.cboDeposit.Name = "cboDeposit"
    Me.cboDeposit.Size = New System.Drawing.Size(200, 21)
    Me.cboDeposit.TabIndex = 27
    Me.cboDeposit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(324, 16)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 14
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(324, 44)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 15
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(324, 72)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 16
    Me.btnHelp.Text = "Help"
    '
    'grpTech
    '
    Me.grpTech.Location = New System.Drawing.Point(8, 212)
    Me.grpTech.Name = "grpTech"
    Me.grpTech.Size = New System.Drawing.Size(412, 40)
    Me.grpTech.TabIndex = 17
    Me.grpTech.Text = "Tech Support"
    Me.grpTech.Visible = False
    '
    'lblId
    '
    Me.lblId.Location = New System.Drawing.Point(6, 16)
    Me.lblId.Name = "lblId"
    Me.lblId.Size = New System.Drawing.Size(20, 16)
    Me.lblId.TabIndex = 18
    Me.lblId.Text = "Id"
    '
    'txtId
    '
    Me.txtId.Location = New System.Drawing.Point(28, 14)
    Me.txtId.Name = "txtId"
    Me.txtId.Size = New System.Drawing.Size(40, 20)
    Me.txtId.TabIndex = 19
    Me.txtId.Text = ""
    Me.txtId.ReadOnly = True
    '
    'lblStatus
    '
    Me.lblStatus.Location = New System.Drawing.Point(76, 16)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(40, 16)
    Me.lblStatus.TabIndex = 20
    Me.lblStatus.Text = "Status"
    '
    'txtStatus
    '
    Me.txtStatus.Location = New System.Drawing.Point(118, 14)
    Me.txtStatus.Name = "txtStatus"
    Me.txtStatus.Size = New System.Drawing.Size(40, 20)
    Me.txtStatus.TabIndex = 21
    Me.txtStatus.Text = ""
    '
    'lblAnchor
    '
    Me.lblAnchor.Location = New System.Drawing.Point(166, 16)
    Me.lblAnchor.Name = "lblAnchor"
    Me.lblAnchor.Size = New System.Drawing.Size(44, 16)
    Me.lblAnchor.TabIndex = 22
    Me.lblAnchor.Text = "Anchor"
    '
    'txtAnchor
    '
    Me.txtAnchor.Location = New System.Drawing.Point(212, 14)
    Me.txtAnchor.Name = "txtAnchor"
    Me.txtAnchor.Size = New System.Drawing.Size(50, 20)
    Me.txtAnchor.TabIndex = 23
    Me.txtAnchor.Text = ""
    '
    'lblRecType
    '
    Me.lblRecType.Location = New System.Drawing.Point(270, 16)
    Me.lblRecType.Name = "lblRecType"
    Me.lblRecType.Size = New System.Drawing.Size(54, 16)
    Me.lblRecType.TabIndex = 24
    Me.lblRecType.Text = "Rec Type"
    '
    'txtRecType
    '
    Me.txtRecType.Location = New System.Drawing.Point(326, 14)
    Me.txtRecType.Name = "txtRecType"
    Me.txtRecType.Size = New System.Drawing.Size(40, 20)
    Me.txtRecType.TabIndex = 25
    Me.txtRecType.Text = ""
    Me.grpTech.Controls.Add(Me.lblId)
    Me.grpTech.Controls.Add(Me.txtId)
    Me.grpTech.Controls.Add(Me.lblStatus)
    Me.grpTech.Controls.Add(Me.txtStatus)
    Me.grpTech.Controls.Add(Me.lblAnchor)
    Me.grpTech.Controls.Add(Me.txtAnchor)
    Me.grpTech.Controls.Add(Me.lblRecType)
    Me.grpTech.Controls.Add(Me.txtRecType)
    '
    'frmCoDedMod
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(428, 260)
    Me.Controls.Add(Me.lblTitle)
    Me.Controls.Add(Me.txtTitle)
    Me.Controls.Add(Me.lblAbbreviation)
    Me.Controls.Add(Me.txtAbbreviation)
    Me.Controls.Add(Me.lblCalculation)
    Me.Controls.Add(Me.cboCalculation)
    Me.Controls.Add(Me.lblPayer)
    Me.Controls.Add(Me.cboPayer)
    Me.Controls.Add(Me.lblRate)
    Me.Controls.Add(Me.txtRate)
    Me.Controls.Add(Me.lblWagebase)
    Me.Controls.Add(Me.txtWagebase)
    Me.Controls.Add(Me.lblW2Code)
    Me.Controls.Add(Me.txtW2Code)
    Me.Controls.Add(Me.lblDeposit)
    Me.Controls.Add(Me.cboDeposit)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.grpTech)
    Me.AcceptButton = Me.btnOK
    Me.CancelButton = Me.btnCancel
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Name = "frmCoDedMod"
    Me.Text = "Tax and Deduction Setup"
    Me.grpTech.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
