Partial Class frmExAccount2nd_Expand : Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnAccounts As System.Windows.Forms.Button
    Friend WithEvents lbl_Level0 As System.Windows.Forms.Label
    Friend WithEvents lbl_Level1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Level2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Level0_Type As System.Windows.Forms.Label
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents lbl_Level1_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Level2_Type As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lst = New System.Windows.Forms.ListBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnAccounts = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.lbl_Level0 = New System.Windows.Forms.Label
        Me.lbl_Level1 = New System.Windows.Forms.Label
        Me.lbl_Level2 = New System.Windows.Forms.Label
        Me.lbl_Level0_Type = New System.Windows.Forms.Label
        Me.lblList = New System.Windows.Forms.Label
        Me.lbl_Level1_Type = New System.Windows.Forms.Label
        Me.lbl_Level2_Type = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(20, 84)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(264, 303)
        Me.lst.TabIndex = 7
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(304, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnAccounts
        '
        Me.btnAccounts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAccounts.Location = New System.Drawing.Point(304, 20)
        Me.btnAccounts.Name = "btnAccounts"
        Me.btnAccounts.Size = New System.Drawing.Size(104, 24)
        Me.btnAccounts.TabIndex = 8
        Me.btnAccounts.Text = "Setup Accounts..."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(304, 52)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        '
        'lbl_Level0
        '
        Me.lbl_Level0.Location = New System.Drawing.Point(104, 20)
        Me.lbl_Level0.Name = "lbl_Level0"
        Me.lbl_Level0.Size = New System.Drawing.Size(180, 16)
        Me.lbl_Level0.TabIndex = 1
        '
        'lbl_Level1
        '
        Me.lbl_Level1.Location = New System.Drawing.Point(104, 36)
        Me.lbl_Level1.Name = "lbl_Level1"
        Me.lbl_Level1.Size = New System.Drawing.Size(180, 16)
        Me.lbl_Level1.TabIndex = 3
        '
        'lbl_Level2
        '
        Me.lbl_Level2.Location = New System.Drawing.Point(104, 52)
        Me.lbl_Level2.Name = "lbl_Level2"
        Me.lbl_Level2.Size = New System.Drawing.Size(180, 16)
        Me.lbl_Level2.TabIndex = 5
        '
        'lbl_Level0_Type
        '
        Me.lbl_Level0_Type.Location = New System.Drawing.Point(24, 20)
        Me.lbl_Level0_Type.Name = "lbl_Level0_Type"
        Me.lbl_Level0_Type.Size = New System.Drawing.Size(76, 16)
        Me.lbl_Level0_Type.TabIndex = 0
        '
        'lblList
        '
        Me.lblList.Location = New System.Drawing.Point(24, 68)
        Me.lblList.Name = "lblList"
        Me.lblList.Size = New System.Drawing.Size(260, 16)
        Me.lblList.TabIndex = 6
        '
        'lbl_Level1_Type
        '
        Me.lbl_Level1_Type.Location = New System.Drawing.Point(24, 36)
        Me.lbl_Level1_Type.Name = "lbl_Level1_Type"
        Me.lbl_Level1_Type.Size = New System.Drawing.Size(76, 16)
        Me.lbl_Level1_Type.TabIndex = 2
        '
        'lbl_Level2_Type
        '
        Me.lbl_Level2_Type.Location = New System.Drawing.Point(24, 52)
        Me.lbl_Level2_Type.Name = "lbl_Level2_Type"
        Me.lbl_Level2_Type.Size = New System.Drawing.Size(76, 16)
        Me.lbl_Level2_Type.TabIndex = 4
        '
        'frmExAccount2nd_Expand
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(426, 408)
        Me.Controls.Add(Me.lbl_Level2_Type)
        Me.Controls.Add(Me.lbl_Level1_Type)
        Me.Controls.Add(Me.lblList)
        Me.Controls.Add(Me.lbl_Level0_Type)
        Me.Controls.Add(Me.lbl_Level2)
        Me.Controls.Add(Me.lbl_Level1)
        Me.Controls.Add(Me.lbl_Level0)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnAccounts)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExAccount2nd_Expand"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Universal Account Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
