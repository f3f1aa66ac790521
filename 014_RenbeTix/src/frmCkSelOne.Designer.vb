Partial Class frmCkSelOne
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
    Friend WithEvents lblPayee As System.Windows.Forms.Label
    Friend WithEvents txtPayee As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblCheckNumber As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnAccount As System.Windows.Forms.Button
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents grpCheck As System.Windows.Forms.GroupBox
    Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
    Friend WithEvents btnCheckDisplay As System.Windows.Forms.Button
    Friend WithEvents btnCheckPrint As System.Windows.Forms.Button
    Friend WithEvents btnCheckOptions As System.Windows.Forms.Button
    Friend WithEvents btnSummaryDisplay As System.Windows.Forms.Button
    Friend WithEvents btnSummaryPrint As System.Windows.Forms.Button
    Friend WithEvents btnSummaryOptions As System.Windows.Forms.Button
    Friend WithEvents lblDD As System.Windows.Forms.Label
    Friend WithEvents btnSummaryEmail As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblPayee = New System.Windows.Forms.Label
        Me.txtPayee = New System.Windows.Forms.TextBox
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.lblAccount = New System.Windows.Forms.Label
        Me.txtAccount = New System.Windows.Forms.TextBox
        Me.lblCheckNumber = New System.Windows.Forms.Label
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.btnCheckDisplay = New System.Windows.Forms.Button
        Me.btnCheckPrint = New System.Windows.Forms.Button
        Me.btnCheckOptions = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnAccount = New System.Windows.Forms.Button
        Me.grpCheck = New System.Windows.Forms.GroupBox
        Me.grpSummary = New System.Windows.Forms.GroupBox
        Me.btnSummaryEmail = New System.Windows.Forms.Button
        Me.btnSummaryDisplay = New System.Windows.Forms.Button
        Me.btnSummaryPrint = New System.Windows.Forms.Button
        Me.btnSummaryOptions = New System.Windows.Forms.Button
        Me.lblDD = New System.Windows.Forms.Label
        Me.grpCheck.SuspendLayout()
        Me.grpSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPayee
        '
        Me.lblPayee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayee.Location = New System.Drawing.Point(20, 48)
        Me.lblPayee.Name = "lblPayee"
        Me.lblPayee.Size = New System.Drawing.Size(96, 16)
        Me.lblPayee.TabIndex = 2
        Me.lblPayee.Text = "Payee:"
        '
        'txtPayee
        '
        Me.txtPayee.Location = New System.Drawing.Point(120, 44)
        Me.txtPayee.Name = "txtPayee"
        Me.txtPayee.ReadOnly = True
        Me.txtPayee.Size = New System.Drawing.Size(216, 20)
        Me.txtPayee.TabIndex = 3
        Me.txtPayee.TabStop = False
        Me.txtPayee.Text = ""
        '
        'lblAmount
        '
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.Location = New System.Drawing.Point(20, 76)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(96, 16)
        Me.lblAmount.TabIndex = 4
        Me.lblAmount.Text = "Amount:"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(120, 72)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.ReadOnly = True
        Me.txtAmount.Size = New System.Drawing.Size(112, 20)
        Me.txtAmount.TabIndex = 5
        Me.txtAmount.TabStop = False
        Me.txtAmount.Text = ""
        '
        'lblAccount
        '
        Me.lblAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccount.Location = New System.Drawing.Point(20, 104)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(96, 16)
        Me.lblAccount.TabIndex = 6
        Me.lblAccount.Text = "Checking Account:"
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(120, 100)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.ReadOnly = True
        Me.txtAccount.Size = New System.Drawing.Size(216, 20)
        Me.txtAccount.TabIndex = 7
        Me.txtAccount.TabStop = False
        Me.txtAccount.Text = ""
        '
        'lblCheckNumber
        '
        Me.lblCheckNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCheckNumber.Location = New System.Drawing.Point(20, 132)
        Me.lblCheckNumber.Name = "lblCheckNumber"
        Me.lblCheckNumber.Size = New System.Drawing.Size(96, 16)
        Me.lblCheckNumber.TabIndex = 8
        Me.lblCheckNumber.Text = "Check Number:"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(120, 128)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(112, 20)
        Me.txtNumber.TabIndex = 9
        Me.txtNumber.Text = ""
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(120, 16)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Size = New System.Drawing.Size(112, 20)
        Me.txtDate.TabIndex = 1
        Me.txtDate.TabStop = False
        Me.txtDate.Text = ""
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(20, 20)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(96, 16)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date:"
        '
        'btnCheckDisplay
        '
        Me.btnCheckDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckDisplay.Location = New System.Drawing.Point(20, 24)
        Me.btnCheckDisplay.Name = "btnCheckDisplay"
        Me.btnCheckDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckDisplay.TabIndex = 10
        Me.btnCheckDisplay.Text = "Display"
        '
        'btnCheckPrint
        '
        Me.btnCheckPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckPrint.Location = New System.Drawing.Point(20, 56)
        Me.btnCheckPrint.Name = "btnCheckPrint"
        Me.btnCheckPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckPrint.TabIndex = 11
        Me.btnCheckPrint.Text = "Print"
        '
        'btnCheckOptions
        '
        Me.btnCheckOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckOptions.Location = New System.Drawing.Point(20, 88)
        Me.btnCheckOptions.Name = "btnCheckOptions"
        Me.btnCheckOptions.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckOptions.TabIndex = 12
        Me.btnCheckOptions.Text = "Options..."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(412, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(412, 48)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 14
        Me.btnHelp.Text = "Help"
        '
        'btnAccount
        '
        Me.btnAccount.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAccount.Location = New System.Drawing.Point(344, 100)
        Me.btnAccount.Name = "btnAccount"
        Me.btnAccount.Size = New System.Drawing.Size(104, 24)
        Me.btnAccount.TabIndex = 15
        Me.btnAccount.Text = "Setup Account...."
        '
        'grpCheck
        '
        Me.grpCheck.Controls.Add(Me.btnCheckDisplay)
        Me.grpCheck.Controls.Add(Me.btnCheckPrint)
        Me.grpCheck.Controls.Add(Me.btnCheckOptions)
        Me.grpCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCheck.Location = New System.Drawing.Point(120, 164)
        Me.grpCheck.Name = "grpCheck"
        Me.grpCheck.Size = New System.Drawing.Size(136, 160)
        Me.grpCheck.TabIndex = 16
        Me.grpCheck.TabStop = False
        Me.grpCheck.Text = "Check"
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.btnSummaryEmail)
        Me.grpSummary.Controls.Add(Me.btnSummaryDisplay)
        Me.grpSummary.Controls.Add(Me.btnSummaryPrint)
        Me.grpSummary.Controls.Add(Me.btnSummaryOptions)
        Me.grpSummary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSummary.Location = New System.Drawing.Point(272, 164)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(136, 160)
        Me.grpSummary.TabIndex = 17
        Me.grpSummary.TabStop = False
        Me.grpSummary.Text = "Summary"
        '
        'btnSummaryEmail
        '
        Me.btnSummaryEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryEmail.Location = New System.Drawing.Point(20, 88)
        Me.btnSummaryEmail.Name = "btnSummaryEmail"
        Me.btnSummaryEmail.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryEmail.TabIndex = 16
        Me.btnSummaryEmail.Text = "Email"
        '
        'btnSummaryDisplay
        '
        Me.btnSummaryDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryDisplay.Location = New System.Drawing.Point(20, 24)
        Me.btnSummaryDisplay.Name = "btnSummaryDisplay"
        Me.btnSummaryDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryDisplay.TabIndex = 13
        Me.btnSummaryDisplay.Text = "Display"
        '
        'btnSummaryPrint
        '
        Me.btnSummaryPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryPrint.Location = New System.Drawing.Point(20, 56)
        Me.btnSummaryPrint.Name = "btnSummaryPrint"
        Me.btnSummaryPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryPrint.TabIndex = 14
        Me.btnSummaryPrint.Text = "Print"
        '
        'btnSummaryOptions
        '
        Me.btnSummaryOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryOptions.Location = New System.Drawing.Point(20, 120)
        Me.btnSummaryOptions.Name = "btnSummaryOptions"
        Me.btnSummaryOptions.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryOptions.TabIndex = 15
        Me.btnSummaryOptions.Text = "Options..."
        '
        'lblDD
        '
        Me.lblDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDD.Location = New System.Drawing.Point(244, 76)
        Me.lblDD.Name = "lblDD"
        Me.lblDD.Size = New System.Drawing.Size(156, 16)
        Me.lblDD.TabIndex = 18
        '
        'frmCkSelOne
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(526, 348)
        Me.Controls.Add(Me.lblDD)
        Me.Controls.Add(Me.grpSummary)
        Me.Controls.Add(Me.grpCheck)
        Me.Controls.Add(Me.btnAccount)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblCheckNumber)
        Me.Controls.Add(Me.txtAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.txtPayee)
        Me.Controls.Add(Me.lblPayee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkSelOne"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Print a Check"
        Me.grpCheck.ResumeLayout(False)
        Me.grpSummary.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
