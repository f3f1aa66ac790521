Partial Class frmRpTM_Certified_ProjSetup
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents rdoContractor As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSubcontractor As System.Windows.Forms.RadioButton
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents txtContract As System.Windows.Forms.TextBox
    Friend WithEvents lblContract As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblWorkClassification As System.Windows.Forms.Label
    Friend WithEvents chkRace As System.Windows.Forms.CheckBox
    Friend WithEvents chkSex As System.Windows.Forms.CheckBox
    Friend WithEvents grpProject As System.Windows.Forms.GroupBox
    Friend WithEvents grpRecords As System.Windows.Forms.GroupBox
    Friend WithEvents grpEmployees As System.Windows.Forms.GroupBox
    Friend WithEvents cboRecords As System.Windows.Forms.ComboBox
    Friend WithEvents cboIdDpJb As System.Windows.Forms.ComboBox
    Friend WithEvents cboWorkClass As System.Windows.Forms.ComboBox
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents lblIdDpJb As System.Windows.Forms.Label
    Friend WithEvents btnDedSetup As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.rdoContractor = New System.Windows.Forms.RadioButton
        Me.rdoSubcontractor = New System.Windows.Forms.RadioButton
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.txtContract = New System.Windows.Forms.TextBox
        Me.lblContract = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblRecords = New System.Windows.Forms.Label
        Me.cboRecords = New System.Windows.Forms.ComboBox
        Me.cboIdDpJb = New System.Windows.Forms.ComboBox
        Me.lblIdDpJb = New System.Windows.Forms.Label
        Me.cboWorkClass = New System.Windows.Forms.ComboBox
        Me.lblWorkClassification = New System.Windows.Forms.Label
        Me.chkRace = New System.Windows.Forms.CheckBox
        Me.chkSex = New System.Windows.Forms.CheckBox
        Me.grpProject = New System.Windows.Forms.GroupBox
        Me.grpRecords = New System.Windows.Forms.GroupBox
        Me.grpEmployees = New System.Windows.Forms.GroupBox
        Me.btnDedSetup = New System.Windows.Forms.Button
        Me.grpProject.SuspendLayout()
        Me.grpRecords.SuspendLayout()
        Me.grpEmployees.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(400, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 28)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(100, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Project Name:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(120, 24)
        Me.txtTitle.MaxLength = 40
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(224, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = ""
        '
        'rdoContractor
        '
        Me.rdoContractor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoContractor.Location = New System.Drawing.Point(120, 108)
        Me.rdoContractor.Name = "rdoContractor"
        Me.rdoContractor.Size = New System.Drawing.Size(80, 16)
        Me.rdoContractor.TabIndex = 6
        Me.rdoContractor.Text = "Contractor"
        '
        'rdoSubcontractor
        '
        Me.rdoSubcontractor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSubcontractor.Location = New System.Drawing.Point(212, 108)
        Me.rdoSubcontractor.Name = "rdoSubcontractor"
        Me.rdoSubcontractor.Size = New System.Drawing.Size(112, 16)
        Me.rdoSubcontractor.TabIndex = 7
        Me.rdoSubcontractor.Text = "Subcontractor"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(120, 52)
        Me.txtLocation.MaxLength = 40
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(224, 20)
        Me.txtLocation.TabIndex = 3
        Me.txtLocation.Text = ""
        '
        'lblLocation
        '
        Me.lblLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLocation.Location = New System.Drawing.Point(16, 56)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(100, 16)
        Me.lblLocation.TabIndex = 2
        Me.lblLocation.Text = "Location:"
        '
        'txtContract
        '
        Me.txtContract.Location = New System.Drawing.Point(120, 80)
        Me.txtContract.MaxLength = 40
        Me.txtContract.Name = "txtContract"
        Me.txtContract.Size = New System.Drawing.Size(224, 20)
        Me.txtContract.TabIndex = 5
        Me.txtContract.Text = ""
        '
        'lblContract
        '
        Me.lblContract.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContract.Location = New System.Drawing.Point(16, 84)
        Me.lblContract.Name = "lblContract"
        Me.lblContract.Size = New System.Drawing.Size(100, 16)
        Me.lblContract.TabIndex = 4
        Me.lblContract.Text = "Contract Number:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(400, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(400, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'lblRecords
        '
        Me.lblRecords.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecords.Location = New System.Drawing.Point(16, 28)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(96, 16)
        Me.lblRecords.TabIndex = 1
        Me.lblRecords.Text = "Report Restriction:"
        '
        'cboRecords
        '
        Me.cboRecords.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecords.Location = New System.Drawing.Point(120, 24)
        Me.cboRecords.Name = "cboRecords"
        Me.cboRecords.Size = New System.Drawing.Size(224, 21)
        Me.cboRecords.TabIndex = 2
        '
        'cboIdDpJb
        '
        Me.cboIdDpJb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIdDpJb.Location = New System.Drawing.Point(120, 52)
        Me.cboIdDpJb.MaxDropDownItems = 25
        Me.cboIdDpJb.Name = "cboIdDpJb"
        Me.cboIdDpJb.Size = New System.Drawing.Size(224, 21)
        Me.cboIdDpJb.TabIndex = 4
        '
        'lblIdDpJb
        '
        Me.lblIdDpJb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIdDpJb.Location = New System.Drawing.Point(16, 56)
        Me.lblIdDpJb.Name = "lblIdDpJb"
        Me.lblIdDpJb.Size = New System.Drawing.Size(96, 16)
        Me.lblIdDpJb.TabIndex = 3
        Me.lblIdDpJb.Text = "Department:"
        '
        'cboWorkClass
        '
        Me.cboWorkClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkClass.Location = New System.Drawing.Point(120, 24)
        Me.cboWorkClass.MaxDropDownItems = 20
        Me.cboWorkClass.Name = "cboWorkClass"
        Me.cboWorkClass.Size = New System.Drawing.Size(224, 21)
        Me.cboWorkClass.TabIndex = 1
        '
        'lblWorkClassification
        '
        Me.lblWorkClassification.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWorkClassification.Location = New System.Drawing.Point(16, 28)
        Me.lblWorkClassification.Name = "lblWorkClassification"
        Me.lblWorkClassification.Size = New System.Drawing.Size(100, 16)
        Me.lblWorkClassification.TabIndex = 0
        Me.lblWorkClassification.Text = "Work Classification:"
        '
        'chkRace
        '
        Me.chkRace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRace.Location = New System.Drawing.Point(120, 56)
        Me.chkRace.Name = "chkRace"
        Me.chkRace.Size = New System.Drawing.Size(224, 16)
        Me.chkRace.TabIndex = 2
        Me.chkRace.Text = "Include each employee's race."
        '
        'chkSex
        '
        Me.chkSex.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSex.Location = New System.Drawing.Point(120, 76)
        Me.chkSex.Name = "chkSex"
        Me.chkSex.Size = New System.Drawing.Size(224, 16)
        Me.chkSex.TabIndex = 3
        Me.chkSex.Text = "Include each employee's sex."
        '
        'grpProject
        '
        Me.grpProject.Controls.Add(Me.lblTitle)
        Me.grpProject.Controls.Add(Me.txtTitle)
        Me.grpProject.Controls.Add(Me.rdoContractor)
        Me.grpProject.Controls.Add(Me.rdoSubcontractor)
        Me.grpProject.Controls.Add(Me.txtLocation)
        Me.grpProject.Controls.Add(Me.lblLocation)
        Me.grpProject.Controls.Add(Me.txtContract)
        Me.grpProject.Controls.Add(Me.lblContract)
        Me.grpProject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpProject.Location = New System.Drawing.Point(20, 16)
        Me.grpProject.Name = "grpProject"
        Me.grpProject.Size = New System.Drawing.Size(360, 136)
        Me.grpProject.TabIndex = 0
        Me.grpProject.TabStop = False
        Me.grpProject.Text = "Project"
        '
        'grpRecords
        '
        Me.grpRecords.Controls.Add(Me.lblRecords)
        Me.grpRecords.Controls.Add(Me.cboRecords)
        Me.grpRecords.Controls.Add(Me.cboIdDpJb)
        Me.grpRecords.Controls.Add(Me.lblIdDpJb)
        Me.grpRecords.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpRecords.Location = New System.Drawing.Point(20, 160)
        Me.grpRecords.Name = "grpRecords"
        Me.grpRecords.Size = New System.Drawing.Size(360, 92)
        Me.grpRecords.TabIndex = 1
        Me.grpRecords.TabStop = False
        Me.grpRecords.Text = "Data to Be Included in the Report"
        '
        'grpEmployees
        '
        Me.grpEmployees.Controls.Add(Me.cboWorkClass)
        Me.grpEmployees.Controls.Add(Me.lblWorkClassification)
        Me.grpEmployees.Controls.Add(Me.chkRace)
        Me.grpEmployees.Controls.Add(Me.chkSex)
        Me.grpEmployees.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpEmployees.Location = New System.Drawing.Point(20, 264)
        Me.grpEmployees.Name = "grpEmployees"
        Me.grpEmployees.Size = New System.Drawing.Size(360, 108)
        Me.grpEmployees.TabIndex = 2
        Me.grpEmployees.TabStop = False
        Me.grpEmployees.Text = "Employee Data"
        '
        'btnDedSetup
        '
        Me.btnDedSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDedSetup.Location = New System.Drawing.Point(400, 84)
        Me.btnDedSetup.Name = "btnDedSetup"
        Me.btnDedSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnDedSetup.TabIndex = 7
        Me.btnDedSetup.Text = "Deductions..."
        '
        'frmRpTM_Certified_ProjSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(518, 392)
        Me.Controls.Add(Me.btnDedSetup)
        Me.Controls.Add(Me.grpEmployees)
        Me.Controls.Add(Me.grpRecords)
        Me.Controls.Add(Me.grpProject)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTM_Certified_ProjSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Certified Payroll Project Setup"
        Me.grpProject.ResumeLayout(False)
        Me.grpRecords.ResumeLayout(False)
        Me.grpEmployees.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
