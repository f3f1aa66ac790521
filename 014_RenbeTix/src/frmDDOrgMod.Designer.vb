Partial Class frmDDOrgMod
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
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpOriginator As System.Windows.Forms.GroupBox
    Friend WithEvents lblOriginatorName As System.Windows.Forms.Label
    Friend WithEvents txtOriginatorName As System.Windows.Forms.TextBox
    Friend WithEvents txtOriginatorACH As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblOriginatorACH As System.Windows.Forms.Label
    Friend WithEvents txtOriginatorFEIN As System.Windows.Forms.TextBox
    Friend WithEvents lblOriginatorFEIN As System.Windows.Forms.Label
    Friend WithEvents grpDestination As System.Windows.Forms.GroupBox
    Friend WithEvents grpTech As System.Windows.Forms.GroupBox
    Friend WithEvents txtDestinationACH As System.Windows.Forms.TextBox
    Friend WithEvents lblDestinationACH As System.Windows.Forms.Label
    Friend WithEvents txtDestinationName As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblDestinationName As System.Windows.Forms.Label
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents txtSId As System.Windows.Forms.TextBox
    Friend WithEvents lblSId As System.Windows.Forms.Label
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpOriginator = New System.Windows.Forms.GroupBox
        Me.txtOriginatorFEIN = New System.Windows.Forms.TextBox
        Me.lblOriginatorFEIN = New System.Windows.Forms.Label
        Me.txtOriginatorACH = New System.Windows.Forms.TextBox
        Me.lblOriginatorACH = New System.Windows.Forms.Label
        Me.txtOriginatorName = New System.Windows.Forms.TextBox
        Me.lblOriginatorName = New System.Windows.Forms.Label
        Me.grpDestination = New System.Windows.Forms.GroupBox
        Me.txtDestinationACH = New System.Windows.Forms.TextBox
        Me.lblDestinationACH = New System.Windows.Forms.Label
        Me.txtDestinationName = New System.Windows.Forms.TextBox
        Me.lblDestinationName = New System.Windows.Forms.Label
        Me.grpTech = New System.Windows.Forms.GroupBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtSId = New System.Windows.Forms.TextBox
        Me.lblSId = New System.Windows.Forms.Label
        Me.txtId = New System.Windows.Forms.TextBox
        Me.lblId = New System.Windows.Forms.Label
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.grpOriginator.SuspendLayout()
        Me.grpDestination.SuspendLayout()
        Me.grpTech.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(400, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(400, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(400, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'grpOriginator
        '
        Me.grpOriginator.Controls.Add(Me.txtOriginatorFEIN)
        Me.grpOriginator.Controls.Add(Me.lblOriginatorFEIN)
        Me.grpOriginator.Controls.Add(Me.txtOriginatorACH)
        Me.grpOriginator.Controls.Add(Me.lblOriginatorACH)
        Me.grpOriginator.Controls.Add(Me.txtOriginatorName)
        Me.grpOriginator.Controls.Add(Me.lblOriginatorName)
        Me.grpOriginator.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOriginator.Location = New System.Drawing.Point(20, 12)
        Me.grpOriginator.Name = "grpOriginator"
        Me.grpOriginator.Size = New System.Drawing.Size(360, 104)
        Me.grpOriginator.TabIndex = 0
        Me.grpOriginator.TabStop = False
        Me.grpOriginator.Text = "Originator"
        '
        'txtOriginatorFEIN
        '
        Me.txtOriginatorFEIN.Location = New System.Drawing.Point(124, 68)
        Me.txtOriginatorFEIN.MaxLength = 10
        Me.txtOriginatorFEIN.Name = "txtOriginatorFEIN"
        Me.txtOriginatorFEIN.Size = New System.Drawing.Size(108, 20)
        Me.txtOriginatorFEIN.TabIndex = 5
        Me.txtOriginatorFEIN.Text = ""
        '
        'lblOriginatorFEIN
        '
        Me.lblOriginatorFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOriginatorFEIN.Location = New System.Drawing.Point(16, 72)
        Me.lblOriginatorFEIN.Name = "lblOriginatorFEIN"
        Me.lblOriginatorFEIN.Size = New System.Drawing.Size(104, 16)
        Me.lblOriginatorFEIN.TabIndex = 4
        Me.lblOriginatorFEIN.Text = "Federal EIN:"
        '
        'txtOriginatorACH
        '
        Me.txtOriginatorACH.Location = New System.Drawing.Point(124, 44)
        Me.txtOriginatorACH.MaxLength = 9
        Me.txtOriginatorACH.Name = "txtOriginatorACH"
        Me.txtOriginatorACH.Size = New System.Drawing.Size(108, 20)
        Me.txtOriginatorACH.TabIndex = 3
        Me.txtOriginatorACH.Text = ""
        '
        'lblOriginatorACH
        '
        Me.lblOriginatorACH.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOriginatorACH.Location = New System.Drawing.Point(16, 48)
        Me.lblOriginatorACH.Name = "lblOriginatorACH"
        Me.lblOriginatorACH.Size = New System.Drawing.Size(104, 16)
        Me.lblOriginatorACH.TabIndex = 2
        Me.lblOriginatorACH.Text = "Bank Routing No:"
        '
        'txtOriginatorName
        '
        Me.txtOriginatorName.Location = New System.Drawing.Point(124, 20)
        Me.txtOriginatorName.MaxLength = 23
        Me.txtOriginatorName.Name = "txtOriginatorName"
        Me.txtOriginatorName.Size = New System.Drawing.Size(216, 20)
        Me.txtOriginatorName.TabIndex = 1
        Me.txtOriginatorName.Text = ""
        '
        'lblOriginatorName
        '
        Me.lblOriginatorName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOriginatorName.Location = New System.Drawing.Point(16, 24)
        Me.lblOriginatorName.Name = "lblOriginatorName"
        Me.lblOriginatorName.Size = New System.Drawing.Size(104, 16)
        Me.lblOriginatorName.TabIndex = 0
        Me.lblOriginatorName.Text = "Name:"
        '
        'grpDestination
        '
        Me.grpDestination.Controls.Add(Me.txtDestinationACH)
        Me.grpDestination.Controls.Add(Me.lblDestinationACH)
        Me.grpDestination.Controls.Add(Me.txtDestinationName)
        Me.grpDestination.Controls.Add(Me.lblDestinationName)
        Me.grpDestination.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDestination.Location = New System.Drawing.Point(20, 136)
        Me.grpDestination.Name = "grpDestination"
        Me.grpDestination.Size = New System.Drawing.Size(360, 80)
        Me.grpDestination.TabIndex = 1
        Me.grpDestination.TabStop = False
        Me.grpDestination.Text = "Destination"
        '
        'txtDestinationACH
        '
        Me.txtDestinationACH.Location = New System.Drawing.Point(124, 44)
        Me.txtDestinationACH.MaxLength = 9
        Me.txtDestinationACH.Name = "txtDestinationACH"
        Me.txtDestinationACH.Size = New System.Drawing.Size(108, 20)
        Me.txtDestinationACH.TabIndex = 3
        Me.txtDestinationACH.Text = ""
        '
        'lblDestinationACH
        '
        Me.lblDestinationACH.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDestinationACH.Location = New System.Drawing.Point(16, 48)
        Me.lblDestinationACH.Name = "lblDestinationACH"
        Me.lblDestinationACH.Size = New System.Drawing.Size(104, 16)
        Me.lblDestinationACH.TabIndex = 2
        Me.lblDestinationACH.Text = "Bank Routing No:"
        '
        'txtDestinationName
        '
        Me.txtDestinationName.Location = New System.Drawing.Point(124, 20)
        Me.txtDestinationName.MaxLength = 23
        Me.txtDestinationName.Name = "txtDestinationName"
        Me.txtDestinationName.Size = New System.Drawing.Size(216, 20)
        Me.txtDestinationName.TabIndex = 1
        Me.txtDestinationName.Text = ""
        '
        'lblDestinationName
        '
        Me.lblDestinationName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDestinationName.Location = New System.Drawing.Point(16, 24)
        Me.lblDestinationName.Name = "lblDestinationName"
        Me.lblDestinationName.Size = New System.Drawing.Size(104, 16)
        Me.lblDestinationName.TabIndex = 0
        Me.lblDestinationName.Text = "Name:"
        '
        'grpTech
        '
        Me.grpTech.Controls.Add(Me.txtStatus)
        Me.grpTech.Controls.Add(Me.lblStatus)
        Me.grpTech.Controls.Add(Me.txtSId)
        Me.grpTech.Controls.Add(Me.lblSId)
        Me.grpTech.Controls.Add(Me.txtId)
        Me.grpTech.Controls.Add(Me.lblId)
        Me.grpTech.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTech.ForeColor = System.Drawing.Color.Red
        Me.grpTech.Location = New System.Drawing.Point(398, 106)
        Me.grpTech.Name = "grpTech"
        Me.grpTech.Size = New System.Drawing.Size(100, 80)
        Me.grpTech.TabIndex = 5
        Me.grpTech.TabStop = False
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(52, 52)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(36, 20)
        Me.txtStatus.TabIndex = 5
        Me.txtStatus.Text = ""
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(12, 56)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(36, 16)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "Status:"
        '
        'txtSId
        '
        Me.txtSId.Location = New System.Drawing.Point(52, 32)
        Me.txtSId.Name = "txtSId"
        Me.txtSId.Size = New System.Drawing.Size(36, 20)
        Me.txtSId.TabIndex = 3
        Me.txtSId.Text = ""
        '
        'lblSId
        '
        Me.lblSId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSId.Location = New System.Drawing.Point(12, 36)
        Me.lblSId.Name = "lblSId"
        Me.lblSId.Size = New System.Drawing.Size(36, 16)
        Me.lblSId.TabIndex = 2
        Me.lblSId.Text = "SId:"
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(52, 12)
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(36, 20)
        Me.txtId.TabIndex = 1
        Me.txtId.Text = ""
        '
        'lblId
        '
        Me.lblId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblId.Location = New System.Drawing.Point(12, 16)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(36, 16)
        Me.lblId.TabIndex = 0
        Me.lblId.Text = "Id:"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvanced.Location = New System.Drawing.Point(400, 192)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAdvanced.TabIndex = 6
        Me.btnAdvanced.Text = "Advanced..."
        '
        'frmDDOrgMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(514, 244)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.grpTech)
        Me.Controls.Add(Me.grpDestination)
        Me.Controls.Add(Me.grpOriginator)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDDOrgMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Direct Deposit Originator Setup"
        Me.grpOriginator.ResumeLayout(False)
        Me.grpDestination.ResumeLayout(False)
        Me.grpTech.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
