Partial Class frmCkActModMICRFonts
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCoNm = New System.Windows.Forms.Button
        Me.txtCoNm = New System.Windows.Forms.TextBox
        Me.lblCoNm = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCoAd = New System.Windows.Forms.Button
        Me.txtCoAd = New System.Windows.Forms.TextBox
        Me.lblCoAd = New System.Windows.Forms.Label
        Me.btnBkAd = New System.Windows.Forms.Button
        Me.txtBkAd = New System.Windows.Forms.TextBox
        Me.lblBkAd = New System.Windows.Forms.Label
        Me.btnLbls = New System.Windows.Forms.Button
        Me.txtLbls = New System.Windows.Forms.TextBox
        Me.lblLbls = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCoNm
        '
        Me.btnCoNm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCoNm.Location = New System.Drawing.Point(392, 20)
        Me.btnCoNm.Name = "btnCoNm"
        Me.btnCoNm.Size = New System.Drawing.Size(96, 24)
        Me.btnCoNm.TabIndex = 10
        Me.btnCoNm.Text = "Font Setup..."
        '
        'txtCoNm
        '
        Me.txtCoNm.BackColor = System.Drawing.SystemColors.Control
        Me.txtCoNm.Location = New System.Drawing.Point(136, 20)
        Me.txtCoNm.Name = "txtCoNm"
        Me.txtCoNm.ReadOnly = True
        Me.txtCoNm.Size = New System.Drawing.Size(252, 20)
        Me.txtCoNm.TabIndex = 9
        Me.txtCoNm.TabStop = False
        Me.txtCoNm.Text = ""
        '
        'lblCoNm
        '
        Me.lblCoNm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoNm.Location = New System.Drawing.Point(20, 24)
        Me.lblCoNm.Name = "lblCoNm"
        Me.lblCoNm.Size = New System.Drawing.Size(112, 16)
        Me.lblCoNm.TabIndex = 8
        Me.lblCoNm.Text = "Company Name:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(392, 224)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(288, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(184, 224)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        '
        'btnCoAd
        '
        Me.btnCoAd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCoAd.Location = New System.Drawing.Point(391, 60)
        Me.btnCoAd.Name = "btnCoAd"
        Me.btnCoAd.Size = New System.Drawing.Size(96, 24)
        Me.btnCoAd.TabIndex = 16
        Me.btnCoAd.Text = "Font Setup..."
        '
        'txtCoAd
        '
        Me.txtCoAd.BackColor = System.Drawing.SystemColors.Control
        Me.txtCoAd.Location = New System.Drawing.Point(135, 60)
        Me.txtCoAd.Name = "txtCoAd"
        Me.txtCoAd.ReadOnly = True
        Me.txtCoAd.Size = New System.Drawing.Size(252, 20)
        Me.txtCoAd.TabIndex = 15
        Me.txtCoAd.TabStop = False
        Me.txtCoAd.Text = ""
        '
        'lblCoAd
        '
        Me.lblCoAd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoAd.Location = New System.Drawing.Point(19, 64)
        Me.lblCoAd.Name = "lblCoAd"
        Me.lblCoAd.Size = New System.Drawing.Size(112, 16)
        Me.lblCoAd.TabIndex = 14
        Me.lblCoAd.Text = "Company Address:"
        '
        'btnBkAd
        '
        Me.btnBkAd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBkAd.Location = New System.Drawing.Point(392, 100)
        Me.btnBkAd.Name = "btnBkAd"
        Me.btnBkAd.Size = New System.Drawing.Size(96, 24)
        Me.btnBkAd.TabIndex = 19
        Me.btnBkAd.Text = "Font Setup..."
        '
        'txtBkAd
        '
        Me.txtBkAd.BackColor = System.Drawing.SystemColors.Control
        Me.txtBkAd.Location = New System.Drawing.Point(136, 100)
        Me.txtBkAd.Name = "txtBkAd"
        Me.txtBkAd.ReadOnly = True
        Me.txtBkAd.Size = New System.Drawing.Size(252, 20)
        Me.txtBkAd.TabIndex = 18
        Me.txtBkAd.TabStop = False
        Me.txtBkAd.Text = ""
        '
        'lblBkAd
        '
        Me.lblBkAd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBkAd.Location = New System.Drawing.Point(20, 104)
        Me.lblBkAd.Name = "lblBkAd"
        Me.lblBkAd.Size = New System.Drawing.Size(112, 16)
        Me.lblBkAd.TabIndex = 17
        Me.lblBkAd.Text = "Bank Name && Address:"
        '
        'btnLbls
        '
        Me.btnLbls.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLbls.Location = New System.Drawing.Point(392, 140)
        Me.btnLbls.Name = "btnLbls"
        Me.btnLbls.Size = New System.Drawing.Size(96, 24)
        Me.btnLbls.TabIndex = 22
        Me.btnLbls.Text = "Font Setup..."
        '
        'txtLbls
        '
        Me.txtLbls.BackColor = System.Drawing.SystemColors.Control
        Me.txtLbls.Location = New System.Drawing.Point(136, 140)
        Me.txtLbls.Name = "txtLbls"
        Me.txtLbls.ReadOnly = True
        Me.txtLbls.Size = New System.Drawing.Size(252, 20)
        Me.txtLbls.TabIndex = 21
        Me.txtLbls.TabStop = False
        Me.txtLbls.Text = ""
        '
        'lblLbls
        '
        Me.lblLbls.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLbls.Location = New System.Drawing.Point(20, 144)
        Me.lblLbls.Name = "lblLbls"
        Me.lblLbls.Size = New System.Drawing.Size(112, 16)
        Me.lblLbls.TabIndex = 20
        Me.lblLbls.Text = "Other Labels:"
        '
        'frmCkActModMICRFonts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(506, 266)
        Me.Controls.Add(Me.btnLbls)
        Me.Controls.Add(Me.txtLbls)
        Me.Controls.Add(Me.lblLbls)
        Me.Controls.Add(Me.btnBkAd)
        Me.Controls.Add(Me.txtBkAd)
        Me.Controls.Add(Me.lblBkAd)
        Me.Controls.Add(Me.btnCoAd)
        Me.Controls.Add(Me.txtCoAd)
        Me.Controls.Add(Me.lblCoAd)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCoNm)
        Me.Controls.Add(Me.txtCoNm)
        Me.Controls.Add(Me.lblCoNm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkActModMICRFonts"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " MICR Setup - Fonts"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblCoAd As System.Windows.Forms.Label
    Friend WithEvents btnCoNm As System.Windows.Forms.Button
    Friend WithEvents txtCoNm As System.Windows.Forms.TextBox
    Friend WithEvents lblCoNm As System.Windows.Forms.Label
    Friend WithEvents txtCoAd As System.Windows.Forms.TextBox
    Friend WithEvents btnCoAd As System.Windows.Forms.Button
    Friend WithEvents btnBkAd As System.Windows.Forms.Button
    Friend WithEvents txtBkAd As System.Windows.Forms.TextBox
    Friend WithEvents lblBkAd As System.Windows.Forms.Label
    Friend WithEvents btnLbls As System.Windows.Forms.Button
    Friend WithEvents txtLbls As System.Windows.Forms.TextBox
    Friend WithEvents lblLbls As System.Windows.Forms.Label
#End Region

End Class
