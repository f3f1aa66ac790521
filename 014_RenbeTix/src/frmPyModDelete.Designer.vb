<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPyModDelete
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
    Friend WithEvents lblVerbiage As System.Windows.Forms.Label
    Friend WithEvents btnVoid As System.Windows.Forms.Button
    Friend WithEvents lblVoid As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblVoidArrow As System.Windows.Forms.Label
    Friend WithEvents lblModifyArrow As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblVerbiage = New System.Windows.Forms.Label
        Me.btnVoid = New System.Windows.Forms.Button
        Me.lblVoid = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblVoidArrow = New System.Windows.Forms.Label
        Me.lblModifyArrow = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblVerbiage
        '
        Me.lblVerbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerbiage.Location = New System.Drawing.Point(20, 20)
        Me.lblVerbiage.Name = "lblVerbiage"
        Me.lblVerbiage.Size = New System.Drawing.Size(228, 80)
        Me.lblVerbiage.TabIndex = 0
        '
        'btnVoid
        '
        Me.btnVoid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnVoid.Location = New System.Drawing.Point(284, 104)
        Me.btnVoid.Name = "btnVoid"
        Me.btnVoid.Size = New System.Drawing.Size(96, 24)
        Me.btnVoid.TabIndex = 1
        Me.btnVoid.Text = "Void"
        '
        'lblVoid
        '
        Me.lblVoid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVoid.Location = New System.Drawing.Point(20, 104)
        Me.lblVoid.Name = "lblVoid"
        Me.lblVoid.Size = New System.Drawing.Size(228, 28)
        Me.lblVoid.TabIndex = 2
        Me.lblVoid.Text = "Click this button to mark this payroll record as voided."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 148)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(228, 28)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Click this button to delete this payroll record altogether."
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(284, 148)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(284, 20)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(284, 52)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'lblVoidArrow
        '
        Me.lblVoidArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVoidArrow.Location = New System.Drawing.Point(256, 152)
        Me.lblVoidArrow.Name = "lblVoidArrow"
        Me.lblVoidArrow.Size = New System.Drawing.Size(20, 16)
        Me.lblVoidArrow.TabIndex = 17
        Me.lblVoidArrow.Text = "-->"
        '
        'lblModifyArrow
        '
        Me.lblModifyArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblModifyArrow.Location = New System.Drawing.Point(256, 108)
        Me.lblModifyArrow.Name = "lblModifyArrow"
        Me.lblModifyArrow.Size = New System.Drawing.Size(20, 16)
        Me.lblModifyArrow.TabIndex = 16
        Me.lblModifyArrow.Text = "-->"
        '
        'frmPyModDelete
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(402, 220)
        Me.Controls.Add(Me.lblVoidArrow)
        Me.Controls.Add(Me.lblModifyArrow)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.lblVoid)
        Me.Controls.Add(Me.btnVoid)
        Me.Controls.Add(Me.lblVerbiage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPyModDelete"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Delete Payroll Record"
        Me.ResumeLayout(False)

    End Sub

End Class
