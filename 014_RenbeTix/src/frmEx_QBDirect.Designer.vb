Partial Class frmEx_QBDirect
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
         components.Dispose()
      End If
      MyBase.Dispose(disposing)
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblQBCoFile = New System.Windows.Forms.Label
        Me.txtQBCoFile = New System.Windows.Forms.TextBox
        Me.txtResults = New System.Windows.Forms.TextBox
        Me.lblEnding = New System.Windows.Forms.Label
        Me.dtpStart = New RenbeTix.Controls.DatePicker
        Me.lblStarting = New System.Windows.Forms.Label
        Me.dtpEnd = New RenbeTix.Controls.DatePicker
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(112, 340)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(216, 340)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(320, 340)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "Help"
        '
        'lblQBCoFile
        '
        Me.lblQBCoFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQBCoFile.Location = New System.Drawing.Point(20, 16)
        Me.lblQBCoFile.Name = "lblQBCoFile"
        Me.lblQBCoFile.Size = New System.Drawing.Size(164, 16)
        Me.lblQBCoFile.TabIndex = 3
        Me.lblQBCoFile.Text = "QuickBooks Company Data File:"
        '
        'txtQBCoFile
        '
        Me.txtQBCoFile.Location = New System.Drawing.Point(20, 32)
        Me.txtQBCoFile.Name = "txtQBCoFile"
        Me.txtQBCoFile.ReadOnly = True
        Me.txtQBCoFile.Size = New System.Drawing.Size(396, 20)
        Me.txtQBCoFile.TabIndex = 4
        Me.txtQBCoFile.Text = ""
        '
        'txtResults
        '
        Me.txtResults.BackColor = System.Drawing.SystemColors.Window
        Me.txtResults.Location = New System.Drawing.Point(20, 104)
        Me.txtResults.Multiline = True
        Me.txtResults.Name = "txtResults"
        Me.txtResults.ReadOnly = True
        Me.txtResults.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResults.Size = New System.Drawing.Size(396, 212)
        Me.txtResults.TabIndex = 5
        Me.txtResults.Text = ""
        '
        'lblEnding
        '
        Me.lblEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEnding.Location = New System.Drawing.Point(236, 72)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(72, 16)
        Me.lblEnding.TabIndex = 8
        Me.lblEnding.Text = "Ending Date:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(96, 68)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(104, 20)
        Me.dtpStart.TabIndex = 7
        Me.dtpStart.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblStarting
        '
        Me.lblStarting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStarting.Location = New System.Drawing.Point(20, 72)
        Me.lblStarting.Name = "lblStarting"
        Me.lblStarting.Size = New System.Drawing.Size(72, 16)
        Me.lblStarting.TabIndex = 6
        Me.lblStarting.Text = "Starting Date:"
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(312, 68)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(104, 20)
        Me.dtpEnd.TabIndex = 9
        Me.dtpEnd.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'frmEx_QBDirect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(442, 380)
        Me.Controls.Add(Me.lblEnding)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.lblStarting)
        Me.Controls.Add(Me.dtpEnd)
        Me.Controls.Add(Me.txtResults)
        Me.Controls.Add(Me.txtQBCoFile)
        Me.Controls.Add(Me.lblQBCoFile)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEx_QBDirect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " QuickBooks Direct Transfer"
        Me.ResumeLayout(False)

   End Sub
   Friend WithEvents btnOK As System.Windows.Forms.Button
   Friend WithEvents dtpEnd As RenbeTix.Controls.DatePicker
   Friend WithEvents txtQBCoFile As System.Windows.Forms.TextBox
   Friend WithEvents txtResults As System.Windows.Forms.TextBox
   Friend WithEvents lblStarting As System.Windows.Forms.Label
   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents lblEnding As System.Windows.Forms.Label
   Friend WithEvents dtpStart As RenbeTix.Controls.DatePicker
   Friend WithEvents btnHelp As System.Windows.Forms.Button
   Friend WithEvents lblQBCoFile As System.Windows.Forms.Label
End Class
