Partial Public Class frmTmProcess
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

    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents grpTmRecords As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents txtEnd As System.Windows.Forms.TextBox
    Friend WithEvents grpPyRecord As System.Windows.Forms.GroupBox
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblEmployees As System.Windows.Forms.Label
    Friend WithEvents txtEmployees As System.Windows.Forms.TextBox
    Friend WithEvents dtpEnd As RenbeTix.Controls.DatePicker
    Friend WithEvents dtpStart As RenbeTix.Controls.DatePicker
    Friend WithEvents dtpPayDate As RenbeTix.Controls.DatePicker
    Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
    Friend WithEvents grpEmployees As System.Windows.Forms.GroupBox
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblStart = New System.Windows.Forms.Label
        Me.grpTmRecords = New System.Windows.Forms.GroupBox
        Me.txtEnd = New System.Windows.Forms.TextBox
        Me.txtStart = New System.Windows.Forms.TextBox
        Me.dtpEnd = New RenbeTix.Controls.DatePicker
        Me.lblEnd = New System.Windows.Forms.Label
        Me.dtpStart = New RenbeTix.Controls.DatePicker
        Me.grpPyRecord = New System.Windows.Forms.GroupBox
        Me.txtPayDate = New System.Windows.Forms.TextBox
        Me.dtpPayDate = New RenbeTix.Controls.DatePicker
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblEmployees = New System.Windows.Forms.Label
        Me.txtEmployees = New System.Windows.Forms.TextBox
        Me.grpEmployees = New System.Windows.Forms.GroupBox
        Me.btnOptions = New System.Windows.Forms.Button
        Me.grpTmRecords.SuspendLayout()
        Me.grpPyRecord.SuspendLayout()
        Me.grpEmployees.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStart
        '
        Me.lblStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStart.Location = New System.Drawing.Point(16, 28)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(88, 20)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "Starting Date:"
        '
        'grpTmRecords
        '
        Me.grpTmRecords.Controls.Add(Me.txtEnd)
        Me.grpTmRecords.Controls.Add(Me.txtStart)
        Me.grpTmRecords.Controls.Add(Me.dtpEnd)
        Me.grpTmRecords.Controls.Add(Me.lblEnd)
        Me.grpTmRecords.Controls.Add(Me.dtpStart)
        Me.grpTmRecords.Controls.Add(Me.lblStart)
        Me.grpTmRecords.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTmRecords.Location = New System.Drawing.Point(16, 88)
        Me.grpTmRecords.Name = "grpTmRecords"
        Me.grpTmRecords.Size = New System.Drawing.Size(352, 88)
        Me.grpTmRecords.TabIndex = 1
        Me.grpTmRecords.TabStop = False
        Me.grpTmRecords.Text = "Include Timesheet Records"
        '
        'txtEnd
        '
        Me.txtEnd.Location = New System.Drawing.Point(236, 52)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.ReadOnly = True
        Me.txtEnd.Size = New System.Drawing.Size(96, 20)
        Me.txtEnd.TabIndex = 5
        Me.txtEnd.TabStop = False
        Me.txtEnd.Text = ""
        Me.txtEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStart
        '
        Me.txtStart.Location = New System.Drawing.Point(236, 24)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.ReadOnly = True
        Me.txtStart.Size = New System.Drawing.Size(96, 20)
        Me.txtStart.TabIndex = 2
        Me.txtStart.TabStop = False
        Me.txtStart.Text = ""
        Me.txtStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(112, 52)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(116, 20)
        Me.dtpEnd.TabIndex = 4
        Me.dtpEnd.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEnd
        '
        Me.lblEnd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEnd.Location = New System.Drawing.Point(16, 56)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(88, 16)
        Me.lblEnd.TabIndex = 3
        Me.lblEnd.Text = "Ending Date:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(112, 24)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(116, 20)
        Me.dtpStart.TabIndex = 1
        Me.dtpStart.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'grpPyRecord
        '
        Me.grpPyRecord.Controls.Add(Me.txtPayDate)
        Me.grpPyRecord.Controls.Add(Me.dtpPayDate)
        Me.grpPyRecord.Controls.Add(Me.lblPayDate)
        Me.grpPyRecord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpPyRecord.Location = New System.Drawing.Point(16, 188)
        Me.grpPyRecord.Name = "grpPyRecord"
        Me.grpPyRecord.Size = New System.Drawing.Size(352, 60)
        Me.grpPyRecord.TabIndex = 2
        Me.grpPyRecord.TabStop = False
        Me.grpPyRecord.Text = "Create Payroll Records Dated"
        '
        'txtPayDate
        '
        Me.txtPayDate.Location = New System.Drawing.Point(236, 24)
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.ReadOnly = True
        Me.txtPayDate.Size = New System.Drawing.Size(96, 20)
        Me.txtPayDate.TabIndex = 2
        Me.txtPayDate.TabStop = False
        Me.txtPayDate.Text = ""
        Me.txtPayDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dtpPayDate
        '
        Me.dtpPayDate.Location = New System.Drawing.Point(112, 24)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpPayDate.TabIndex = 1
        Me.dtpPayDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(16, 28)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(88, 16)
        Me.lblPayDate.TabIndex = 0
        Me.lblPayDate.Text = "Pay Date:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(392, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(392, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(392, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'lblEmployees
        '
        Me.lblEmployees.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployees.Location = New System.Drawing.Point(16, 28)
        Me.lblEmployees.Name = "lblEmployees"
        Me.lblEmployees.Size = New System.Drawing.Size(84, 16)
        Me.lblEmployees.TabIndex = 0
        Me.lblEmployees.Text = "Total Selected:"
        '
        'txtEmployees
        '
        Me.txtEmployees.Location = New System.Drawing.Point(112, 24)
        Me.txtEmployees.Name = "txtEmployees"
        Me.txtEmployees.ReadOnly = True
        Me.txtEmployees.Size = New System.Drawing.Size(64, 20)
        Me.txtEmployees.TabIndex = 1
        Me.txtEmployees.TabStop = False
        Me.txtEmployees.Text = ""
        Me.txtEmployees.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpEmployees
        '
        Me.grpEmployees.Controls.Add(Me.lblEmployees)
        Me.grpEmployees.Controls.Add(Me.txtEmployees)
        Me.grpEmployees.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpEmployees.Location = New System.Drawing.Point(16, 16)
        Me.grpEmployees.Name = "grpEmployees"
        Me.grpEmployees.Size = New System.Drawing.Size(352, 60)
        Me.grpEmployees.TabIndex = 0
        Me.grpEmployees.TabStop = False
        Me.grpEmployees.Text = "Employees"
        '
        'btnOptions
        '
        Me.btnOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOptions.Location = New System.Drawing.Point(392, 52)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(96, 24)
        Me.btnOptions.TabIndex = 4
        Me.btnOptions.Text = "Options..."
        '
        'frmTmProcess
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(510, 280)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.grpEmployees)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpPyRecord)
        Me.Controls.Add(Me.grpTmRecords)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmProcess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Process Timesheet Data to Payroll Data"
        Me.grpTmRecords.ResumeLayout(False)
        Me.grpPyRecord.ResumeLayout(False)
        Me.grpEmployees.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
