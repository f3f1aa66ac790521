Partial Class frmSerBurLogo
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
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents chkLogoPaper As System.Windows.Forms.CheckBox
    Friend WithEvents lblLogo As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnExtract As System.Windows.Forms.Button
    Friend WithEvents rdoFileOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEmbedLogo As System.Windows.Forms.RadioButton
    Friend WithEvents lblPixel As System.Windows.Forms.Label
    Friend WithEvents txtLogo As System.Windows.Forms.TextBox
    Friend WithEvents btnPos As System.Windows.Forms.Button
    Friend WithEvents lblTooLarge As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtLogo = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.chkLogoPaper = New System.Windows.Forms.CheckBox
        Me.lblLogo = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grp = New System.Windows.Forms.GroupBox
        Me.lblTooLarge = New System.Windows.Forms.Label
        Me.lblPixel = New System.Windows.Forms.Label
        Me.btnExtract = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.pnl = New System.Windows.Forms.Panel
        Me.rdoFileOnly = New System.Windows.Forms.RadioButton
        Me.rdoEmbedLogo = New System.Windows.Forms.RadioButton
        Me.btnPos = New System.Windows.Forms.Button
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtLogo
        '
        Me.txtLogo.Location = New System.Drawing.Point(164, 62)
        Me.txtLogo.MaxLength = 255
        Me.txtLogo.Name = "txtLogo"
        Me.txtLogo.Size = New System.Drawing.Size(312, 20)
        Me.txtLogo.TabIndex = 1
        Me.txtLogo.Text = "Logo"
        '
        'btnBrowse
        '
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(476, 62)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(24, 20)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkLogoPaper
        '
        Me.chkLogoPaper.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLogoPaper.Location = New System.Drawing.Point(20, 20)
        Me.chkLogoPaper.Name = "chkLogoPaper"
        Me.chkLogoPaper.Size = New System.Drawing.Size(372, 16)
        Me.chkLogoPaper.TabIndex = 0
        Me.chkLogoPaper.Text = "Use logo on paper invoice instead of Service Bureau information."
        '
        'lblLogo
        '
        Me.lblLogo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLogo.Location = New System.Drawing.Point(52, 64)
        Me.lblLogo.Name = "lblLogo"
        Me.lblLogo.Size = New System.Drawing.Size(108, 16)
        Me.lblLogo.TabIndex = 10
        Me.lblLogo.Text = "Upload Logo File Path:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(528, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(528, 20)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(528, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.lblTooLarge)
        Me.grp.Controls.Add(Me.lblPixel)
        Me.grp.Controls.Add(Me.btnExtract)
        Me.grp.Controls.Add(Me.btnRemove)
        Me.grp.Controls.Add(Me.pnl)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(88, 160)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(536, 184)
        Me.grp.TabIndex = 5
        Me.grp.TabStop = False
        Me.grp.Text = "Embedded Logo"
        '
        'lblTooLarge
        '
        Me.lblTooLarge.ForeColor = System.Drawing.Color.Red
        Me.lblTooLarge.Location = New System.Drawing.Point(160, 16)
        Me.lblTooLarge.Name = "lblTooLarge"
        Me.lblTooLarge.Size = New System.Drawing.Size(248, 16)
        Me.lblTooLarge.TabIndex = 4
        Me.lblTooLarge.Text = "Image is larger than the 360 x 125 Image Box."
        Me.lblTooLarge.Visible = False
        '
        'lblPixel
        '
        Me.lblPixel.Location = New System.Drawing.Point(244, 160)
        Me.lblPixel.Name = "lblPixel"
        Me.lblPixel.Size = New System.Drawing.Size(144, 16)
        Me.lblPixel.TabIndex = 3
        Me.lblPixel.Text = "Image Box 360 x 125 pixels"
        Me.lblPixel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnExtract
        '
        Me.btnExtract.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExtract.Location = New System.Drawing.Point(408, 64)
        Me.btnExtract.Name = "btnExtract"
        Me.btnExtract.Size = New System.Drawing.Size(108, 24)
        Me.btnExtract.TabIndex = 2
        Me.btnExtract.Text = "Save Logo to File..."
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(408, 32)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(108, 24)
        Me.btnRemove.TabIndex = 1
        Me.btnRemove.Text = "Remove Logo"
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.Color.White
        Me.pnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl.Location = New System.Drawing.Point(24, 32)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(360, 125)
        Me.pnl.TabIndex = 0
        '
        'rdoFileOnly
        '
        Me.rdoFileOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoFileOnly.Location = New System.Drawing.Point(52, 108)
        Me.rdoFileOnly.Name = "rdoFileOnly"
        Me.rdoFileOnly.Size = New System.Drawing.Size(252, 16)
        Me.rdoFileOnly.TabIndex = 3
        Me.rdoFileOnly.Text = "Use logo from logo file path on invoice."
        '
        'rdoEmbedLogo
        '
        Me.rdoEmbedLogo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoEmbedLogo.Location = New System.Drawing.Point(52, 132)
        Me.rdoEmbedLogo.Name = "rdoEmbedLogo"
        Me.rdoEmbedLogo.Size = New System.Drawing.Size(248, 16)
        Me.rdoEmbedLogo.TabIndex = 4
        Me.rdoEmbedLogo.Text = "Use embedded logo on invoice."
        '
        'btnPos
        '
        Me.btnPos.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPos.Location = New System.Drawing.Point(528, 84)
        Me.btnPos.Name = "btnPos"
        Me.btnPos.Size = New System.Drawing.Size(96, 24)
        Me.btnPos.TabIndex = 8
        Me.btnPos.Text = "Set  Position"
        '
        'frmSerBurLogo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(642, 364)
        Me.Controls.Add(Me.btnPos)
        Me.Controls.Add(Me.rdoEmbedLogo)
        Me.Controls.Add(Me.rdoFileOnly)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblLogo)
        Me.Controls.Add(Me.txtLogo)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.chkLogoPaper)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSerBurLogo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Service Bureau Logo"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
