Partial Class frmCoLvMod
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

  Friend WithEvents grpTech As System.Windows.Forms.GroupBox
  Friend WithEvents lblId As System.Windows.Forms.Label
  Friend WithEvents txtId As System.Windows.Forms.TextBox
  Friend WithEvents txtStatus As System.Windows.Forms.TextBox
  Friend WithEvents lblStatus As System.Windows.Forms.Label
  Friend WithEvents lblAnchor As System.Windows.Forms.Label
  Friend WithEvents lblRecType As System.Windows.Forms.Label
  Friend WithEvents txtRecType As System.Windows.Forms.TextBox
  Friend WithEvents txtAnchor As System.Windows.Forms.TextBox
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
  Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents txtTitle As System.Windows.Forms.TextBox
  Friend WithEvents lblAccrue As System.Windows.Forms.Label
  Friend WithEvents cboAccrue As System.Windows.Forms.ComboBox
  Friend WithEvents chkOvertime As System.Windows.Forms.CheckBox
  Friend WithEvents btnAdvanced As System.Windows.Forms.CheckBox
  Friend WithEvents lblUse As System.Windows.Forms.Label
  Friend WithEvents cboUse As System.Windows.Forms.ComboBox
  Friend WithEvents lblShortTitle As System.Windows.Forms.Label
  Friend WithEvents txtShortTitle As System.Windows.Forms.TextBox
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.lblAbbreviation = New System.Windows.Forms.Label
    Me.txtAbbreviation = New System.Windows.Forms.TextBox
    Me.lblTitle = New System.Windows.Forms.Label
    Me.txtTitle = New System.Windows.Forms.TextBox
    Me.lblAccrue = New System.Windows.Forms.Label
    Me.cboAccrue = New System.Windows.Forms.ComboBox
    Me.chkOvertime = New System.Windows.Forms.CheckBox
    Me.grpTech = New System.Windows.Forms.GroupBox
    Me.lblRecType = New System.Windows.Forms.Label
    Me.txtRecType = New System.Windows.Forms.TextBox
    Me.lblAnchor = New System.Windows.Forms.Label
    Me.txtAnchor = New System.Windows.Forms.TextBox
    Me.lblStatus = New System.Windows.Forms.Label
    Me.txtStatus = New System.Windows.Forms.TextBox
    Me.txtId = New System.Windows.Forms.TextBox
    Me.lblId = New System.Windows.Forms.Label
    Me.btnAdvanced = New System.Windows.Forms.CheckBox
    Me.lblUse = New System.Windows.Forms.Label
    Me.cboUse = New System.Windows.Forms.ComboBox
    Me.lblShortTitle = New System.Windows.Forms.Label
    Me.txtShortTitle = New System.Windows.Forms.TextBox
    Me.grpTech.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(324, 16)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 12
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(324, 48)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 13
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(324, 112)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 15
    Me.btnHelp.Text = "Help"
    '
    'lblAbbreviation
    '
    Me.lblAbbreviation.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblAbbreviation.Location = New System.Drawing.Point(20, 68)
    Me.lblAbbreviation.Name = "lblAbbreviation"
    Me.lblAbbreviation.Size = New System.Drawing.Size(72, 16)
    Me.lblAbbreviation.TabIndex = 4
    Me.lblAbbreviation.Text = "Abbreviation:"
    '
    'txtAbbreviation
    '
    Me.txtAbbreviation.Location = New System.Drawing.Point(96, 64)
    Me.txtAbbreviation.MaxLength = 3
    Me.txtAbbreviation.Name = "txtAbbreviation"
    Me.txtAbbreviation.Size = New System.Drawing.Size(48, 20)
    Me.txtAbbreviation.TabIndex = 5
    Me.txtAbbreviation.Text = ""
    '
    'lblTitle
    '
    Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTitle.Location = New System.Drawing.Point(20, 20)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(72, 16)
    Me.lblTitle.TabIndex = 0
    Me.lblTitle.Text = "Title:"
    '
    'txtTitle
    '
    Me.txtTitle.Location = New System.Drawing.Point(96, 16)
    Me.txtTitle.MaxLength = 30
    Me.txtTitle.Name = "txtTitle"
    Me.txtTitle.Size = New System.Drawing.Size(200, 20)
    Me.txtTitle.TabIndex = 1
    Me.txtTitle.Text = ""
    '
    'lblAccrue
    '
    Me.lblAccrue.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblAccrue.Location = New System.Drawing.Point(20, 92)
    Me.lblAccrue.Name = "lblAccrue"
    Me.lblAccrue.Size = New System.Drawing.Size(72, 16)
    Me.lblAccrue.TabIndex = 6
    Me.lblAccrue.Text = "Accrue:"
    '
    'cboAccrue
    '
    Me.cboAccrue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboAccrue.Location = New System.Drawing.Point(96, 88)
    Me.cboAccrue.Name = "cboAccrue"
    Me.cboAccrue.Size = New System.Drawing.Size(200, 21)
    Me.cboAccrue.TabIndex = 7
    '
    'chkOvertime
    '
    Me.chkOvertime.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkOvertime.Location = New System.Drawing.Point(96, 116)
    Me.chkOvertime.Name = "chkOvertime"
    Me.chkOvertime.Size = New System.Drawing.Size(196, 16)
    Me.chkOvertime.TabIndex = 8
    Me.chkOvertime.Text = "Including overtime hours."
    '
    'grpTech
    '
    Me.grpTech.Controls.Add(Me.lblRecType)
    Me.grpTech.Controls.Add(Me.txtRecType)
    Me.grpTech.Controls.Add(Me.lblAnchor)
    Me.grpTech.Controls.Add(Me.txtAnchor)
    Me.grpTech.Controls.Add(Me.lblStatus)
    Me.grpTech.Controls.Add(Me.txtStatus)
    Me.grpTech.Controls.Add(Me.txtId)
    Me.grpTech.Controls.Add(Me.lblId)
    Me.grpTech.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpTech.ForeColor = System.Drawing.Color.Red
    Me.grpTech.Location = New System.Drawing.Point(16, 180)
    Me.grpTech.Name = "grpTech"
    Me.grpTech.Size = New System.Drawing.Size(400, 56)
    Me.grpTech.TabIndex = 11
    Me.grpTech.TabStop = False
    Me.grpTech.Text = "Tech Support Only"
    Me.grpTech.Visible = False
    '
    'lblRecType
    '
    Me.lblRecType.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblRecType.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblRecType.Location = New System.Drawing.Point(288, 28)
    Me.lblRecType.Name = "lblRecType"
    Me.lblRecType.Size = New System.Drawing.Size(60, 16)
    Me.lblRecType.TabIndex = 6
    Me.lblRecType.Text = "Rec Type:"
    '
    'txtRecType
    '
    Me.txtRecType.Location = New System.Drawing.Point(348, 26)
    Me.txtRecType.Name = "txtRecType"
    Me.txtRecType.Size = New System.Drawing.Size(32, 20)
    Me.txtRecType.TabIndex = 7
    Me.txtRecType.Text = ""
    '
    'lblAnchor
    '
    Me.lblAnchor.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblAnchor.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAnchor.Location = New System.Drawing.Point(180, 28)
    Me.lblAnchor.Name = "lblAnchor"
    Me.lblAnchor.Size = New System.Drawing.Size(44, 16)
    Me.lblAnchor.TabIndex = 4
    Me.lblAnchor.Text = "Anchor:"
    '
    'txtAnchor
    '
    Me.txtAnchor.Location = New System.Drawing.Point(228, 26)
    Me.txtAnchor.Name = "txtAnchor"
    Me.txtAnchor.Size = New System.Drawing.Size(44, 20)
    Me.txtAnchor.TabIndex = 5
    Me.txtAnchor.Text = ""
    '
    'lblStatus
    '
    Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblStatus.Location = New System.Drawing.Point(72, 28)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(44, 16)
    Me.lblStatus.TabIndex = 2
    Me.lblStatus.Text = "Status:"
    '
    'txtStatus
    '
    Me.txtStatus.Location = New System.Drawing.Point(128, 26)
    Me.txtStatus.Name = "txtStatus"
    Me.txtStatus.Size = New System.Drawing.Size(28, 20)
    Me.txtStatus.TabIndex = 3
    Me.txtStatus.Text = ""
    '
    'txtId
    '
    Me.txtId.BackColor = System.Drawing.SystemColors.Control
    Me.txtId.Location = New System.Drawing.Point(36, 26)
    Me.txtId.Name = "txtId"
    Me.txtId.Size = New System.Drawing.Size(24, 20)
    Me.txtId.TabIndex = 1
    Me.txtId.TabStop = False
    Me.txtId.Text = ""
    '
    'lblId
    '
    Me.lblId.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblId.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblId.Location = New System.Drawing.Point(12, 28)
    Me.lblId.Name = "lblId"
    Me.lblId.Size = New System.Drawing.Size(20, 16)
    Me.lblId.TabIndex = 0
    Me.lblId.Text = "Id:"
    '
    'btnAdvanced
    '
    Me.btnAdvanced.Appearance = System.Windows.Forms.Appearance.Button
    Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnAdvanced.Location = New System.Drawing.Point(324, 80)
    Me.btnAdvanced.Name = "btnAdvanced"
    Me.btnAdvanced.Size = New System.Drawing.Size(96, 24)
    Me.btnAdvanced.TabIndex = 14
    Me.btnAdvanced.Text = "Advanced >>"
    Me.btnAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblUse
    '
    Me.lblUse.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblUse.Location = New System.Drawing.Point(20, 152)
    Me.lblUse.Name = "lblUse"
    Me.lblUse.Size = New System.Drawing.Size(72, 16)
    Me.lblUse.TabIndex = 9
    Me.lblUse.Text = "Auto Update:"
    Me.lblUse.Visible = False
    '
    'cboUse
    '
    Me.cboUse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboUse.Location = New System.Drawing.Point(96, 148)
    Me.cboUse.Name = "cboUse"
    Me.cboUse.Size = New System.Drawing.Size(200, 21)
    Me.cboUse.TabIndex = 10
    Me.cboUse.Visible = False
    '
    'lblShortTitle
    '
    Me.lblShortTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblShortTitle.Location = New System.Drawing.Point(20, 44)
    Me.lblShortTitle.Name = "lblShortTitle"
    Me.lblShortTitle.Size = New System.Drawing.Size(72, 16)
    Me.lblShortTitle.TabIndex = 2
    Me.lblShortTitle.Text = "Short Title:"
    '
    'txtShortTitle
    '
    Me.txtShortTitle.Location = New System.Drawing.Point(96, 40)
    Me.txtShortTitle.MaxLength = 8
    Me.txtShortTitle.Name = "txtShortTitle"
    Me.txtShortTitle.Size = New System.Drawing.Size(112, 20)
    Me.txtShortTitle.TabIndex = 3
    Me.txtShortTitle.Text = ""
    '
    'frmCoLvMod
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(442, 248)
    Me.Controls.Add(Me.lblShortTitle)
    Me.Controls.Add(Me.txtShortTitle)
    Me.Controls.Add(Me.cboUse)
    Me.Controls.Add(Me.lblUse)
    Me.Controls.Add(Me.btnAdvanced)
    Me.Controls.Add(Me.grpTech)
    Me.Controls.Add(Me.chkOvertime)
    Me.Controls.Add(Me.cboAccrue)
    Me.Controls.Add(Me.lblAccrue)
    Me.Controls.Add(Me.lblAbbreviation)
    Me.Controls.Add(Me.txtAbbreviation)
    Me.Controls.Add(Me.lblTitle)
    Me.Controls.Add(Me.txtTitle)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmCoLvMod"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.grpTech.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
