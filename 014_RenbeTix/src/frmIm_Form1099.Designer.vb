Partial Class frmIm_Form1099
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

    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents grpPeriod As System.Windows.Forms.GroupBox
    Friend WithEvents dtpEnding As RenbeTix.Controls.DatePicker
    Friend WithEvents lblBeginning As System.Windows.Forms.Label
    Friend WithEvents lblEnding As System.Windows.Forms.Label
    Friend WithEvents dtpBeginning As RenbeTix.Controls.DatePicker
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents dtpPayDate As RenbeTix.Controls.DatePicker
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOptions = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.grpPeriod = New System.Windows.Forms.GroupBox
        Me.dtpEnding = New RenbeTix.Controls.DatePicker
        Me.lblBeginning = New System.Windows.Forms.Label
        Me.lblEnding = New System.Windows.Forms.Label
        Me.dtpBeginning = New RenbeTix.Controls.DatePicker
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.dtpPayDate = New RenbeTix.Controls.DatePicker
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.btnFileBrowse = New System.Windows.Forms.Button
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.lblFile = New System.Windows.Forms.Label
        Me.grpPeriod.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOptions
        '
        Me.btnOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOptions.Location = New System.Drawing.Point(192, 148)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(96, 24)
        Me.btnOptions.TabIndex = 8
        Me.btnOptions.Text = "Options..."
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(444, 20)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(52, 20)
        Me.btnView.TabIndex = 3
        Me.btnView.Text = "View"
        '
        'grpPeriod
        '
        Me.grpPeriod.Controls.Add(Me.dtpEnding)
        Me.grpPeriod.Controls.Add(Me.lblBeginning)
        Me.grpPeriod.Controls.Add(Me.lblEnding)
        Me.grpPeriod.Controls.Add(Me.dtpBeginning)
        Me.grpPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpPeriod.Location = New System.Drawing.Point(240, 48)
        Me.grpPeriod.Name = "grpPeriod"
        Me.grpPeriod.Size = New System.Drawing.Size(256, 84)
        Me.grpPeriod.TabIndex = 6
        Me.grpPeriod.TabStop = False
        Me.grpPeriod.Text = "Payroll Period"
        '
        'dtpEnding
        '
        Me.dtpEnding.Location = New System.Drawing.Point(112, 48)
        Me.dtpEnding.Name = "dtpEnding"
        Me.dtpEnding.Size = New System.Drawing.Size(122, 20)
        Me.dtpEnding.TabIndex = 3
        Me.dtpEnding.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblBeginning
        '
        Me.lblBeginning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBeginning.Location = New System.Drawing.Point(20, 24)
        Me.lblBeginning.Name = "lblBeginning"
        Me.lblBeginning.Size = New System.Drawing.Size(88, 16)
        Me.lblBeginning.TabIndex = 0
        Me.lblBeginning.Text = "Beginning Date:"
        '
        'lblEnding
        '
        Me.lblEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEnding.Location = New System.Drawing.Point(20, 52)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(88, 16)
        Me.lblEnding.TabIndex = 2
        Me.lblEnding.Text = "Ending Date:"
        '
        'dtpBeginning
        '
        Me.dtpBeginning.Location = New System.Drawing.Point(112, 20)
        Me.dtpBeginning.Name = "dtpBeginning"
        Me.dtpBeginning.Size = New System.Drawing.Size(122, 20)
        Me.dtpBeginning.TabIndex = 1
        Me.dtpBeginning.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(20, 56)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(72, 16)
        Me.lblPayDate.TabIndex = 4
        Me.lblPayDate.Text = "Pay Date:"
        '
        'dtpPayDate
        '
        Me.dtpPayDate.Location = New System.Drawing.Point(96, 52)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.Size = New System.Drawing.Size(124, 20)
        Me.dtpPayDate.TabIndex = 5
        Me.dtpPayDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(400, 148)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(296, 148)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        '
        'btnImport
        '
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnImport.Location = New System.Drawing.Point(88, 148)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(96, 24)
        Me.btnImport.TabIndex = 7
        Me.btnImport.Text = "Import"
        '
        'btnFileBrowse
        '
        Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFileBrowse.Location = New System.Drawing.Point(412, 20)
        Me.btnFileBrowse.Name = "btnFileBrowse"
        Me.btnFileBrowse.Size = New System.Drawing.Size(22, 20)
        Me.btnFileBrowse.TabIndex = 2
        Me.btnFileBrowse.Text = "..."
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(96, 20)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(312, 20)
        Me.txtFile.TabIndex = 1
        Me.txtFile.Text = ""
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(20, 24)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(72, 16)
        Me.lblFile.TabIndex = 0
        Me.lblFile.Text = "Import File:"
        '
        'frmIm_Form1099
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(518, 196)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.grpPeriod)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.dtpPayDate)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnFileBrowse)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmIm_Form1099"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Import Form 1099 Data"
        Me.grpPeriod.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
