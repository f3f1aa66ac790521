<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMM1099Sel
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
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents rdoMany As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOne As System.Windows.Forms.RadioButton
    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lnkCheck As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkClear As System.Windows.Forms.LinkLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtCoName = New System.Windows.Forms.TextBox()
        Me.rdoMany = New System.Windows.Forms.RadioButton()
        Me.rdoOne = New System.Windows.Forms.RadioButton()
        Me.lst = New System.Windows.Forms.CheckedListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lnkCheck = New System.Windows.Forms.LinkLabel()
        Me.lnkClear = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(40, 40)
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.ReadOnly = True
        Me.txtCoName.Size = New System.Drawing.Size(328, 20)
        Me.txtCoName.TabIndex = 1
        Me.txtCoName.TabStop = False
        Me.txtCoName.Text = ""
        '
        'rdoMany
        '
        Me.rdoMany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMany.Location = New System.Drawing.Point(20, 68)
        Me.rdoMany.Name = "rdoMany"
        Me.rdoMany.Size = New System.Drawing.Size(332, 16)
        Me.rdoMany.TabIndex = 2
        Me.rdoMany.Text = "Include data from multiple companies."
        '
        'rdoOne
        '
        Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOne.Location = New System.Drawing.Point(20, 20)
        Me.rdoOne.Name = "rdoOne"
        Me.rdoOne.Size = New System.Drawing.Size(332, 16)
        Me.rdoOne.TabIndex = 0
        Me.rdoOne.Text = "Include data from only the current company:"
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(40, 88)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(328, 274)
        Me.lst.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(388, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(388, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(388, 48)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        '
        'lnkCheck
        '
        Me.lnkCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkCheck.Location = New System.Drawing.Point(308, 368)
        Me.lnkCheck.Name = "lnkCheck"
        Me.lnkCheck.Size = New System.Drawing.Size(56, 16)
        Me.lnkCheck.TabIndex = 5
        Me.lnkCheck.TabStop = True
        Me.lnkCheck.Text = "Check All"
        '
        'lnkClear
        '
        Me.lnkClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkClear.Location = New System.Drawing.Point(248, 368)
        Me.lnkClear.Name = "lnkClear"
        Me.lnkClear.Size = New System.Drawing.Size(52, 16)
        Me.lnkClear.TabIndex = 4
        Me.lnkClear.TabStop = True
        Me.lnkClear.Text = "Clear All"
        '
        'frmMM1099Sel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(502, 396)
        Me.Controls.Add(Me.lnkCheck)
        Me.Controls.Add(Me.lnkClear)
        Me.Controls.Add(Me.txtCoName)
        Me.Controls.Add(Me.rdoMany)
        Me.Controls.Add(Me.rdoOne)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMM1099Sel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 1099 Magnetic Media"
        Me.ResumeLayout(False)

    End Sub

End Class
