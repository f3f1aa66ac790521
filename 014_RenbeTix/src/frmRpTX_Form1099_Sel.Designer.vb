<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTX_Form1099_Sel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents lnk As System.Windows.Forms.LinkLabel
    Friend WithEvents btnMagMedia As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.lblSelected = New System.Windows.Forms.Label()
		Me.lnk = New System.Windows.Forms.LinkLabel()
		Me.btnMagMedia = New System.Windows.Forms.Button()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.btnPrint = New System.Windows.Forms.Button()
		Me.btnPreview = New System.Windows.Forms.Button()
		Me.lst = New System.Windows.Forms.ListBox()
		Me.btnSetup = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'lblSelected
		'
		Me.lblSelected.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblSelected.Location = New System.Drawing.Point(24, 392)
		Me.lblSelected.Name = "lblSelected"
		Me.lblSelected.Size = New System.Drawing.Size(220, 16)
		Me.lblSelected.TabIndex = 1
		'
		'lnk
		'
		Me.lnk.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lnk.Location = New System.Drawing.Point(268, 392)
		Me.lnk.Name = "lnk"
		Me.lnk.Size = New System.Drawing.Size(36, 16)
		Me.lnk.TabIndex = 2
		Me.lnk.TabStop = True
		Me.lnk.Text = "Select"
		'
		'btnMagMedia
		'
		Me.btnMagMedia.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnMagMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnMagMedia.Location = New System.Drawing.Point(324, 364)
		Me.btnMagMedia.Name = "btnMagMedia"
		Me.btnMagMedia.Size = New System.Drawing.Size(96, 24)
		Me.btnMagMedia.TabIndex = 8
		Me.btnMagMedia.Text = "Mag Media..."
		Me.btnMagMedia.Visible = False
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(324, 148)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 7
		Me.btnHelp.Text = "Help"
		'
		'btnClose
		'
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(324, 116)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(96, 24)
		Me.btnClose.TabIndex = 6
		Me.btnClose.Text = "Close"
		'
		'btnPrint
		'
		Me.btnPrint.Enabled = False
		Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnPrint.Location = New System.Drawing.Point(324, 52)
		Me.btnPrint.Name = "btnPrint"
		Me.btnPrint.Size = New System.Drawing.Size(96, 24)
		Me.btnPrint.TabIndex = 4
		Me.btnPrint.Text = "Print..."
		'
		'btnPreview
		'
		Me.btnPreview.Enabled = False
		Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnPreview.Location = New System.Drawing.Point(324, 20)
		Me.btnPreview.Name = "btnPreview"
		Me.btnPreview.Size = New System.Drawing.Size(96, 24)
		Me.btnPreview.TabIndex = 3
		Me.btnPreview.Text = "Preview"
		'
		'lst
		'
		Me.lst.Location = New System.Drawing.Point(20, 20)
		Me.lst.Name = "lst"
		Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lst.Size = New System.Drawing.Size(284, 368)
		Me.lst.TabIndex = 0
		Me.lst.Tag = ""
		'
		'btnSetup
		'
		Me.btnSetup.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSetup.Enabled = False
		Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnSetup.Location = New System.Drawing.Point(324, 84)
		Me.btnSetup.Name = "btnSetup"
		Me.btnSetup.Size = New System.Drawing.Size(96, 24)
		Me.btnSetup.TabIndex = 5
		Me.btnSetup.Text = "Setup..."
		'
		'frmRpTX_Form1099_Sel
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(442, 428)
		Me.Controls.Add(Me.btnSetup)
		Me.Controls.Add(Me.lblSelected)
		Me.Controls.Add(Me.lnk)
		Me.Controls.Add(Me.btnMagMedia)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.btnPrint)
		Me.Controls.Add(Me.btnPreview)
		Me.Controls.Add(Me.lst)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRpTX_Form1099_Sel"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.ResumeLayout(False)

	End Sub
End Class
