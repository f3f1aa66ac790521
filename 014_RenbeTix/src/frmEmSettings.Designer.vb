Partial Class frmEmSettings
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chkAutoIncrement As System.Windows.Forms.CheckBox
    Friend WithEvents lblAutoIncrement As System.Windows.Forms.Label
    Friend WithEvents txtAutoIncrement As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoPad As System.Windows.Forms.CheckBox
    Friend WithEvents lblDefaultEm As System.Windows.Forms.Label
    Friend WithEvents cboDefaultEm As System.Windows.Forms.ComboBox
    Friend WithEvents grpDefaultEm As System.Windows.Forms.GroupBox
    Friend WithEvents grpEmNumber As System.Windows.Forms.GroupBox
    Friend WithEvents lblAutoPad As System.Windows.Forms.Label
    Friend WithEvents nudAutoPad As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAutoPadApply As System.Windows.Forms.CheckBox
    Friend WithEvents chkMarkDefault As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.chkAutoIncrement = New System.Windows.Forms.CheckBox()
        Me.lblAutoIncrement = New System.Windows.Forms.Label()
        Me.txtAutoIncrement = New System.Windows.Forms.TextBox()
        Me.chkAutoPad = New System.Windows.Forms.CheckBox()
        Me.lblAutoPad = New System.Windows.Forms.Label()
        Me.nudAutoPad = New System.Windows.Forms.NumericUpDown()
        Me.lblDefaultEm = New System.Windows.Forms.Label()
        Me.cboDefaultEm = New System.Windows.Forms.ComboBox()
        Me.chkAutoPadApply = New System.Windows.Forms.CheckBox()
        Me.grpDefaultEm = New System.Windows.Forms.GroupBox()
        Me.grpEmNumber = New System.Windows.Forms.GroupBox()
        Me.chkMarkDefault = New System.Windows.Forms.CheckBox()
        CType(Me.nudAutoPad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDefaultEm.SuspendLayout()
        Me.grpEmNumber.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(108, 304)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(212, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Location = New System.Drawing.Point(316, 304)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'chkAutoIncrement
        '
        Me.chkAutoIncrement.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkAutoIncrement.Location = New System.Drawing.Point(16, 28)
        Me.chkAutoIncrement.Name = "chkAutoIncrement"
        Me.chkAutoIncrement.Size = New System.Drawing.Size(340, 20)
        Me.chkAutoIncrement.TabIndex = 0
        Me.chkAutoIncrement.Text = "Automatically add an employee number for new employees"
        '
        'lblAutoIncrement
        '
        Me.lblAutoIncrement.Enabled = False
        Me.lblAutoIncrement.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblAutoIncrement.Location = New System.Drawing.Point(32, 56)
        Me.lblAutoIncrement.Name = "lblAutoIncrement"
        Me.lblAutoIncrement.Size = New System.Drawing.Size(92, 16)
        Me.lblAutoIncrement.TabIndex = 1
        Me.lblAutoIncrement.Text = "Next Number:"
        '
        'txtAutoIncrement
        '
        Me.txtAutoIncrement.Enabled = False
        Me.txtAutoIncrement.Location = New System.Drawing.Point(132, 56)
        Me.txtAutoIncrement.Name = "txtAutoIncrement"
        Me.txtAutoIncrement.Size = New System.Drawing.Size(108, 20)
        Me.txtAutoIncrement.TabIndex = 2
        Me.txtAutoIncrement.Text = ""
        '
        'chkAutoPad
        '
        Me.chkAutoPad.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkAutoPad.Location = New System.Drawing.Point(16, 84)
        Me.chkAutoPad.Name = "chkAutoPad"
        Me.chkAutoPad.Size = New System.Drawing.Size(296, 16)
        Me.chkAutoPad.TabIndex = 3
        Me.chkAutoPad.Text = "Automatically pad new employee numbers with zeros."
        '
        'lblAutoPad
        '
        Me.lblAutoPad.Enabled = False
        Me.lblAutoPad.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblAutoPad.Location = New System.Drawing.Point(32, 108)
        Me.lblAutoPad.Name = "lblAutoPad"
        Me.lblAutoPad.Size = New System.Drawing.Size(92, 16)
        Me.lblAutoPad.TabIndex = 4
        Me.lblAutoPad.Text = "Number of Digits:"
        '
        'nudAutoPad
        '
        Me.nudAutoPad.Enabled = False
        Me.nudAutoPad.Location = New System.Drawing.Point(132, 108)
        Me.nudAutoPad.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudAutoPad.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAutoPad.Name = "nudAutoPad"
        Me.nudAutoPad.Size = New System.Drawing.Size(44, 20)
        Me.nudAutoPad.TabIndex = 5
        Me.nudAutoPad.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'lblDefaultEm
        '
        Me.lblDefaultEm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblDefaultEm.Location = New System.Drawing.Point(16, 28)
        Me.lblDefaultEm.Name = "lblDefaultEm"
        Me.lblDefaultEm.Size = New System.Drawing.Size(96, 16)
        Me.lblDefaultEm.TabIndex = 0
        Me.lblDefaultEm.Text = "Employee Name:"
        '
        'cboDefaultEm
        '
        Me.cboDefaultEm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultEm.Location = New System.Drawing.Point(120, 24)
        Me.cboDefaultEm.Name = "cboDefaultEm"
        Me.cboDefaultEm.Size = New System.Drawing.Size(260, 21)
        Me.cboDefaultEm.TabIndex = 1
        '
        'chkAutoPadApply
        '
        Me.chkAutoPadApply.Enabled = False
        Me.chkAutoPadApply.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkAutoPadApply.Location = New System.Drawing.Point(32, 132)
        Me.chkAutoPadApply.Name = "chkAutoPadApply"
        Me.chkAutoPadApply.Size = New System.Drawing.Size(284, 16)
        Me.chkAutoPadApply.TabIndex = 6
        Me.chkAutoPadApply.Text = "Apply pad to all existing employees."
        '
        'grpDefaultEm
        '
        Me.grpDefaultEm.Controls.Add(Me.chkMarkDefault)
        Me.grpDefaultEm.Controls.Add(Me.lblDefaultEm)
        Me.grpDefaultEm.Controls.Add(Me.cboDefaultEm)
        Me.grpDefaultEm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.grpDefaultEm.Location = New System.Drawing.Point(20, 16)
        Me.grpDefaultEm.Name = "grpDefaultEm"
        Me.grpDefaultEm.Size = New System.Drawing.Size(396, 88)
        Me.grpDefaultEm.TabIndex = 0
        Me.grpDefaultEm.TabStop = False
        Me.grpDefaultEm.Text = "Default Employee"
        '
        'grpEmNumber
        '
        Me.grpEmNumber.Controls.Add(Me.lblAutoIncrement)
        Me.grpEmNumber.Controls.Add(Me.lblAutoPad)
        Me.grpEmNumber.Controls.Add(Me.chkAutoPadApply)
        Me.grpEmNumber.Controls.Add(Me.chkAutoPad)
        Me.grpEmNumber.Controls.Add(Me.chkAutoIncrement)
        Me.grpEmNumber.Controls.Add(Me.txtAutoIncrement)
        Me.grpEmNumber.Controls.Add(Me.nudAutoPad)
        Me.grpEmNumber.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.grpEmNumber.Location = New System.Drawing.Point(16, 116)
        Me.grpEmNumber.Name = "grpEmNumber"
        Me.grpEmNumber.Size = New System.Drawing.Size(400, 172)
        Me.grpEmNumber.TabIndex = 1
        Me.grpEmNumber.TabStop = False
        Me.grpEmNumber.Text = "Employee Number"
        '
        'chkMarkDefault
        '
        Me.chkMarkDefault.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkMarkDefault.Location = New System.Drawing.Point(16, 56)
        Me.chkMarkDefault.Name = "chkMarkDefault"
        Me.chkMarkDefault.Size = New System.Drawing.Size(360, 16)
        Me.chkMarkDefault.TabIndex = 2
        Me.chkMarkDefault.Text = "Mark default employee in list."
        '
        'frmEmSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(434, 344)
        Me.Controls.Add(Me.grpEmNumber)
        Me.Controls.Add(Me.grpDefaultEm)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Employee Setup Settings"
        CType(Me.nudAutoPad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefaultEm.ResumeLayout(False)
        Me.grpEmNumber.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
