Partial Class frmRxTX_XX_Setup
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

  Friend WithEvents tabME As System.Windows.Forms.TabPage
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents lblPeriod As System.Windows.Forms.Label
  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents tbs As System.Windows.Forms.TabControl
  Friend WithEvents pnlME As System.Windows.Forms.Panel
  Friend WithEvents chkME_TestData As System.Windows.Forms.CheckBox
  Friend WithEvents chkME_Semiweekly As System.Windows.Forms.CheckBox
  Friend WithEvents pnlButton As System.Windows.Forms.Panel

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.tbs = New System.Windows.Forms.TabControl
    Me.tabME = New System.Windows.Forms.TabPage
    Me.pnlME = New System.Windows.Forms.Panel
    Me.chkME_TestData = New System.Windows.Forms.CheckBox
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOK = New System.Windows.Forms.Button
    Me.lblPeriod = New System.Windows.Forms.Label
    Me.lblTitle = New System.Windows.Forms.Label
    Me.chkME_Semiweekly = New System.Windows.Forms.CheckBox
    Me.pnlButton = New System.Windows.Forms.Panel
    Me.tbs.SuspendLayout()
    Me.tabME.SuspendLayout()
    Me.pnlME.SuspendLayout()
    Me.pnlButton.SuspendLayout()
    Me.SuspendLayout()
    '
    'tbs
    '
    Me.tbs.Controls.Add(Me.tabME)
    Me.tbs.Location = New System.Drawing.Point(24, 120)
    Me.tbs.Name = "tbs"
    Me.tbs.SelectedIndex = 0
    Me.tbs.Size = New System.Drawing.Size(476, 196)
    Me.tbs.TabIndex = 16
    Me.tbs.Visible = False
    '
    'tabME
    '
    Me.tabME.Controls.Add(Me.pnlME)
    Me.tabME.Location = New System.Drawing.Point(4, 22)
    Me.tabME.Name = "tabME"
    Me.tabME.Size = New System.Drawing.Size(468, 170)
    Me.tabME.TabIndex = 0
    Me.tabME.Text = "ME"
    '
    'pnlME
    '
    Me.pnlME.Controls.Add(Me.chkME_Semiweekly)
    Me.pnlME.Controls.Add(Me.chkME_TestData)
    Me.pnlME.Location = New System.Drawing.Point(16, 12)
    Me.pnlME.Name = "pnlME"
    Me.pnlME.Size = New System.Drawing.Size(412, 52)
    Me.pnlME.TabIndex = 0
    Me.pnlME.Visible = False
    '
    'chkME_TestData
    '
    Me.chkME_TestData.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkME_TestData.Location = New System.Drawing.Point(12, 28)
    Me.chkME_TestData.Name = "chkME_TestData"
    Me.chkME_TestData.Size = New System.Drawing.Size(160, 16)
    Me.chkME_TestData.TabIndex = 1
    Me.chkME_TestData.Text = "Print  test data."
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(384, 8)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 15
    Me.btnHelp.Text = "Help"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(280, 8)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 14
    Me.btnCancel.Text = "Cancel"
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(176, 8)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 13
    Me.btnOK.Text = "OK"
    '
    'lblPeriod
    '
    Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPeriod.Location = New System.Drawing.Point(16, 72)
    Me.lblPeriod.Name = "lblPeriod"
    Me.lblPeriod.Size = New System.Drawing.Size(484, 20)
    Me.lblPeriod.TabIndex = 12
    Me.lblPeriod.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'lblTitle
    '
    Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTitle.Location = New System.Drawing.Point(16, 12)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(484, 56)
    Me.lblTitle.TabIndex = 11
    Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'chkME_Semiweekly
    '
    Me.chkME_Semiweekly.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkME_Semiweekly.Location = New System.Drawing.Point(12, 4)
    Me.chkME_Semiweekly.Name = "chkME_Semiweekly"
    Me.chkME_Semiweekly.Size = New System.Drawing.Size(160, 16)
    Me.chkME_Semiweekly.TabIndex = 2
    Me.chkME_Semiweekly.Text = "Semiweekly filer."
    '
    'pnlButton
    '
    Me.pnlButton.Controls.Add(Me.btnHelp)
    Me.pnlButton.Controls.Add(Me.btnCancel)
    Me.pnlButton.Controls.Add(Me.btnOK)
    Me.pnlButton.Location = New System.Drawing.Point(24, 324)
    Me.pnlButton.Name = "pnlButton"
    Me.pnlButton.Size = New System.Drawing.Size(484, 40)
    Me.pnlButton.TabIndex = 17
    '
    'frmRxTX_XX_Setup
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(518, 380)
    Me.Controls.Add(Me.pnlButton)
    Me.Controls.Add(Me.tbs)
    Me.Controls.Add(Me.lblPeriod)
    Me.Controls.Add(Me.lblTitle)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRxTX_XX_Setup"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Report Setup"
    Me.tbs.ResumeLayout(False)
    Me.tabME.ResumeLayout(False)
    Me.pnlME.ResumeLayout(False)
    Me.pnlButton.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
