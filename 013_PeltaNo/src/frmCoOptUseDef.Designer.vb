Partial Class frmCoOptUseDef
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    Friend WithEvents txtCoInvEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblCoId As System.Windows.Forms.Label
    Friend WithEvents lblDefEmail As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtCoNum As System.Windows.Forms.TextBox
    Friend WithEvents lblCoEmail As System.Windows.Forms.Label
    Friend WithEvents lblNumInUse As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chkIncCoEmail As System.Windows.Forms.CheckBox
    Friend WithEvents lblEMail1 As System.Windows.Forms.Label
    Friend WithEvents lblCoEA As System.Windows.Forms.Label
    Friend WithEvents btnSuffix As System.Windows.Forms.Button
    Friend WithEvents lblEmail2 As System.Windows.Forms.Label
    Friend WithEvents grpRecipient As System.Windows.Forms.GroupBox
    Friend WithEvents grpCoInfo As System.Windows.Forms.GroupBox

    ' Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpCoInfo = New System.Windows.Forms.GroupBox
        Me.lblNumInUse = New System.Windows.Forms.Label
        Me.txtCoNum = New System.Windows.Forms.TextBox
        Me.lblCoId = New System.Windows.Forms.Label
        Me.btnSuffix = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpRecipient = New System.Windows.Forms.GroupBox
        Me.chkIncCoEmail = New System.Windows.Forms.CheckBox
        Me.lblCoEmail = New System.Windows.Forms.Label
        Me.lblDefEmail = New System.Windows.Forms.Label
        Me.lblCoEA = New System.Windows.Forms.Label
        Me.lblEmail2 = New System.Windows.Forms.Label
        Me.lblEMail1 = New System.Windows.Forms.Label
        Me.txtCoInvEmail = New System.Windows.Forms.TextBox
        Me.grpCoInfo.SuspendLayout()
        Me.grpRecipient.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCoInfo
        '
        Me.grpCoInfo.Controls.Add(Me.lblNumInUse)
        Me.grpCoInfo.Controls.Add(Me.txtCoNum)
        Me.grpCoInfo.Controls.Add(Me.lblCoId)
        Me.grpCoInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCoInfo.Location = New System.Drawing.Point(20, 24)
        Me.grpCoInfo.Name = "grpCoInfo"
        Me.grpCoInfo.Size = New System.Drawing.Size(452, 84)
        Me.grpCoInfo.TabIndex = 0
        Me.grpCoInfo.TabStop = False
        Me.grpCoInfo.Text = "Company Account Number Information"
        '
        'lblNumInUse
        '
        Me.lblNumInUse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNumInUse.ForeColor = System.Drawing.Color.Red
        Me.lblNumInUse.Location = New System.Drawing.Point(20, 28)
        Me.lblNumInUse.Name = "lblNumInUse"
        Me.lblNumInUse.Size = New System.Drawing.Size(376, 16)
        Me.lblNumInUse.TabIndex = 2
        Me.lblNumInUse.Text = "Company account number not in use."
        '
        'txtCoNum
        '
        Me.txtCoNum.Location = New System.Drawing.Point(156, 52)
        Me.txtCoNum.MaxLength = 80
        Me.txtCoNum.Name = "txtCoNum"
        Me.txtCoNum.Size = New System.Drawing.Size(136, 20)
        Me.txtCoNum.TabIndex = 1
        Me.txtCoNum.Text = "Company Id Number"
        '
        'lblCoId
        '
        Me.lblCoId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoId.Location = New System.Drawing.Point(20, 56)
        Me.lblCoId.Name = "lblCoId"
        Me.lblCoId.Size = New System.Drawing.Size(136, 16)
        Me.lblCoId.TabIndex = 1
        Me.lblCoId.Text = "Company Account Number:"
        '
        'btnSuffix
        '
        Me.btnSuffix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSuffix.Location = New System.Drawing.Point(272, 268)
        Me.btnSuffix.Name = "btnSuffix"
        Me.btnSuffix.Size = New System.Drawing.Size(96, 24)
        Me.btnSuffix.TabIndex = 4
        Me.btnSuffix.Text = "Edit Suffix Id..."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(376, 268)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(168, 268)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(64, 268)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'grpRecipient
        '
        Me.grpRecipient.Controls.Add(Me.chkIncCoEmail)
        Me.grpRecipient.Controls.Add(Me.lblCoEmail)
        Me.grpRecipient.Controls.Add(Me.lblDefEmail)
        Me.grpRecipient.Controls.Add(Me.lblCoEA)
        Me.grpRecipient.Controls.Add(Me.lblEmail2)
        Me.grpRecipient.Controls.Add(Me.lblEMail1)
        Me.grpRecipient.Controls.Add(Me.txtCoInvEmail)
        Me.grpRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpRecipient.Location = New System.Drawing.Point(20, 128)
        Me.grpRecipient.Name = "grpRecipient"
        Me.grpRecipient.Size = New System.Drawing.Size(452, 124)
        Me.grpRecipient.TabIndex = 1
        Me.grpRecipient.TabStop = False
        Me.grpRecipient.Text = "Email Recipients"
        '
        'chkIncCoEmail
        '
        Me.chkIncCoEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncCoEmail.Location = New System.Drawing.Point(20, 28)
        Me.chkIncCoEmail.Name = "chkIncCoEmail"
        Me.chkIncCoEmail.Size = New System.Drawing.Size(260, 16)
        Me.chkIncCoEmail.TabIndex = 6
        Me.chkIncCoEmail.Text = "Include company email address from payroll mode."
        '
        'lblCoEmail
        '
        Me.lblCoEmail.Location = New System.Drawing.Point(136, 48)
        Me.lblCoEmail.Name = "lblCoEmail"
        Me.lblCoEmail.Size = New System.Drawing.Size(100, 16)
        Me.lblCoEmail.TabIndex = 4
        Me.lblCoEmail.Text = "Left Blank"
        '
        'lblDefEmail
        '
        Me.lblDefEmail.Location = New System.Drawing.Point(116, 96)
        Me.lblDefEmail.Name = "lblDefEmail"
        Me.lblDefEmail.Size = New System.Drawing.Size(172, 16)
        Me.lblDefEmail.TabIndex = 5
        Me.lblDefEmail.Text = "Default Option Email Left Blank"
        '
        'lblCoEA
        '
        Me.lblCoEA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoEA.Location = New System.Drawing.Point(40, 48)
        Me.lblCoEA.Name = "lblCoEA"
        Me.lblCoEA.Size = New System.Drawing.Size(100, 16)
        Me.lblCoEA.TabIndex = 3
        Me.lblCoEA.Text = "Company Address:"
        '
        'lblEmail2
        '
        Me.lblEmail2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmail2.Location = New System.Drawing.Point(20, 96)
        Me.lblEmail2.Name = "lblEmail2"
        Me.lblEmail2.Size = New System.Drawing.Size(64, 16)
        Me.lblEmail2.TabIndex = 2
        Me.lblEmail2.Text = "Recipient 2:"
        '
        'lblEMail1
        '
        Me.lblEMail1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEMail1.Location = New System.Drawing.Point(20, 72)
        Me.lblEMail1.Name = "lblEMail1"
        Me.lblEMail1.Size = New System.Drawing.Size(64, 16)
        Me.lblEMail1.TabIndex = 0
        Me.lblEMail1.Text = "Recipient 1:"
        '
        'txtCoInvEmail
        '
        Me.txtCoInvEmail.Location = New System.Drawing.Point(116, 68)
        Me.txtCoInvEmail.MaxLength = 200
        Me.txtCoInvEmail.Name = "txtCoInvEmail"
        Me.txtCoInvEmail.Size = New System.Drawing.Size(316, 20)
        Me.txtCoInvEmail.TabIndex = 1
        Me.txtCoInvEmail.Text = ""
        '
        'frmCoOptUseDef
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(490, 312)
        Me.Controls.Add(Me.grpRecipient)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnSuffix)
        Me.Controls.Add(Me.grpCoInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCoOptUseDef"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Addtional Company Invoice Options"
        Me.grpCoInfo.ResumeLayout(False)
        Me.grpRecipient.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
