Partial Public Class frmCoCmpMod
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents lblCalculation As System.Windows.Forms.Label
    Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
    Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblBox As System.Windows.Forms.Label
    Friend WithEvents cboBox As System.Windows.Forms.ComboBox
    Friend WithEvents grpTech As System.Windows.Forms.GroupBox
    Friend WithEvents txtRecordType As System.Windows.Forms.TextBox
    Friend WithEvents lblRecType As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtReportCode As System.Windows.Forms.TextBox
    Friend WithEvents lblReportCode As System.Windows.Forms.Label
    Friend WithEvents txtAnchor As System.Windows.Forms.TextBox
    Friend WithEvents lblAnchor As System.Windows.Forms.Label
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents lblFormType As System.Windows.Forms.Label
    Friend WithEvents txtFormType As System.Windows.Forms.TextBox
    Friend WithEvents txtSAnchor As System.Windows.Forms.TextBox
    Friend WithEvents lblSAnchor As System.Windows.Forms.Label
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents chkNonMonetary As System.Windows.Forms.CheckBox
    Friend WithEvents btnAdvanced As System.Windows.Forms.CheckBox
    Friend WithEvents chkQualifiedDividend As System.Windows.Forms.CheckBox
    Friend WithEvents chkPostMay5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIRASEPSIMPLE As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblCalculation = New System.Windows.Forms.Label()
        Me.cboCalculation = New System.Windows.Forms.ComboBox()
        Me.lblAbbreviation = New System.Windows.Forms.Label()
        Me.txtAbbreviation = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblBox = New System.Windows.Forms.Label()
        Me.cboBox = New System.Windows.Forms.ComboBox()
        Me.grpTech = New System.Windows.Forms.GroupBox()
        Me.txtFormType = New System.Windows.Forms.TextBox()
        Me.lblFormType = New System.Windows.Forms.Label()
        Me.txtSAnchor = New System.Windows.Forms.TextBox()
        Me.lblSAnchor = New System.Windows.Forms.Label()
        Me.txtRecordType = New System.Windows.Forms.TextBox()
        Me.lblRecType = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtReportCode = New System.Windows.Forms.TextBox()
        Me.lblReportCode = New System.Windows.Forms.Label()
        Me.txtAnchor = New System.Windows.Forms.TextBox()
        Me.lblAnchor = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.lblId = New System.Windows.Forms.Label()
        Me.lblList = New System.Windows.Forms.Label()
        Me.lst = New System.Windows.Forms.CheckedListBox()
        Me.grp = New System.Windows.Forms.GroupBox()
        Me.chkPostMay5 = New System.Windows.Forms.CheckBox()
        Me.chkQualifiedDividend = New System.Windows.Forms.CheckBox()
        Me.chkNonMonetary = New System.Windows.Forms.CheckBox()
        Me.btnAdvanced = New System.Windows.Forms.CheckBox()
        Me.chkIRASEPSIMPLE = New System.Windows.Forms.CheckBox()
        Me.grpTech.SuspendLayout()
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(104, 105)
        Me.txtRate.MaxLength = 20
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(112, 20)
        Me.txtRate.TabIndex = 7
        Me.txtRate.Text = ""
        '
        'lblRate
        '
        Me.lblRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRate.Location = New System.Drawing.Point(20, 108)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(80, 16)
        Me.lblRate.TabIndex = 6
        Me.lblRate.Text = "Rate:"
        '
        'lblCalculation
        '
        Me.lblCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCalculation.Location = New System.Drawing.Point(20, 80)
        Me.lblCalculation.Name = "lblCalculation"
        Me.lblCalculation.Size = New System.Drawing.Size(80, 16)
        Me.lblCalculation.TabIndex = 4
        Me.lblCalculation.Text = "Calculation:"
        '
        'cboCalculation
        '
        Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalculation.Location = New System.Drawing.Point(104, 76)
        Me.cboCalculation.Name = "cboCalculation"
        Me.cboCalculation.Size = New System.Drawing.Size(200, 21)
        Me.cboCalculation.TabIndex = 5
        '
        'lblAbbreviation
        '
        Me.lblAbbreviation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAbbreviation.Location = New System.Drawing.Point(20, 49)
        Me.lblAbbreviation.Name = "lblAbbreviation"
        Me.lblAbbreviation.Size = New System.Drawing.Size(80, 16)
        Me.lblAbbreviation.TabIndex = 2
        Me.lblAbbreviation.Text = "Abbreviation:"
        '
        'txtAbbreviation
        '
        Me.txtAbbreviation.Location = New System.Drawing.Point(104, 48)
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
        Me.lblTitle.Size = New System.Drawing.Size(80, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(104, 20)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(200, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = ""
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(388, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(388, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(388, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'lblBox
        '
        Me.lblBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBox.Location = New System.Drawing.Point(20, 136)
        Me.lblBox.Name = "lblBox"
        Me.lblBox.Size = New System.Drawing.Size(80, 16)
        Me.lblBox.TabIndex = 8
        Me.lblBox.Text = "Form 1099 Box:"
        '
        'cboBox
        '
        Me.cboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBox.Location = New System.Drawing.Point(104, 133)
        Me.cboBox.MaxDropDownItems = 20
        Me.cboBox.Name = "cboBox"
        Me.cboBox.Size = New System.Drawing.Size(200, 21)
        Me.cboBox.TabIndex = 9
        '
        'grpTech
        '
        Me.grpTech.Controls.Add(Me.txtFormType)
        Me.grpTech.Controls.Add(Me.lblFormType)
        Me.grpTech.Controls.Add(Me.txtSAnchor)
        Me.grpTech.Controls.Add(Me.lblSAnchor)
        Me.grpTech.Controls.Add(Me.txtRecordType)
        Me.grpTech.Controls.Add(Me.lblRecType)
        Me.grpTech.Controls.Add(Me.txtStatus)
        Me.grpTech.Controls.Add(Me.lblStatus)
        Me.grpTech.Controls.Add(Me.txtReportCode)
        Me.grpTech.Controls.Add(Me.lblReportCode)
        Me.grpTech.Controls.Add(Me.txtAnchor)
        Me.grpTech.Controls.Add(Me.lblAnchor)
        Me.grpTech.Controls.Add(Me.txtId)
        Me.grpTech.Controls.Add(Me.lblId)
        Me.grpTech.ForeColor = System.Drawing.Color.Red
        Me.grpTech.Location = New System.Drawing.Point(516, 16)
        Me.grpTech.Name = "grpTech"
        Me.grpTech.Size = New System.Drawing.Size(128, 224)
        Me.grpTech.TabIndex = 12
        Me.grpTech.TabStop = False
        Me.grpTech.Text = "Tech Support"
        Me.grpTech.Visible = False
        '
        'txtFormType
        '
        Me.txtFormType.Location = New System.Drawing.Point(68, 80)
        Me.txtFormType.Name = "txtFormType"
        Me.txtFormType.Size = New System.Drawing.Size(44, 20)
        Me.txtFormType.TabIndex = 5
        Me.txtFormType.Text = ""
        '
        'lblFormType
        '
        Me.lblFormType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormType.Location = New System.Drawing.Point(8, 84)
        Me.lblFormType.Name = "lblFormType"
        Me.lblFormType.Size = New System.Drawing.Size(56, 16)
        Me.lblFormType.TabIndex = 4
        Me.lblFormType.Text = "Frm Type:"
        '
        'txtSAnchor
        '
        Me.txtSAnchor.Location = New System.Drawing.Point(68, 136)
        Me.txtSAnchor.Name = "txtSAnchor"
        Me.txtSAnchor.Size = New System.Drawing.Size(44, 20)
        Me.txtSAnchor.TabIndex = 9
        Me.txtSAnchor.Text = ""
        '
        'lblSAnchor
        '
        Me.lblSAnchor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSAnchor.Location = New System.Drawing.Point(8, 136)
        Me.lblSAnchor.Name = "lblSAnchor"
        Me.lblSAnchor.Size = New System.Drawing.Size(56, 16)
        Me.lblSAnchor.TabIndex = 8
        Me.lblSAnchor.Text = "S Anchor:"
        '
        'txtRecordType
        '
        Me.txtRecordType.Location = New System.Drawing.Point(68, 164)
        Me.txtRecordType.Name = "txtRecordType"
        Me.txtRecordType.Size = New System.Drawing.Size(44, 20)
        Me.txtRecordType.TabIndex = 11
        Me.txtRecordType.Text = ""
        '
        'lblRecType
        '
        Me.lblRecType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecType.Location = New System.Drawing.Point(8, 164)
        Me.lblRecType.Name = "lblRecType"
        Me.lblRecType.Size = New System.Drawing.Size(56, 16)
        Me.lblRecType.TabIndex = 10
        Me.lblRecType.Text = "Rec Type:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(68, 52)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(44, 20)
        Me.txtStatus.TabIndex = 3
        Me.txtStatus.Text = ""
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(8, 56)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(56, 16)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Text = "Status:"
        '
        'txtReportCode
        '
        Me.txtReportCode.Location = New System.Drawing.Point(68, 188)
        Me.txtReportCode.Name = "txtReportCode"
        Me.txtReportCode.Size = New System.Drawing.Size(44, 20)
        Me.txtReportCode.TabIndex = 13
        Me.txtReportCode.Text = ""
        '
        'lblReportCode
        '
        Me.lblReportCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReportCode.Location = New System.Drawing.Point(8, 192)
        Me.lblReportCode.Name = "lblReportCode"
        Me.lblReportCode.Size = New System.Drawing.Size(56, 16)
        Me.lblReportCode.TabIndex = 12
        Me.lblReportCode.Text = "Rp Code:"
        '
        'txtAnchor
        '
        Me.txtAnchor.Location = New System.Drawing.Point(68, 108)
        Me.txtAnchor.Name = "txtAnchor"
        Me.txtAnchor.Size = New System.Drawing.Size(44, 20)
        Me.txtAnchor.TabIndex = 7
        Me.txtAnchor.Text = ""
        '
        'lblAnchor
        '
        Me.lblAnchor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnchor.Location = New System.Drawing.Point(8, 108)
        Me.lblAnchor.Name = "lblAnchor"
        Me.lblAnchor.Size = New System.Drawing.Size(56, 16)
        Me.lblAnchor.TabIndex = 6
        Me.lblAnchor.Text = "Anchor:"
        '
        'txtId
        '
        Me.txtId.BackColor = System.Drawing.SystemColors.Control
        Me.txtId.Location = New System.Drawing.Point(68, 24)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(44, 20)
        Me.txtId.TabIndex = 1
        Me.txtId.TabStop = False
        Me.txtId.Text = ""
        '
        'lblId
        '
        Me.lblId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblId.Location = New System.Drawing.Point(8, 28)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(56, 16)
        Me.lblId.TabIndex = 0
        Me.lblId.Text = "Id:"
        '
        'lblList
        '
        Me.lblList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblList.Location = New System.Drawing.Point(20, 168)
        Me.lblList.Name = "lblList"
        Me.lblList.Size = New System.Drawing.Size(244, 16)
        Me.lblList.TabIndex = 16
        Me.lblList.Text = "This compensation will be subject to the following:"
        Me.lblList.Visible = False
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(20, 184)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(244, 184)
        Me.lst.TabIndex = 17
        Me.lst.Visible = False
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chkIRASEPSIMPLE)
        Me.grp.Controls.Add(Me.chkPostMay5)
        Me.grp.Controls.Add(Me.chkQualifiedDividend)
        Me.grp.Controls.Add(Me.chkNonMonetary)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(284, 177)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(200, 192)
        Me.grp.TabIndex = 18
        Me.grp.TabStop = False
        Me.grp.Visible = False
        '
        'chkPostMay5
        '
        Me.chkPostMay5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPostMay5.Location = New System.Drawing.Point(12, 60)
        Me.chkPostMay5.Name = "chkPostMay5"
        Me.chkPostMay5.Size = New System.Drawing.Size(176, 16)
        Me.chkPostMay5.TabIndex = 3
        Me.chkPostMay5.Text = "Post-May 5 capital gain distr."
        '
        'chkQualifiedDividend
        '
        Me.chkQualifiedDividend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkQualifiedDividend.Location = New System.Drawing.Point(12, 40)
        Me.chkQualifiedDividend.Name = "chkQualifiedDividend"
        Me.chkQualifiedDividend.Size = New System.Drawing.Size(176, 16)
        Me.chkQualifiedDividend.TabIndex = 2
        Me.chkQualifiedDividend.Text = "Qualified dividend"
        '
        'chkNonMonetary
        '
        Me.chkNonMonetary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNonMonetary.Location = New System.Drawing.Point(12, 20)
        Me.chkNonMonetary.Name = "chkNonMonetary"
        Me.chkNonMonetary.Size = New System.Drawing.Size(176, 16)
        Me.chkNonMonetary.TabIndex = 1
        Me.chkNonMonetary.Text = "Non-monetary compensation"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvanced.Location = New System.Drawing.Point(388, 84)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAdvanced.TabIndex = 19
        Me.btnAdvanced.Text = "Advanced >>"
        Me.btnAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkIRASEPSIMPLE
        '
        Me.chkIRASEPSIMPLE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIRASEPSIMPLE.Location = New System.Drawing.Point(12, 80)
        Me.chkIRASEPSIMPLE.Name = "chkIRASEPSIMPLE"
        Me.chkIRASEPSIMPLE.Size = New System.Drawing.Size(176, 16)
        Me.chkIRASEPSIMPLE.TabIndex = 4
        Me.chkIRASEPSIMPLE.Text = "IRA/SEP/SIMPLE Distribution."
        '
        'frmCoCmpMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(658, 392)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.lblList)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.grpTech)
        Me.Controls.Add(Me.lblBox)
        Me.Controls.Add(Me.cboBox)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.txtAbbreviation)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.lblCalculation)
        Me.Controls.Add(Me.cboCalculation)
        Me.Controls.Add(Me.lblAbbreviation)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoCmpMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpTech.ResumeLayout(False)
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
