<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpPD_Details_Setup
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
    Friend WithEvents chkSSAN As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmNumber As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkLeave As System.Windows.Forms.CheckBox
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoPaid_Tax As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoPaid_Ded As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkSSAN = New System.Windows.Forms.CheckBox
        Me.chkEmNumber = New System.Windows.Forms.CheckBox
        Me.chkLeave = New System.Windows.Forms.CheckBox
        Me.chkCoPaid_Tax = New System.Windows.Forms.CheckBox
        Me.chkDate = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.chkCheck = New System.Windows.Forms.CheckBox
        Me.chkCoPaid_Ded = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkSSAN
        '
        Me.chkSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSSAN.Location = New System.Drawing.Point(36, 20)
        Me.chkSSAN.Name = "chkSSAN"
        Me.chkSSAN.Size = New System.Drawing.Size(256, 20)
        Me.chkSSAN.TabIndex = 0
        Me.chkSSAN.Text = "Include each employee's social security number."
        '
        'chkEmNumber
        '
        Me.chkEmNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmNumber.Location = New System.Drawing.Point(36, 48)
        Me.chkEmNumber.Name = "chkEmNumber"
        Me.chkEmNumber.Size = New System.Drawing.Size(256, 20)
        Me.chkEmNumber.TabIndex = 1
        Me.chkEmNumber.Text = "Include each employee's employee number."
        '
        'chkLeave
        '
        Me.chkLeave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLeave.Location = New System.Drawing.Point(36, 76)
        Me.chkLeave.Name = "chkLeave"
        Me.chkLeave.Size = New System.Drawing.Size(256, 20)
        Me.chkLeave.TabIndex = 2
        Me.chkLeave.Text = "Include leave information."
        '
        'chkCoPaid_Tax
        '
        Me.chkCoPaid_Tax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCoPaid_Tax.Location = New System.Drawing.Point(36, 104)
        Me.chkCoPaid_Tax.Name = "chkCoPaid_Tax"
        Me.chkCoPaid_Tax.Size = New System.Drawing.Size(256, 20)
        Me.chkCoPaid_Tax.TabIndex = 3
        Me.chkCoPaid_Tax.Text = "Include company-paid tax items."
        '
        'chkDate
        '
        Me.chkDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDate.Location = New System.Drawing.Point(36, 160)
        Me.chkDate.Name = "chkDate"
        Me.chkDate.Size = New System.Drawing.Size(256, 20)
        Me.chkDate.TabIndex = 5
        Me.chkDate.Text = "Include the pay date."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(132, 224)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(236, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'chkCheck
        '
        Me.chkCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCheck.Location = New System.Drawing.Point(36, 188)
        Me.chkCheck.Name = "chkCheck"
        Me.chkCheck.Size = New System.Drawing.Size(256, 20)
        Me.chkCheck.TabIndex = 6
        Me.chkCheck.Text = "Include the check number."
        '
        'chkCoPaid_Ded
        '
        Me.chkCoPaid_Ded.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCoPaid_Ded.Location = New System.Drawing.Point(36, 132)
        Me.chkCoPaid_Ded.Name = "chkCoPaid_Ded"
        Me.chkCoPaid_Ded.Size = New System.Drawing.Size(256, 20)
        Me.chkCoPaid_Ded.TabIndex = 4
        Me.chkCoPaid_Ded.Text = "Include company-paid deduction items."
        '
        'frmRpPD_Details_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(354, 268)
        Me.Controls.Add(Me.chkCoPaid_Ded)
        Me.Controls.Add(Me.chkCheck)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkDate)
        Me.Controls.Add(Me.chkCoPaid_Tax)
        Me.Controls.Add(Me.chkLeave)
        Me.Controls.Add(Me.chkEmNumber)
        Me.Controls.Add(Me.chkSSAN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpPD_Details_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Payroll Details Report Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
