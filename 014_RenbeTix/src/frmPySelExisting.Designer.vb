Partial Public Class frmPySelExisting
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents lblVerbiage As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblModify As System.Windows.Forms.Label
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblAdd As System.Windows.Forms.Label
    Friend WithEvents lblModifyArrow As System.Windows.Forms.Label
    Friend WithEvents lblAddArrow As System.Windows.Forms.Label
    Friend WithEvents btnVoidAndModify As System.Windows.Forms.Button
    Friend WithEvents lblVoidAndModify As System.Windows.Forms.Label
    Friend WithEvents lblVoidAndModifyArrow As System.Windows.Forms.Label
    Friend WithEvents lblDeleteArrow As System.Windows.Forms.Label
    Friend WithEvents lblDelete As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblVoidArrow As System.Windows.Forms.Label
    Friend WithEvents lblVoid As System.Windows.Forms.Label
    Friend WithEvents btnVoid As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.lblVerbiage = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnModify = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnVoidAndModify = New System.Windows.Forms.Button
        Me.lblModify = New System.Windows.Forms.Label
        Me.lblVoidAndModify = New System.Windows.Forms.Label
        Me.lblAdd = New System.Windows.Forms.Label
        Me.lblModifyArrow = New System.Windows.Forms.Label
        Me.lblVoidAndModifyArrow = New System.Windows.Forms.Label
        Me.lblAddArrow = New System.Windows.Forms.Label
        Me.lblDeleteArrow = New System.Windows.Forms.Label
        Me.lblDelete = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.lblVoidArrow = New System.Windows.Forms.Label
        Me.lblVoid = New System.Windows.Forms.Label
        Me.btnVoid = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(24, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(60, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Employee:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(88, 16)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(196, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.TabStop = False
        Me.txtName.Text = ""
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(24, 44)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(60, 16)
        Me.lblPayDate.TabIndex = 2
        Me.lblPayDate.Text = "Pay Date:"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(88, 40)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Size = New System.Drawing.Size(108, 20)
        Me.txtDate.TabIndex = 3
        Me.txtDate.TabStop = False
        Me.txtDate.Text = ""
        '
        'lblVerbiage
        '
        Me.lblVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerbiage.Location = New System.Drawing.Point(24, 88)
        Me.lblVerbiage.Name = "lblVerbiage"
        Me.lblVerbiage.Size = New System.Drawing.Size(376, 52)
        Me.lblVerbiage.TabIndex = 4
        Me.lblVerbiage.Text = "A payroll record with this date already exists for this employee."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(304, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(304, 48)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'btnModify
        '
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(304, 152)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 9
        Me.btnModify.Text = "Modify..."
        '
        'btnAdd
        '
        Me.btnAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(304, 328)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 21
        Me.btnAdd.Text = "Add..."
        '
        'btnVoidAndModify
        '
        Me.btnVoidAndModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnVoidAndModify.Location = New System.Drawing.Point(304, 284)
        Me.btnVoidAndModify.Name = "btnVoidAndModify"
        Me.btnVoidAndModify.Size = New System.Drawing.Size(96, 24)
        Me.btnVoidAndModify.TabIndex = 18
        Me.btnVoidAndModify.Text = "Void and Modify..."
        '
        'lblModify
        '
        Me.lblModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblModify.Location = New System.Drawing.Point(24, 156)
        Me.lblModify.Name = "lblModify"
        Me.lblModify.Size = New System.Drawing.Size(252, 16)
        Me.lblModify.TabIndex = 7
        Me.lblModify.Text = "Click this button to modify this payroll record."
        '
        'lblVoidAndModify
        '
        Me.lblVoidAndModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVoidAndModify.Location = New System.Drawing.Point(24, 284)
        Me.lblVoidAndModify.Name = "lblVoidAndModify"
        Me.lblVoidAndModify.Size = New System.Drawing.Size(252, 32)
        Me.lblVoidAndModify.TabIndex = 16
        Me.lblVoidAndModify.Text = "Click this button to mark this payroll record as void and then create and modify " & _
        "a copy of the record."
        '
        'lblAdd
        '
        Me.lblAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdd.Location = New System.Drawing.Point(24, 328)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(252, 32)
        Me.lblAdd.TabIndex = 19
        Me.lblAdd.Text = "Click this button to leave this payroll record unchanged and add an additional pa" & _
        "yroll record."
        '
        'lblModifyArrow
        '
        Me.lblModifyArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblModifyArrow.Location = New System.Drawing.Point(280, 156)
        Me.lblModifyArrow.Name = "lblModifyArrow"
        Me.lblModifyArrow.Size = New System.Drawing.Size(20, 16)
        Me.lblModifyArrow.TabIndex = 8
        Me.lblModifyArrow.Text = "-->"
        '
        'lblVoidAndModifyArrow
        '
        Me.lblVoidAndModifyArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVoidAndModifyArrow.Location = New System.Drawing.Point(280, 288)
        Me.lblVoidAndModifyArrow.Name = "lblVoidAndModifyArrow"
        Me.lblVoidAndModifyArrow.Size = New System.Drawing.Size(20, 16)
        Me.lblVoidAndModifyArrow.TabIndex = 17
        Me.lblVoidAndModifyArrow.Text = "-->"
        '
        'lblAddArrow
        '
        Me.lblAddArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddArrow.Location = New System.Drawing.Point(280, 332)
        Me.lblAddArrow.Name = "lblAddArrow"
        Me.lblAddArrow.Size = New System.Drawing.Size(20, 16)
        Me.lblAddArrow.TabIndex = 20
        Me.lblAddArrow.Text = "-->"
        '
        'lblDeleteArrow
        '
        Me.lblDeleteArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDeleteArrow.Location = New System.Drawing.Point(280, 200)
        Me.lblDeleteArrow.Name = "lblDeleteArrow"
        Me.lblDeleteArrow.Size = New System.Drawing.Size(20, 16)
        Me.lblDeleteArrow.TabIndex = 11
        Me.lblDeleteArrow.Text = "-->"
        '
        'lblDelete
        '
        Me.lblDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDelete.Location = New System.Drawing.Point(24, 200)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(252, 16)
        Me.lblDelete.TabIndex = 10
        Me.lblDelete.Text = "Click this button to delete this payroll record."
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(304, 196)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 12
        Me.btnDelete.Text = "Delete"
        '
        'lblVoidArrow
        '
        Me.lblVoidArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVoidArrow.Location = New System.Drawing.Point(280, 244)
        Me.lblVoidArrow.Name = "lblVoidArrow"
        Me.lblVoidArrow.Size = New System.Drawing.Size(20, 16)
        Me.lblVoidArrow.TabIndex = 14
        Me.lblVoidArrow.Text = "-->"
        '
        'lblVoid
        '
        Me.lblVoid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVoid.Location = New System.Drawing.Point(24, 244)
        Me.lblVoid.Name = "lblVoid"
        Me.lblVoid.Size = New System.Drawing.Size(252, 16)
        Me.lblVoid.TabIndex = 13
        Me.lblVoid.Text = "Click this button to mark this payroll record as void."
        '
        'btnVoid
        '
        Me.btnVoid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnVoid.Location = New System.Drawing.Point(304, 240)
        Me.btnVoid.Name = "btnVoid"
        Me.btnVoid.Size = New System.Drawing.Size(96, 24)
        Me.btnVoid.TabIndex = 15
        Me.btnVoid.Text = "Void"
        '
        'frmPySelExisting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(422, 380)
        Me.Controls.Add(Me.lblVoidArrow)
        Me.Controls.Add(Me.lblVoid)
        Me.Controls.Add(Me.btnVoid)
        Me.Controls.Add(Me.lblDeleteArrow)
        Me.Controls.Add(Me.lblDelete)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.lblAddArrow)
        Me.Controls.Add(Me.lblVoidAndModifyArrow)
        Me.Controls.Add(Me.lblModifyArrow)
        Me.Controls.Add(Me.lblAdd)
        Me.Controls.Add(Me.lblVoidAndModify)
        Me.Controls.Add(Me.lblModify)
        Me.Controls.Add(Me.btnVoidAndModify)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblVerbiage)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.lblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPySelExisting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Existing Payroll Record"
        Me.ResumeLayout(False)

    End Sub

End Class
