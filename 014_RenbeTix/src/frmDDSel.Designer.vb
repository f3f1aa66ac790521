Partial Class frmDDSel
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

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblOriginator As System.Windows.Forms.Label
    Friend WithEvents cboOriginator As System.Windows.Forms.ComboBox
    Friend WithEvents rdoOne As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMany As System.Windows.Forms.RadioButton
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnOrg As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblOriginator = New System.Windows.Forms.Label
        Me.cboOriginator = New System.Windows.Forms.ComboBox
        Me.lst = New System.Windows.Forms.CheckedListBox
        Me.rdoOne = New System.Windows.Forms.RadioButton
        Me.rdoMany = New System.Windows.Forms.RadioButton
        Me.txtCoName = New System.Windows.Forms.TextBox
        Me.btnOrg = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Location = New System.Drawing.Point(272, 332)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(168, 332)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(64, 332)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'lblOriginator
        '
        Me.lblOriginator.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblOriginator.Location = New System.Drawing.Point(20, 20)
        Me.lblOriginator.Name = "lblOriginator"
        Me.lblOriginator.Size = New System.Drawing.Size(56, 16)
        Me.lblOriginator.TabIndex = 0
        Me.lblOriginator.Text = "Originator:"
        '
        'cboOriginator
        '
        Me.cboOriginator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOriginator.Location = New System.Drawing.Point(80, 16)
        Me.cboOriginator.Name = "cboOriginator"
        Me.cboOriginator.Size = New System.Drawing.Size(192, 21)
        Me.cboOriginator.TabIndex = 1
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(40, 116)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(328, 199)
        Me.lst.TabIndex = 6
        '
        'rdoOne
        '
        Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoOne.Location = New System.Drawing.Point(20, 48)
        Me.rdoOne.Name = "rdoOne"
        Me.rdoOne.Size = New System.Drawing.Size(332, 16)
        Me.rdoOne.TabIndex = 3
        Me.rdoOne.Text = "Include items from only the current company:"
        '
        'rdoMany
        '
        Me.rdoMany.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoMany.Location = New System.Drawing.Point(20, 96)
        Me.rdoMany.Name = "rdoMany"
        Me.rdoMany.Size = New System.Drawing.Size(332, 16)
        Me.rdoMany.TabIndex = 5
        Me.rdoMany.Text = "Include items from multiple companies."
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(40, 68)
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.ReadOnly = True
        Me.txtCoName.Size = New System.Drawing.Size(328, 20)
        Me.txtCoName.TabIndex = 4
        Me.txtCoName.TabStop = False
        Me.txtCoName.Text = ""
        '
        'btnOrg
        '
        Me.btnOrg.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOrg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOrg.Location = New System.Drawing.Point(276, 16)
        Me.btnOrg.Name = "btnOrg"
        Me.btnOrg.Size = New System.Drawing.Size(96, 24)
        Me.btnOrg.TabIndex = 2
        Me.btnOrg.Text = "Originator Setup..."
        '
        'frmDDSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(394, 376)
        Me.Controls.Add(Me.btnOrg)
        Me.Controls.Add(Me.txtCoName)
        Me.Controls.Add(Me.rdoMany)
        Me.Controls.Add(Me.rdoOne)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.cboOriginator)
        Me.Controls.Add(Me.lblOriginator)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDDSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Direct Deposit"
        Me.ResumeLayout(False)

    End Sub

End Class
