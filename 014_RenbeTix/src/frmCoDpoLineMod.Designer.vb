Partial Class frmCoDpoLineMod

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents grpTechSupport As System.Windows.Forms.GroupBox
    Friend WithEvents txtAnchor As System.Windows.Forms.TextBox
    Friend WithEvents lblAnchor As System.Windows.Forms.Label
    Friend WithEvents txtRecordType As System.Windows.Forms.TextBox
    Friend WithEvents lblRecordType As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDeposit As System.Windows.Forms.Label
    Friend WithEvents txtDeposit As System.Windows.Forms.TextBox
    Friend WithEvents txtIdCoDpo As System.Windows.Forms.TextBox
    Friend WithEvents lblIdCoDpo As System.Windows.Forms.Label
    Friend WithEvents chkApplyToLiability As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsRefund As System.Windows.Forms.CheckBox
    Friend WithEvents txtZero As System.Windows.Forms.TextBox
    Friend WithEvents lblZero As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpTechSupport = New System.Windows.Forms.GroupBox
        Me.txtZero = New System.Windows.Forms.TextBox
        Me.lblZero = New System.Windows.Forms.Label
        Me.txtIdCoDpo = New System.Windows.Forms.TextBox
        Me.lblIdCoDpo = New System.Windows.Forms.Label
        Me.txtAnchor = New System.Windows.Forms.TextBox
        Me.lblAnchor = New System.Windows.Forms.Label
        Me.txtRecordType = New System.Windows.Forms.TextBox
        Me.lblRecordType = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtId = New System.Windows.Forms.TextBox
        Me.lblId = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblDeposit = New System.Windows.Forms.Label
        Me.txtDeposit = New System.Windows.Forms.TextBox
        Me.chkApplyToLiability = New System.Windows.Forms.CheckBox
        Me.chkIsRefund = New System.Windows.Forms.CheckBox
        Me.grpTechSupport.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTechSupport
        '
        Me.grpTechSupport.Controls.Add(Me.txtZero)
        Me.grpTechSupport.Controls.Add(Me.lblZero)
        Me.grpTechSupport.Controls.Add(Me.txtIdCoDpo)
        Me.grpTechSupport.Controls.Add(Me.lblIdCoDpo)
        Me.grpTechSupport.Controls.Add(Me.txtAnchor)
        Me.grpTechSupport.Controls.Add(Me.lblAnchor)
        Me.grpTechSupport.Controls.Add(Me.txtRecordType)
        Me.grpTechSupport.Controls.Add(Me.lblRecordType)
        Me.grpTechSupport.Controls.Add(Me.txtStatus)
        Me.grpTechSupport.Controls.Add(Me.lblStatus)
        Me.grpTechSupport.Controls.Add(Me.txtId)
        Me.grpTechSupport.Controls.Add(Me.lblId)
        Me.grpTechSupport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTechSupport.ForeColor = System.Drawing.Color.Red
        Me.grpTechSupport.Location = New System.Drawing.Point(452, 12)
        Me.grpTechSupport.Name = "grpTechSupport"
        Me.grpTechSupport.Size = New System.Drawing.Size(132, 168)
        Me.grpTechSupport.TabIndex = 11
        Me.grpTechSupport.TabStop = False
        Me.grpTechSupport.Text = "Tech Support Only"
        '
        'txtZero
        '
        Me.txtZero.Location = New System.Drawing.Point(76, 140)
        Me.txtZero.Name = "txtZero"
        Me.txtZero.Size = New System.Drawing.Size(36, 20)
        Me.txtZero.TabIndex = 11
        Me.txtZero.Text = ""
        '
        'lblZero
        '
        Me.lblZero.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZero.Location = New System.Drawing.Point(12, 144)
        Me.lblZero.Name = "lblZero"
        Me.lblZero.Size = New System.Drawing.Size(60, 16)
        Me.lblZero.TabIndex = 10
        Me.lblZero.Text = "Rp if Zero:"
        '
        'txtIdCoDpo
        '
        Me.txtIdCoDpo.Location = New System.Drawing.Point(76, 44)
        Me.txtIdCoDpo.Name = "txtIdCoDpo"
        Me.txtIdCoDpo.Size = New System.Drawing.Size(36, 20)
        Me.txtIdCoDpo.TabIndex = 3
        Me.txtIdCoDpo.Text = ""
        '
        'lblIdCoDpo
        '
        Me.lblIdCoDpo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIdCoDpo.Location = New System.Drawing.Point(12, 48)
        Me.lblIdCoDpo.Name = "lblIdCoDpo"
        Me.lblIdCoDpo.Size = New System.Drawing.Size(60, 16)
        Me.lblIdCoDpo.TabIndex = 2
        Me.lblIdCoDpo.Text = "Id CoDpo:"
        '
        'txtAnchor
        '
        Me.txtAnchor.Location = New System.Drawing.Point(76, 116)
        Me.txtAnchor.Name = "txtAnchor"
        Me.txtAnchor.Size = New System.Drawing.Size(36, 20)
        Me.txtAnchor.TabIndex = 9
        Me.txtAnchor.Text = ""
        '
        'lblAnchor
        '
        Me.lblAnchor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnchor.Location = New System.Drawing.Point(12, 120)
        Me.lblAnchor.Name = "lblAnchor"
        Me.lblAnchor.Size = New System.Drawing.Size(60, 16)
        Me.lblAnchor.TabIndex = 8
        Me.lblAnchor.Text = "Anchor:"
        '
        'txtRecordType
        '
        Me.txtRecordType.Location = New System.Drawing.Point(76, 92)
        Me.txtRecordType.Name = "txtRecordType"
        Me.txtRecordType.Size = New System.Drawing.Size(36, 20)
        Me.txtRecordType.TabIndex = 7
        Me.txtRecordType.Text = ""
        '
        'lblRecordType
        '
        Me.lblRecordType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecordType.Location = New System.Drawing.Point(12, 96)
        Me.lblRecordType.Name = "lblRecordType"
        Me.lblRecordType.Size = New System.Drawing.Size(60, 16)
        Me.lblRecordType.TabIndex = 6
        Me.lblRecordType.Text = "Rec Type:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(76, 68)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(36, 20)
        Me.txtStatus.TabIndex = 5
        Me.txtStatus.Text = ""
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(12, 72)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(60, 16)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "Status:"
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(76, 20)
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(36, 20)
        Me.txtId.TabIndex = 1
        Me.txtId.Text = ""
        '
        'lblId
        '
        Me.lblId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblId.Location = New System.Drawing.Point(12, 24)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(60, 16)
        Me.lblId.TabIndex = 0
        Me.lblId.Text = "Id:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(332, 140)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(228, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(124, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(124, 52)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(304, 20)
        Me.txtTitle.TabIndex = 3
        Me.txtTitle.Text = ""
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(24, 56)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(96, 16)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Line Item:"
        '
        'lblDeposit
        '
        Me.lblDeposit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDeposit.Location = New System.Drawing.Point(24, 20)
        Me.lblDeposit.Name = "lblDeposit"
        Me.lblDeposit.Size = New System.Drawing.Size(96, 16)
        Me.lblDeposit.TabIndex = 0
        Me.lblDeposit.Text = "Deposit/Payment:"
        '
        'txtDeposit
        '
        Me.txtDeposit.Location = New System.Drawing.Point(124, 16)
        Me.txtDeposit.Name = "txtDeposit"
        Me.txtDeposit.ReadOnly = True
        Me.txtDeposit.Size = New System.Drawing.Size(304, 20)
        Me.txtDeposit.TabIndex = 1
        Me.txtDeposit.TabStop = False
        Me.txtDeposit.Text = ""
        '
        'chkApplyToLiability
        '
        Me.chkApplyToLiability.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkApplyToLiability.Location = New System.Drawing.Point(124, 80)
        Me.chkApplyToLiability.Name = "chkApplyToLiability"
        Me.chkApplyToLiability.Size = New System.Drawing.Size(176, 16)
        Me.chkApplyToLiability.TabIndex = 6
        Me.chkApplyToLiability.Text = "Apply to current liability"
        '
        'chkIsRefund
        '
        Me.chkIsRefund.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIsRefund.Location = New System.Drawing.Point(124, 104)
        Me.chkIsRefund.Name = "chkIsRefund"
        Me.chkIsRefund.Size = New System.Drawing.Size(176, 16)
        Me.chkIsRefund.TabIndex = 7
        Me.chkIsRefund.Text = "Non-monetary refund"
        '
        'frmCoDpoLineMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(602, 192)
        Me.Controls.Add(Me.chkIsRefund)
        Me.Controls.Add(Me.chkApplyToLiability)
        Me.Controls.Add(Me.txtDeposit)
        Me.Controls.Add(Me.lblDeposit)
        Me.Controls.Add(Me.grpTechSupport)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoDpoLineMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Tax Deposit / Deduction Payment Line Item"
        Me.grpTechSupport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
