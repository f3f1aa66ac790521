Partial Public Class frmCoTaxMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblCalculation As System.Windows.Forms.Label
    Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
    Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents lblBox As System.Windows.Forms.Label
    Friend WithEvents cboBox As System.Windows.Forms.ComboBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents cboDeposit As System.Windows.Forms.ComboBox
    Friend WithEvents lblDeposit As System.Windows.Forms.Label
    Friend WithEvents lblCutoff As System.Windows.Forms.Label
    Friend WithEvents txtCutoff As System.Windows.Forms.TextBox
    Friend WithEvents txtSAnchor As System.Windows.Forms.TextBox
    Friend WithEvents lblSAnchor As System.Windows.Forms.Label
    Friend WithEvents txtSId As System.Windows.Forms.TextBox
    Friend WithEvents lblSId As System.Windows.Forms.Label
    Friend WithEvents txtAnchor As System.Windows.Forms.TextBox
    Friend WithEvents lblAnchor As System.Windows.Forms.Label
    Friend WithEvents txtTaxDed As System.Windows.Forms.TextBox
    Friend WithEvents lblTaxDed As System.Windows.Forms.Label
    Friend WithEvents txtRecordType As System.Windows.Forms.TextBox
    Friend WithEvents lblRecordType As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents grpTech As System.Windows.Forms.GroupBox
    Friend WithEvents txtReportCode As System.Windows.Forms.TextBox
    Friend WithEvents lblReportCode As System.Windows.Forms.Label
    Friend WithEvents txtFormType As System.Windows.Forms.TextBox
    Friend WithEvents lblFormType As System.Windows.Forms.Label
    Friend WithEvents txtIdHook As System.Windows.Forms.TextBox
    Friend WithEvents lblIdHook As System.Windows.Forms.Label
    Friend WithEvents txtIsPaired As System.Windows.Forms.TextBox
    Friend WithEvents lblIsPaired As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    '---------------------------------------------------------------------------------------
    ' Procedure : Dispose
    ' Purpose   : Clean up resources
    ' Variables : disposing = whether form is being disposed
    ' Notes     : Overrides MyBase.Dispose which the Windows Form Designer uses
    '           : to clean up resources.
    '---------------------------------------------------------------------------------------
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblCalculation = New System.Windows.Forms.Label()
        Me.cboCalculation = New System.Windows.Forms.ComboBox()
        Me.lblAbbreviation = New System.Windows.Forms.Label()
        Me.txtAbbreviation = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.lblBox = New System.Windows.Forms.Label()
        Me.cboBox = New System.Windows.Forms.ComboBox()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.cboDeposit = New System.Windows.Forms.ComboBox()
        Me.lblDeposit = New System.Windows.Forms.Label()
        Me.lblCutoff = New System.Windows.Forms.Label()
        Me.txtCutoff = New System.Windows.Forms.TextBox()
        Me.grpTech = New System.Windows.Forms.GroupBox()
        Me.txtIsPaired = New System.Windows.Forms.TextBox()
        Me.lblIsPaired = New System.Windows.Forms.Label()
        Me.txtIdHook = New System.Windows.Forms.TextBox()
        Me.lblIdHook = New System.Windows.Forms.Label()
        Me.txtFormType = New System.Windows.Forms.TextBox()
        Me.lblFormType = New System.Windows.Forms.Label()
        Me.txtReportCode = New System.Windows.Forms.TextBox()
        Me.lblReportCode = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.txtSAnchor = New System.Windows.Forms.TextBox()
        Me.lblSAnchor = New System.Windows.Forms.Label()
        Me.txtSId = New System.Windows.Forms.TextBox()
        Me.lblSId = New System.Windows.Forms.Label()
        Me.txtAnchor = New System.Windows.Forms.TextBox()
        Me.lblAnchor = New System.Windows.Forms.Label()
        Me.txtTaxDed = New System.Windows.Forms.TextBox()
        Me.lblTaxDed = New System.Windows.Forms.Label()
        Me.txtRecordType = New System.Windows.Forms.TextBox()
        Me.lblRecordType = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.lblId = New System.Windows.Forms.Label()
        Me.grpTech.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(352, 88)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 19
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(352, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(352, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        '
        'lblCalculation
        '
        Me.lblCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCalculation.Location = New System.Drawing.Point(20, 80)
        Me.lblCalculation.Name = "lblCalculation"
        Me.lblCalculation.Size = New System.Drawing.Size(88, 16)
        Me.lblCalculation.TabIndex = 4
        Me.lblCalculation.Text = "Calculation:"
        '
        'cboCalculation
        '
        Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalculation.Location = New System.Drawing.Point(112, 76)
        Me.cboCalculation.Name = "cboCalculation"
        Me.cboCalculation.Size = New System.Drawing.Size(200, 21)
        Me.cboCalculation.TabIndex = 5
        '
        'lblAbbreviation
        '
        Me.lblAbbreviation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAbbreviation.Location = New System.Drawing.Point(20, 52)
        Me.lblAbbreviation.Name = "lblAbbreviation"
        Me.lblAbbreviation.Size = New System.Drawing.Size(88, 16)
        Me.lblAbbreviation.TabIndex = 2
        Me.lblAbbreviation.Text = "Abbreviation:"
        '
        'txtAbbreviation
        '
        Me.txtAbbreviation.Location = New System.Drawing.Point(112, 48)
        Me.txtAbbreviation.MaxLength = 8
        Me.txtAbbreviation.Name = "txtAbbreviation"
        Me.txtAbbreviation.Size = New System.Drawing.Size(112, 20)
        Me.txtAbbreviation.TabIndex = 3
        Me.txtAbbreviation.Text = ""
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(20, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(88, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(112, 20)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(200, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = ""
        '
        'lblRate
        '
        Me.lblRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRate.Location = New System.Drawing.Point(20, 108)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(88, 16)
        Me.lblRate.TabIndex = 6
        Me.lblRate.Text = "Rate:"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(112, 104)
        Me.txtRate.MaxLength = 8
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(112, 20)
        Me.txtRate.TabIndex = 7
        Me.txtRate.Text = ""
        '
        'lblBox
        '
        Me.lblBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBox.Location = New System.Drawing.Point(20, 136)
        Me.lblBox.Name = "lblBox"
        Me.lblBox.Size = New System.Drawing.Size(88, 16)
        Me.lblBox.TabIndex = 8
        Me.lblBox.Text = "Form 1099 Box:"
        '
        'cboBox
        '
        Me.cboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBox.Location = New System.Drawing.Point(112, 132)
        Me.cboBox.Name = "cboBox"
        Me.cboBox.Size = New System.Drawing.Size(200, 21)
        Me.cboBox.TabIndex = 9
        '
        'btnEdit
        '
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Location = New System.Drawing.Point(316, 158)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.TabIndex = 12
        Me.btnEdit.Text = "Edit List..."
        '
        'cboDeposit
        '
        Me.cboDeposit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeposit.Location = New System.Drawing.Point(112, 160)
        Me.cboDeposit.Name = "cboDeposit"
        Me.cboDeposit.Size = New System.Drawing.Size(200, 21)
        Me.cboDeposit.TabIndex = 11
        '
        'lblDeposit
        '
        Me.lblDeposit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDeposit.Location = New System.Drawing.Point(20, 164)
        Me.lblDeposit.Name = "lblDeposit"
        Me.lblDeposit.Size = New System.Drawing.Size(88, 16)
        Me.lblDeposit.TabIndex = 10
        Me.lblDeposit.Text = "Deposit:"
        '
        'lblCutoff
        '
        Me.lblCutoff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCutoff.Location = New System.Drawing.Point(20, 192)
        Me.lblCutoff.Name = "lblCutoff"
        Me.lblCutoff.Size = New System.Drawing.Size(88, 16)
        Me.lblCutoff.TabIndex = 13
        Me.lblCutoff.Text = "Cutoff:"
        '
        'txtCutoff
        '
        Me.txtCutoff.Location = New System.Drawing.Point(112, 188)
        Me.txtCutoff.MaxLength = 8
        Me.txtCutoff.Name = "txtCutoff"
        Me.txtCutoff.Size = New System.Drawing.Size(112, 20)
        Me.txtCutoff.TabIndex = 14
        Me.txtCutoff.Text = ""
        '
        'grpTech
        '
        Me.grpTech.Controls.Add(Me.txtIsPaired)
        Me.grpTech.Controls.Add(Me.lblIsPaired)
        Me.grpTech.Controls.Add(Me.txtIdHook)
        Me.grpTech.Controls.Add(Me.lblIdHook)
        Me.grpTech.Controls.Add(Me.txtFormType)
        Me.grpTech.Controls.Add(Me.lblFormType)
        Me.grpTech.Controls.Add(Me.txtReportCode)
        Me.grpTech.Controls.Add(Me.lblReportCode)
        Me.grpTech.Controls.Add(Me.txtState)
        Me.grpTech.Controls.Add(Me.lblState)
        Me.grpTech.Controls.Add(Me.txtSAnchor)
        Me.grpTech.Controls.Add(Me.lblSAnchor)
        Me.grpTech.Controls.Add(Me.txtSId)
        Me.grpTech.Controls.Add(Me.lblSId)
        Me.grpTech.Controls.Add(Me.txtAnchor)
        Me.grpTech.Controls.Add(Me.lblAnchor)
        Me.grpTech.Controls.Add(Me.txtTaxDed)
        Me.grpTech.Controls.Add(Me.lblTaxDed)
        Me.grpTech.Controls.Add(Me.txtRecordType)
        Me.grpTech.Controls.Add(Me.lblRecordType)
        Me.grpTech.Controls.Add(Me.txtStatus)
        Me.grpTech.Controls.Add(Me.lblStatus)
        Me.grpTech.Controls.Add(Me.txtId)
        Me.grpTech.Controls.Add(Me.lblId)
        Me.grpTech.ForeColor = System.Drawing.Color.Red
        Me.grpTech.Location = New System.Drawing.Point(460, 20)
        Me.grpTech.Name = "grpTech"
        Me.grpTech.Size = New System.Drawing.Size(116, 316)
        Me.grpTech.TabIndex = 16
        Me.grpTech.TabStop = False
        Me.grpTech.Text = "Tech Support"
        Me.grpTech.Visible = False
        '
        'txtIsPaired
        '
        Me.txtIsPaired.Location = New System.Drawing.Point(60, 212)
        Me.txtIsPaired.Name = "txtIsPaired"
        Me.txtIsPaired.Size = New System.Drawing.Size(44, 20)
        Me.txtIsPaired.TabIndex = 23
        Me.txtIsPaired.Text = ""
        '
        'lblIsPaired
        '
        Me.lblIsPaired.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIsPaired.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIsPaired.Location = New System.Drawing.Point(8, 216)
        Me.lblIsPaired.Name = "lblIsPaired"
        Me.lblIsPaired.Size = New System.Drawing.Size(52, 16)
        Me.lblIsPaired.TabIndex = 22
        Me.lblIsPaired.Text = "Is Paired:"
        '
        'txtIdHook
        '
        Me.txtIdHook.Location = New System.Drawing.Point(60, 188)
        Me.txtIdHook.Name = "txtIdHook"
        Me.txtIdHook.Size = New System.Drawing.Size(44, 20)
        Me.txtIdHook.TabIndex = 15
        Me.txtIdHook.Text = ""
        '
        'lblIdHook
        '
        Me.lblIdHook.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIdHook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIdHook.Location = New System.Drawing.Point(8, 192)
        Me.lblIdHook.Name = "lblIdHook"
        Me.lblIdHook.Size = New System.Drawing.Size(52, 16)
        Me.lblIdHook.TabIndex = 14
        Me.lblIdHook.Text = "Hook:"
        '
        'txtFormType
        '
        Me.txtFormType.Location = New System.Drawing.Point(60, 284)
        Me.txtFormType.Name = "txtFormType"
        Me.txtFormType.Size = New System.Drawing.Size(44, 20)
        Me.txtFormType.TabIndex = 21
        Me.txtFormType.Text = ""
        '
        'lblFormType
        '
        Me.lblFormType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFormType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormType.Location = New System.Drawing.Point(8, 288)
        Me.lblFormType.Name = "lblFormType"
        Me.lblFormType.Size = New System.Drawing.Size(52, 16)
        Me.lblFormType.TabIndex = 20
        Me.lblFormType.Text = "Form:"
        '
        'txtReportCode
        '
        Me.txtReportCode.Location = New System.Drawing.Point(60, 260)
        Me.txtReportCode.Name = "txtReportCode"
        Me.txtReportCode.Size = New System.Drawing.Size(44, 20)
        Me.txtReportCode.TabIndex = 19
        Me.txtReportCode.Text = ""
        '
        'lblReportCode
        '
        Me.lblReportCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReportCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReportCode.Location = New System.Drawing.Point(8, 264)
        Me.lblReportCode.Name = "lblReportCode"
        Me.lblReportCode.Size = New System.Drawing.Size(52, 16)
        Me.lblReportCode.TabIndex = 18
        Me.lblReportCode.Text = "Rp Code:"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(60, 236)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(44, 20)
        Me.txtState.TabIndex = 17
        Me.txtState.Text = ""
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblState.Location = New System.Drawing.Point(8, 240)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(52, 16)
        Me.lblState.TabIndex = 16
        Me.lblState.Text = "TaxState:"
        '
        'txtSAnchor
        '
        Me.txtSAnchor.Location = New System.Drawing.Point(60, 164)
        Me.txtSAnchor.Name = "txtSAnchor"
        Me.txtSAnchor.Size = New System.Drawing.Size(44, 20)
        Me.txtSAnchor.TabIndex = 13
        Me.txtSAnchor.Text = ""
        '
        'lblSAnchor
        '
        Me.lblSAnchor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSAnchor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSAnchor.Location = New System.Drawing.Point(8, 168)
        Me.lblSAnchor.Name = "lblSAnchor"
        Me.lblSAnchor.Size = New System.Drawing.Size(52, 16)
        Me.lblSAnchor.TabIndex = 12
        Me.lblSAnchor.Text = "SAnchor:"
        '
        'txtSId
        '
        Me.txtSId.Location = New System.Drawing.Point(60, 68)
        Me.txtSId.Name = "txtSId"
        Me.txtSId.Size = New System.Drawing.Size(44, 20)
        Me.txtSId.TabIndex = 5
        Me.txtSId.Text = ""
        '
        'lblSId
        '
        Me.lblSId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSId.Location = New System.Drawing.Point(8, 72)
        Me.lblSId.Name = "lblSId"
        Me.lblSId.Size = New System.Drawing.Size(52, 16)
        Me.lblSId.TabIndex = 4
        Me.lblSId.Text = "SId:"
        '
        'txtAnchor
        '
        Me.txtAnchor.Location = New System.Drawing.Point(60, 140)
        Me.txtAnchor.Name = "txtAnchor"
        Me.txtAnchor.Size = New System.Drawing.Size(44, 20)
        Me.txtAnchor.TabIndex = 11
        Me.txtAnchor.Text = ""
        '
        'lblAnchor
        '
        Me.lblAnchor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAnchor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnchor.Location = New System.Drawing.Point(8, 144)
        Me.lblAnchor.Name = "lblAnchor"
        Me.lblAnchor.Size = New System.Drawing.Size(52, 16)
        Me.lblAnchor.TabIndex = 10
        Me.lblAnchor.Text = "Anchor:"
        '
        'txtTaxDed
        '
        Me.txtTaxDed.Location = New System.Drawing.Point(60, 116)
        Me.txtTaxDed.Name = "txtTaxDed"
        Me.txtTaxDed.Size = New System.Drawing.Size(44, 20)
        Me.txtTaxDed.TabIndex = 9
        Me.txtTaxDed.Text = ""
        '
        'lblTaxDed
        '
        Me.lblTaxDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTaxDed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTaxDed.Location = New System.Drawing.Point(8, 120)
        Me.lblTaxDed.Name = "lblTaxDed"
        Me.lblTaxDed.Size = New System.Drawing.Size(52, 16)
        Me.lblTaxDed.TabIndex = 8
        Me.lblTaxDed.Text = "T/D:"
        '
        'txtRecordType
        '
        Me.txtRecordType.Location = New System.Drawing.Point(60, 92)
        Me.txtRecordType.Name = "txtRecordType"
        Me.txtRecordType.Size = New System.Drawing.Size(44, 20)
        Me.txtRecordType.TabIndex = 7
        Me.txtRecordType.Text = ""
        '
        'lblRecordType
        '
        Me.lblRecordType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecordType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecordType.Location = New System.Drawing.Point(8, 96)
        Me.lblRecordType.Name = "lblRecordType"
        Me.lblRecordType.Size = New System.Drawing.Size(52, 16)
        Me.lblRecordType.TabIndex = 6
        Me.lblRecordType.Text = "RecType:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(60, 44)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(44, 20)
        Me.txtStatus.TabIndex = 3
        Me.txtStatus.Text = ""
        '
        'lblStatus
        '
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(8, 48)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(52, 16)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Text = "Status:"
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(60, 20)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(44, 20)
        Me.txtId.TabIndex = 1
        Me.txtId.Text = ""
        '
        'lblId
        '
        Me.lblId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblId.Location = New System.Drawing.Point(8, 24)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(52, 16)
        Me.lblId.TabIndex = 0
        Me.lblId.Text = "Id:"
        '
        'frmCoTaxMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 348)
        Me.Controls.Add(Me.grpTech)
        Me.Controls.Add(Me.lblCutoff)
        Me.Controls.Add(Me.txtCutoff)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.cboDeposit)
        Me.Controls.Add(Me.lblDeposit)
        Me.Controls.Add(Me.lblBox)
        Me.Controls.Add(Me.cboBox)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.lblCalculation)
        Me.Controls.Add(Me.cboCalculation)
        Me.Controls.Add(Me.lblAbbreviation)
        Me.Controls.Add(Me.txtAbbreviation)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoTaxMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpTech.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
