<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPyDedDeactivate
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lst = New System.Windows.Forms.CheckedListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblVerbiage = New System.Windows.Forms.Label
        Me.lblVerbiage2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(20, 84)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(288, 319)
        Me.lst.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(328, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(328, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(328, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'lblVerbiage
        '
        Me.lblVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage.Location = New System.Drawing.Point(24, 20)
        Me.lblVerbiage.Name = "lblVerbiage"
        Me.lblVerbiage.Size = New System.Drawing.Size(280, 28)
        Me.lblVerbiage.TabIndex = 4
        Me.lblVerbiage.Text = "Deductions WITHOUT checks will be inactive for THIS SESSION ONLY."
        '
        'lblVerbiage2
        '
        Me.lblVerbiage2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage2.Location = New System.Drawing.Point(24, 52)
        Me.lblVerbiage2.Name = "lblVerbiage2"
        Me.lblVerbiage2.Size = New System.Drawing.Size(280, 28)
        Me.lblVerbiage2.TabIndex = 5
        Me.lblVerbiage2.Text = "Inactive deductions will not be included in any new pay record even if they are pa" & _
        "rt of an employee's setup."
        '
        'frmPyDedDeactivate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(442, 420)
        Me.Controls.Add(Me.lblVerbiage2)
        Me.Controls.Add(Me.lblVerbiage)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPyDedDeactivate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Deactivate Deductions"
        Me.ResumeLayout(False)

    End Sub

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

#End Region

    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblVerbiage As System.Windows.Forms.Label
    Friend WithEvents lblVerbiage2 As System.Windows.Forms.Label

End Class
