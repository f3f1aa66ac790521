Partial Class frmRpStackSetMod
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cbo As System.Windows.Forms.ComboBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptUP As RenbeTix.Controls.RepeatButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblDiscription As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.cbo = New System.Windows.Forms.ComboBox
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.ListBox
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.rptUP = New RenbeTix.Controls.RepeatButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.chk = New System.Windows.Forms.CheckBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblDiscription = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(16, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(88, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Stack Set Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(108, 12)
        Me.txtName.MaxLength = 25
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(164, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = ""
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(468, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'cbo
        '
        Me.cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo.Location = New System.Drawing.Point(108, 36)
        Me.cbo.Name = "cbo"
        Me.cbo.Size = New System.Drawing.Size(164, 21)
        Me.cbo.TabIndex = 3
        '
        'lblPeriod
        '
        Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPeriod.Location = New System.Drawing.Point(16, 40)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(88, 16)
        Me.lblPeriod.TabIndex = 2
        Me.lblPeriod.Text = "Default Period:"
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(16, 80)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(396, 277)
        Me.lst.TabIndex = 4
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(428, 208)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Down
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 12
        Me.rptDown.TabStop = False
        '
        'rptUP
        '
        Me.rptUP.Location = New System.Drawing.Point(428, 180)
        Me.rptUP.Name = "rptUP"
        Me.rptUP.Orientation = RenbeTix.Support.cEnumB.Orientation.Up
        Me.rptUP.Size = New System.Drawing.Size(20, 20)
        Me.rptUP.TabIndex = 11
        Me.rptUP.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(468, 52)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        '
        'chk
        '
        Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk.Location = New System.Drawing.Point(16, 364)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(212, 16)
        Me.chk.TabIndex = 5
        Me.chk.Text = "Sort alphabetically."
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(468, 96)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "Add a Stack..."
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(468, 128)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(96, 24)
        Me.btnRemove.TabIndex = 9
        Me.btnRemove.Text = "Remove a Stack"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(468, 172)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'lblDiscription
        '
        Me.lblDiscription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDiscription.Location = New System.Drawing.Point(16, 64)
        Me.lblDiscription.Name = "lblDiscription"
        Me.lblDiscription.Size = New System.Drawing.Size(252, 16)
        Me.lblDiscription.TabIndex = 13
        Me.lblDiscription.Text = "Report Stacks in this Set:"
        '
        'frmRpStackSetMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(582, 404)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.lblDiscription)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.chk)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.rptUP)
        Me.Controls.Add(Me.cbo)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpStackSetMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Stack Set Setup"
        Me.ResumeLayout(False)

    End Sub
End Class
