Partial Class frmSpLabels
  Inherits System.Windows.Forms.Form

  Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnPrint As System.Windows.Forms.Button
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents chkArchive As System.Windows.Forms.CheckBox
  Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
  Friend WithEvents btnStart As System.Windows.Forms.Button
  Friend WithEvents lst As System.Windows.Forms.ListBox
  Friend WithEvents btnSetup As System.Windows.Forms.Button
  Friend WithEvents btnDisplay As System.Windows.Forms.Button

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
  'It may be modified using the Windows Form Designer. 
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lst = New System.Windows.Forms.ListBox
    Me.btnPrint = New System.Windows.Forms.Button
    Me.btnClose = New System.Windows.Forms.Button
    Me.btnSetup = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnDisplay = New System.Windows.Forms.Button
    Me.btnStart = New System.Windows.Forms.Button
    Me.chkInactive = New System.Windows.Forms.CheckBox
    Me.chkArchive = New System.Windows.Forms.CheckBox
    Me.lnkSelect = New System.Windows.Forms.LinkLabel
    Me.SuspendLayout()
    '
    'lst
    '
    Me.lst.Location = New System.Drawing.Point(16, 16)
    Me.lst.Name = "lst"
    Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
    Me.lst.Size = New System.Drawing.Size(252, 329)
    Me.lst.TabIndex = 6
    '
    'btnPrint
    '
    Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnPrint.Location = New System.Drawing.Point(288, 48)
    Me.btnPrint.Name = "btnPrint"
    Me.btnPrint.Size = New System.Drawing.Size(96, 24)
    Me.btnPrint.TabIndex = 1
    Me.btnPrint.Text = "Print"
    '
    'btnClose
    '
    Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClose.Location = New System.Drawing.Point(288, 80)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(96, 24)
    Me.btnClose.TabIndex = 2
    Me.btnClose.Text = "Close"
    '
    'btnSetup
    '
    Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnSetup.Location = New System.Drawing.Point(288, 188)
    Me.btnSetup.Name = "btnSetup"
    Me.btnSetup.Size = New System.Drawing.Size(96, 24)
    Me.btnSetup.TabIndex = 5
    Me.btnSetup.Text = "Setup..."
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(288, 112)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 3
    Me.btnHelp.Text = "Help"
    '
    'btnDisplay
    '
    Me.btnDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnDisplay.Location = New System.Drawing.Point(288, 16)
    Me.btnDisplay.Name = "btnDisplay"
    Me.btnDisplay.Size = New System.Drawing.Size(96, 24)
    Me.btnDisplay.TabIndex = 0
    Me.btnDisplay.Text = "Preview"
    '
    'btnStart
    '
    Me.btnStart.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnStart.Location = New System.Drawing.Point(288, 156)
    Me.btnStart.Name = "btnStart"
    Me.btnStart.Size = New System.Drawing.Size(96, 24)
    Me.btnStart.TabIndex = 4
    Me.btnStart.Text = "Starting Position..."
    '
    'chkInactive
    '
    Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkInactive.Location = New System.Drawing.Point(16, 352)
    Me.chkInactive.Name = "chkInactive"
    Me.chkInactive.Size = New System.Drawing.Size(188, 16)
    Me.chkInactive.TabIndex = 7
    '
    'chkArchive
    '
    Me.chkArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkArchive.Location = New System.Drawing.Point(16, 376)
    Me.chkArchive.Name = "chkArchive"
    Me.chkArchive.Size = New System.Drawing.Size(188, 16)
    Me.chkArchive.TabIndex = 8
    '
    'lnkSelect
    '
    Me.lnkSelect.Location = New System.Drawing.Point(212, 352)
    Me.lnkSelect.Name = "lnkSelect"
    Me.lnkSelect.Size = New System.Drawing.Size(56, 16)
    Me.lnkSelect.TabIndex = 9
    Me.lnkSelect.TabStop = True
    Me.lnkSelect.Text = "Select"
    Me.lnkSelect.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'frmSpLabels
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnClose
    Me.ClientSize = New System.Drawing.Size(402, 416)
    Me.Controls.Add(Me.lnkSelect)
    Me.Controls.Add(Me.chkArchive)
    Me.Controls.Add(Me.chkInactive)
    Me.Controls.Add(Me.btnStart)
    Me.Controls.Add(Me.btnDisplay)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnSetup)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.btnPrint)
    Me.Controls.Add(Me.lst)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmSpLabels"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = " Employee Labels"
    Me.ResumeLayout(False)

  End Sub

End Class
