Partial Class frmDefInvHeader

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblInvTitle As System.Windows.Forms.Label
    Friend WithEvents lblInvNo As System.Windows.Forms.Label
    Friend WithEvents txtInvTitle As System.Windows.Forms.TextBox
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblAcctNo As System.Windows.Forms.Label

    Friend WithEvents lblClientHead As System.Windows.Forms.Label
    Friend WithEvents txtAcctNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCompanyHead As System.Windows.Forms.Label
    Friend WithEvents lblInvDate As System.Windows.Forms.Label
    Friend WithEvents txtInvDate As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtInvNo As System.Windows.Forms.TextBox
    Friend WithEvents txtClientHead As System.Windows.Forms.TextBox
    Friend WithEvents txtCoHead As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblInvTitle = New System.Windows.Forms.Label
        Me.lblInvNo = New System.Windows.Forms.Label
        Me.lblAcctNo = New System.Windows.Forms.Label
        Me.lblCompanyHead = New System.Windows.Forms.Label
        Me.lblClientHead = New System.Windows.Forms.Label
        Me.lblInvDate = New System.Windows.Forms.Label
        Me.txtInvTitle = New System.Windows.Forms.TextBox
        Me.txtInvNo = New System.Windows.Forms.TextBox
        Me.txtClientHead = New System.Windows.Forms.TextBox
        Me.txtAcctNo = New System.Windows.Forms.TextBox
        Me.txtCoHead = New System.Windows.Forms.TextBox
        Me.txtInvDate = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblInvTitle
        '
        Me.lblInvTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInvTitle.Location = New System.Drawing.Point(20, 20)
        Me.lblInvTitle.Name = "lblInvTitle"
        Me.lblInvTitle.Size = New System.Drawing.Size(68, 16)
        Me.lblInvTitle.TabIndex = 0
        Me.lblInvTitle.Text = "Invoice Title:"
        '
        'lblInvNo
        '
        Me.lblInvNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInvNo.Location = New System.Drawing.Point(20, 48)
        Me.lblInvNo.Name = "lblInvNo"
        Me.lblInvNo.Size = New System.Drawing.Size(61, 16)
        Me.lblInvNo.TabIndex = 1
        Me.lblInvNo.Text = "Invoice No:"
        '
        'lblAcctNo
        '
        Me.lblAcctNo.AutoSize = True
        Me.lblAcctNo.Location = New System.Drawing.Point(12, 80)
        Me.lblAcctNo.Name = "lblAcctNo"
        Me.lblAcctNo.Size = New System.Drawing.Size(0, 16)
        Me.lblAcctNo.TabIndex = 1
        '
        'lblCompanyHead
        '
        Me.lblCompanyHead.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompanyHead.Location = New System.Drawing.Point(20, 160)
        Me.lblCompanyHead.Name = "lblCompanyHead"
        Me.lblCompanyHead.Size = New System.Drawing.Size(96, 16)
        Me.lblCompanyHead.TabIndex = 4
        Me.lblCompanyHead.Text = "Company Header:"
        '
        'lblClientHead
        '
        Me.lblClientHead.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblClientHead.Location = New System.Drawing.Point(20, 132)
        Me.lblClientHead.Name = "lblClientHead"
        Me.lblClientHead.Size = New System.Drawing.Size(77, 16)
        Me.lblClientHead.TabIndex = 5
        Me.lblClientHead.Text = "Client Header:"
        '
        'lblInvDate
        '
        Me.lblInvDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInvDate.Location = New System.Drawing.Point(20, 76)
        Me.lblInvDate.Name = "lblInvDate"
        Me.lblInvDate.Size = New System.Drawing.Size(70, 16)
        Me.lblInvDate.TabIndex = 6
        Me.lblInvDate.Text = "Invoice Date:"
        '
        'txtInvTitle
        '
        Me.txtInvTitle.Location = New System.Drawing.Point(128, 20)
        Me.txtInvTitle.MaxLength = 20
        Me.txtInvTitle.Name = "txtInvTitle"
        Me.txtInvTitle.Size = New System.Drawing.Size(116, 20)
        Me.txtInvTitle.TabIndex = 0
        Me.txtInvTitle.Text = "Invoice Title"
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(128, 48)
        Me.txtInvNo.MaxLength = 20
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(116, 20)
        Me.txtInvNo.TabIndex = 1
        Me.txtInvNo.Text = "Invoice Number"
        '
        'txtClientHead
        '
        Me.txtClientHead.Location = New System.Drawing.Point(128, 132)
        Me.txtClientHead.MaxLength = 30
        Me.txtClientHead.Name = "txtClientHead"
        Me.txtClientHead.Size = New System.Drawing.Size(176, 20)
        Me.txtClientHead.TabIndex = 4
        Me.txtClientHead.Text = ""
        '
        'txtAcctNo
        '
        Me.txtAcctNo.Location = New System.Drawing.Point(128, 104)
        Me.txtAcctNo.MaxLength = 20
        Me.txtAcctNo.Name = "txtAcctNo"
        Me.txtAcctNo.Size = New System.Drawing.Size(116, 20)
        Me.txtAcctNo.TabIndex = 3
        Me.txtAcctNo.Text = ""
        '
        'txtCoHead
        '
        Me.txtCoHead.Location = New System.Drawing.Point(128, 160)
        Me.txtCoHead.MaxLength = 30
        Me.txtCoHead.Name = "txtCoHead"
        Me.txtCoHead.Size = New System.Drawing.Size(176, 20)
        Me.txtCoHead.TabIndex = 5
        Me.txtCoHead.Text = "Company"
        '
        'txtInvDate
        '
        Me.txtInvDate.Location = New System.Drawing.Point(128, 76)
        Me.txtInvDate.MaxLength = 20
        Me.txtInvDate.Name = "txtInvDate"
        Me.txtInvDate.Size = New System.Drawing.Size(116, 20)
        Me.txtInvDate.TabIndex = 2
        Me.txtInvDate.Text = "Invoice Date:"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(20, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Account No:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(324, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(324, 44)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(324, 76)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        '
        'frmDefInvHeader
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(440, 198)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtInvDate)
        Me.Controls.Add(Me.txtCoHead)
        Me.Controls.Add(Me.txtAcctNo)
        Me.Controls.Add(Me.txtClientHead)
        Me.Controls.Add(Me.txtInvNo)
        Me.Controls.Add(Me.txtInvTitle)
        Me.Controls.Add(Me.lblInvDate)
        Me.Controls.Add(Me.lblClientHead)
        Me.Controls.Add(Me.lblCompanyHead)
        Me.Controls.Add(Me.lblAcctNo)
        Me.Controls.Add(Me.lblInvNo)
        Me.Controls.Add(Me.lblInvTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDefInvHeader"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Invoice Headers"
        Me.ResumeLayout(False)

    End Sub

End Class
