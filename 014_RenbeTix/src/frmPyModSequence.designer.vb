<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPyModSequence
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

    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents lblLastDate As System.Windows.Forms.Label
    Friend WithEvents txtLastDate As System.Windows.Forms.TextBox
    Friend WithEvents lblNewDate As System.Windows.Forms.Label
    Friend WithEvents txtNewDate As System.Windows.Forms.TextBox
    Friend WithEvents lblVerbiage As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblNext As System.Windows.Forms.Label
    Friend WithEvents lblBack As System.Windows.Forms.Label
    Friend WithEvents lblContinue As System.Windows.Forms.Label
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents lblContinueArrow As System.Windows.Forms.Label
    Friend WithEvents lblBackArrow As System.Windows.Forms.Label
    Friend WithEvents lblNextArrow As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.lblLastDate = New System.Windows.Forms.Label
        Me.txtLastDate = New System.Windows.Forms.TextBox
        Me.lblNewDate = New System.Windows.Forms.Label
        Me.txtNewDate = New System.Windows.Forms.TextBox
        Me.lblVerbiage = New System.Windows.Forms.Label
        Me.btnContinue = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblNext = New System.Windows.Forms.Label
        Me.lblBack = New System.Windows.Forms.Label
        Me.lblContinue = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
        Me.lblContinueArrow = New System.Windows.Forms.Label
        Me.lblBackArrow = New System.Windows.Forms.Label
        Me.lblNextArrow = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblEmployee
        '
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(20, 20)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(120, 16)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee's Name:"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(144, 16)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(180, 20)
        Me.txtEmployee.TabIndex = 1
        Me.txtEmployee.TabStop = False
        Me.txtEmployee.Text = ""
        '
        'lblLastDate
        '
        Me.lblLastDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLastDate.Location = New System.Drawing.Point(20, 44)
        Me.lblLastDate.Name = "lblLastDate"
        Me.lblLastDate.Size = New System.Drawing.Size(120, 16)
        Me.lblLastDate.TabIndex = 2
        Me.lblLastDate.Text = "Most Recent Pay Date:"
        '
        'txtLastDate
        '
        Me.txtLastDate.Location = New System.Drawing.Point(144, 40)
        Me.txtLastDate.Name = "txtLastDate"
        Me.txtLastDate.ReadOnly = True
        Me.txtLastDate.Size = New System.Drawing.Size(112, 20)
        Me.txtLastDate.TabIndex = 3
        Me.txtLastDate.TabStop = False
        Me.txtLastDate.Text = ""
        '
        'lblNewDate
        '
        Me.lblNewDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNewDate.Location = New System.Drawing.Point(20, 68)
        Me.lblNewDate.Name = "lblNewDate"
        Me.lblNewDate.Size = New System.Drawing.Size(120, 16)
        Me.lblNewDate.TabIndex = 4
        Me.lblNewDate.Text = "New Pay Date:"
        '
        'txtNewDate
        '
        Me.txtNewDate.Location = New System.Drawing.Point(144, 64)
        Me.txtNewDate.Name = "txtNewDate"
        Me.txtNewDate.ReadOnly = True
        Me.txtNewDate.Size = New System.Drawing.Size(112, 20)
        Me.txtNewDate.TabIndex = 5
        Me.txtNewDate.TabStop = False
        Me.txtNewDate.Text = ""
        '
        'lblVerbiage
        '
        Me.lblVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage.Location = New System.Drawing.Point(20, 132)
        Me.lblVerbiage.Name = "lblVerbiage"
        Me.lblVerbiage.Size = New System.Drawing.Size(284, 44)
        Me.lblVerbiage.TabIndex = 7
        Me.lblVerbiage.Text = "You can do this, but the calculations of taxes and deductions with wage base or cu" & _
            "toff limits may not be accurate, either for this record or subsequent records."
        '
        'btnContinue
        '
        Me.btnContinue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnContinue.Location = New System.Drawing.Point(344, 280)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(96, 24)
        Me.btnContinue.TabIndex = 18
        Me.btnContinue.Text = "Continue"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(344, 192)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 16
        Me.btnNext.Text = "Skip >"
        '
        'btnBack
        '
        Me.btnBack.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Location = New System.Drawing.Point(344, 236)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(96, 24)
        Me.btnBack.TabIndex = 17
        Me.btnBack.Text = "< Back"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(344, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(344, 48)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'lblNext
        '
        Me.lblNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNext.Location = New System.Drawing.Point(20, 192)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.Size = New System.Drawing.Size(284, 28)
        Me.lblNext.TabIndex = 8
        Me.lblNext.Text = "Click this button to skip this employee and move to the next one."
        '
        'lblBack
        '
        Me.lblBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBack.Location = New System.Drawing.Point(20, 236)
        Me.lblBack.Name = "lblBack"
        Me.lblBack.Size = New System.Drawing.Size(284, 28)
        Me.lblBack.TabIndex = 10
        Me.lblBack.Text = "Click this button to skip this employee and move back to the previous one."
        '
        'lblContinue
        '
        Me.lblContinue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContinue.Location = New System.Drawing.Point(20, 280)
        Me.lblContinue.Name = "lblContinue"
        Me.lblContinue.Size = New System.Drawing.Size(284, 28)
        Me.lblContinue.TabIndex = 12
        Me.lblContinue.Text = "Click this button to enter a payroll record for this employee out of sequence.  T" & _
            "his is NOT recommended."
        '
        'lblWarning
        '
        Me.lblWarning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.Location = New System.Drawing.Point(20, 96)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(284, 28)
        Me.lblWarning.TabIndex = 6
        Me.lblWarning.Text = "You are attempting to add a payroll record out of chronological sequence!"
        '
        'lblContinueArrow
        '
        Me.lblContinueArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContinueArrow.Location = New System.Drawing.Point(316, 284)
        Me.lblContinueArrow.Name = "lblContinueArrow"
        Me.lblContinueArrow.Size = New System.Drawing.Size(20, 16)
        Me.lblContinueArrow.TabIndex = 13
        Me.lblContinueArrow.Text = "-->"
        '
        'lblBackArrow
        '
        Me.lblBackArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBackArrow.Location = New System.Drawing.Point(316, 240)
        Me.lblBackArrow.Name = "lblBackArrow"
        Me.lblBackArrow.Size = New System.Drawing.Size(20, 16)
        Me.lblBackArrow.TabIndex = 11
        Me.lblBackArrow.Text = "-->"
        '
        'lblNextArrow
        '
        Me.lblNextArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNextArrow.Location = New System.Drawing.Point(316, 196)
        Me.lblNextArrow.Name = "lblNextArrow"
        Me.lblNextArrow.Size = New System.Drawing.Size(20, 16)
        Me.lblNextArrow.TabIndex = 9
        Me.lblNextArrow.Text = "-->"
        '
        'frmPyModSequence
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(462, 328)
        Me.Controls.Add(Me.lblContinueArrow)
        Me.Controls.Add(Me.lblBackArrow)
        Me.Controls.Add(Me.lblNextArrow)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.lblContinue)
        Me.Controls.Add(Me.lblBack)
        Me.Controls.Add(Me.lblNext)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.lblVerbiage)
        Me.Controls.Add(Me.txtNewDate)
        Me.Controls.Add(Me.lblNewDate)
        Me.Controls.Add(Me.txtLastDate)
        Me.Controls.Add(Me.lblLastDate)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPyModSequence"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Out of Sequence Payroll Record"
        Me.ResumeLayout(False)

    End Sub

End Class
