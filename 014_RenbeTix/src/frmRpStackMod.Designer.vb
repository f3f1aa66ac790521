<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpStackMod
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

    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents cbo As System.Windows.Forms.ComboBox
    Friend WithEvents tre As System.Windows.Forms.TreeView
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents chkExpand As System.Windows.Forms.CheckBox
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptUP As RenbeTix.Controls.RepeatButton
    Friend WithEvents chkIncludeCover As System.Windows.Forms.CheckBox
    Friend WithEvents btnCover As System.Windows.Forms.Button
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents lblReports As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.cbo = New System.Windows.Forms.ComboBox
        Me.tre = New System.Windows.Forms.TreeView
        Me.lst = New System.Windows.Forms.ListBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.chkExpand = New System.Windows.Forms.CheckBox
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.rptUP = New RenbeTix.Controls.RepeatButton
        Me.chkIncludeCover = New System.Windows.Forms.CheckBox
        Me.btnCover = New System.Windows.Forms.Button
        Me.grp = New System.Windows.Forms.GroupBox
        Me.lblAvailable = New System.Windows.Forms.Label
        Me.lblReports = New System.Windows.Forms.Label
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(20, 24)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(76, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Stack Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(100, 20)
        Me.txtName.MaxLength = 25
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(164, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = ""
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(368, 432)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(472, 432)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(576, 432)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'lblPeriod
        '
        Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPeriod.Location = New System.Drawing.Point(20, 52)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(76, 16)
        Me.lblPeriod.TabIndex = 2
        Me.lblPeriod.Text = "Default Period:"
        '
        'cbo
        '
        Me.cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo.Location = New System.Drawing.Point(100, 48)
        Me.cbo.Name = "cbo"
        Me.cbo.Size = New System.Drawing.Size(164, 21)
        Me.cbo.TabIndex = 3
        '
        'tre
        '
        Me.tre.AllowDrop = True
        Me.tre.HideSelection = False
        Me.tre.ImageIndex = -1
        Me.tre.Location = New System.Drawing.Point(20, 116)
        Me.tre.Name = "tre"
        Me.tre.SelectedImageIndex = -1
        Me.tre.Size = New System.Drawing.Size(288, 300)
        Me.tre.TabIndex = 4
        '
        'lst
        '
        Me.lst.AllowDrop = True
        Me.lst.Location = New System.Drawing.Point(388, 116)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(284, 303)
        Me.lst.TabIndex = 8
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(320, 172)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(56, 24)
        Me.btnAdd.TabIndex = 9
        Me.btnAdd.Text = "Add >"
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(320, 208)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(56, 24)
        Me.btnRemove.TabIndex = 10
        Me.btnRemove.Text = "Remove"
        '
        'chkExpand
        '
        Me.chkExpand.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExpand.Location = New System.Drawing.Point(20, 424)
        Me.chkExpand.Name = "chkExpand"
        Me.chkExpand.Size = New System.Drawing.Size(84, 16)
        Me.chkExpand.TabIndex = 5
        Me.chkExpand.Text = "Expand all."
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(684, 204)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Down
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 12
        Me.rptDown.TabStop = False
        '
        'rptUP
        '
        Me.rptUP.Location = New System.Drawing.Point(684, 176)
        Me.rptUP.Name = "rptUP"
        Me.rptUP.Orientation = RenbeTix.Support.cEnumB.Orientation.Up
        Me.rptUP.Size = New System.Drawing.Size(20, 20)
        Me.rptUP.TabIndex = 11
        Me.rptUP.TabStop = False
        '
        'chkIncludeCover
        '
        Me.chkIncludeCover.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeCover.Location = New System.Drawing.Point(428, 24)
        Me.chkIncludeCover.Name = "chkIncludeCover"
        Me.chkIncludeCover.Size = New System.Drawing.Size(136, 16)
        Me.chkIncludeCover.TabIndex = 6
        Me.chkIncludeCover.Text = "Include a cover sheet."
        '
        'btnCover
        '
        Me.btnCover.Enabled = False
        Me.btnCover.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCover.Location = New System.Drawing.Point(568, 20)
        Me.btnCover.Name = "btnCover"
        Me.btnCover.Size = New System.Drawing.Size(96, 24)
        Me.btnCover.TabIndex = 7
        Me.btnCover.Text = "Options..."
        '
        'grp
        '
        Me.grp.Controls.Add(Me.btnCover)
        Me.grp.Controls.Add(Me.lblName)
        Me.grp.Controls.Add(Me.cbo)
        Me.grp.Controls.Add(Me.chkIncludeCover)
        Me.grp.Controls.Add(Me.txtName)
        Me.grp.Controls.Add(Me.lblPeriod)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(20, 12)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(688, 80)
        Me.grp.TabIndex = 16
        Me.grp.TabStop = False
        '
        'lblAvailable
        '
        Me.lblAvailable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAvailable.Location = New System.Drawing.Point(24, 100)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(172, 16)
        Me.lblAvailable.TabIndex = 17
        Me.lblAvailable.Text = "Available Reports:"
        '
        'lblReports
        '
        Me.lblReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReports.Location = New System.Drawing.Point(392, 100)
        Me.lblReports.Name = "lblReports"
        Me.lblReports.Size = New System.Drawing.Size(172, 16)
        Me.lblReports.TabIndex = 18
        Me.lblReports.Text = "Reports in this Stack:"
        '
        'frmRpStackMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(726, 468)
        Me.Controls.Add(Me.lblReports)
        Me.Controls.Add(Me.lblAvailable)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.rptUP)
        Me.Controls.Add(Me.chkExpand)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.tre)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpStackMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Report Stack"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
