<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtPyRepairPots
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
    Friend WithEvents grpEm As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAllEm As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEmOne As System.Windows.Forms.RadioButton
    Friend WithEvents cboEm As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpItem As System.Windows.Forms.GroupBox
    Friend WithEvents rdoItemAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoItemOne As System.Windows.Forms.RadioButton
    Friend WithEvents cboItem As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpEm = New System.Windows.Forms.GroupBox
        Me.cboEm = New System.Windows.Forms.ComboBox
        Me.rdoEmOne = New System.Windows.Forms.RadioButton
        Me.rdoAllEm = New System.Windows.Forms.RadioButton
        Me.grpItem = New System.Windows.Forms.GroupBox
        Me.cboItem = New System.Windows.Forms.ComboBox
        Me.rdoItemOne = New System.Windows.Forms.RadioButton
        Me.rdoItemAll = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpEm.SuspendLayout()
        Me.grpItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpEm
        '
        Me.grpEm.Controls.Add(Me.cboEm)
        Me.grpEm.Controls.Add(Me.rdoEmOne)
        Me.grpEm.Controls.Add(Me.rdoAllEm)
        Me.grpEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpEm.Location = New System.Drawing.Point(16, 16)
        Me.grpEm.Name = "grpEm"
        Me.grpEm.Size = New System.Drawing.Size(388, 80)
        Me.grpEm.TabIndex = 0
        Me.grpEm.TabStop = False
        Me.grpEm.Text = "Select Employee(s)"
        '
        'cboEm
        '
        Me.cboEm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEm.Enabled = False
        Me.cboEm.Location = New System.Drawing.Point(152, 44)
        Me.cboEm.MaxDropDownItems = 50
        Me.cboEm.Name = "cboEm"
        Me.cboEm.Size = New System.Drawing.Size(216, 21)
        Me.cboEm.TabIndex = 2
        '
        'rdoEmOne
        '
        Me.rdoEmOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoEmOne.Location = New System.Drawing.Point(16, 48)
        Me.rdoEmOne.Name = "rdoEmOne"
        Me.rdoEmOne.Size = New System.Drawing.Size(132, 16)
        Me.rdoEmOne.TabIndex = 1
        Me.rdoEmOne.Text = "Repair one employee:"
        '
        'rdoAllEm
        '
        Me.rdoAllEm.Checked = True
        Me.rdoAllEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAllEm.Location = New System.Drawing.Point(16, 24)
        Me.rdoAllEm.Name = "rdoAllEm"
        Me.rdoAllEm.Size = New System.Drawing.Size(196, 16)
        Me.rdoAllEm.TabIndex = 0
        Me.rdoAllEm.TabStop = True
        Me.rdoAllEm.Text = "Repair all employees."
        '
        'grpItem
        '
        Me.grpItem.Controls.Add(Me.cboItem)
        Me.grpItem.Controls.Add(Me.rdoItemOne)
        Me.grpItem.Controls.Add(Me.rdoItemAll)
        Me.grpItem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpItem.Location = New System.Drawing.Point(16, 112)
        Me.grpItem.Name = "grpItem"
        Me.grpItem.Size = New System.Drawing.Size(388, 80)
        Me.grpItem.TabIndex = 1
        Me.grpItem.TabStop = False
        Me.grpItem.Text = "Select Item(s)"
        '
        'cboItem
        '
        Me.cboItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItem.Enabled = False
        Me.cboItem.Location = New System.Drawing.Point(152, 44)
        Me.cboItem.MaxDropDownItems = 50
        Me.cboItem.Name = "cboItem"
        Me.cboItem.Size = New System.Drawing.Size(216, 21)
        Me.cboItem.TabIndex = 2
        '
        'rdoItemOne
        '
        Me.rdoItemOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoItemOne.Location = New System.Drawing.Point(16, 48)
        Me.rdoItemOne.Name = "rdoItemOne"
        Me.rdoItemOne.Size = New System.Drawing.Size(112, 16)
        Me.rdoItemOne.TabIndex = 1
        Me.rdoItemOne.Text = "Repair one item:"
        '
        'rdoItemAll
        '
        Me.rdoItemAll.Checked = True
        Me.rdoItemAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoItemAll.Location = New System.Drawing.Point(16, 24)
        Me.rdoItemAll.Name = "rdoItemAll"
        Me.rdoItemAll.Size = New System.Drawing.Size(196, 16)
        Me.rdoItemAll.TabIndex = 0
        Me.rdoItemAll.TabStop = True
        Me.rdoItemAll.Text = "Repair all company paid taxes."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(100, 212)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(204, 212)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(308, 212)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'frmUtPyRepairPots
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(422, 256)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpItem)
        Me.Controls.Add(Me.grpEm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUtPyRepairPots"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Repair Payroll Records Entered Out of Chronological Order"
        Me.grpEm.ResumeLayout(False)
        Me.grpItem.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
