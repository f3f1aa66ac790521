<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxLayoutMod_Mini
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
    Friend WithEvents txtPrinter As System.Windows.Forms.TextBox
    Friend WithEvents txtRpTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents lblRpTitle As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpFont As System.Windows.Forms.GroupBox
    Friend WithEvents btnBodyFont As System.Windows.Forms.Button
    Friend WithEvents txtBodyFont As System.Windows.Forms.TextBox
    Friend WithEvents lblBodyFont As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtPrinter = New System.Windows.Forms.TextBox
        Me.txtRpTitle = New System.Windows.Forms.TextBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.lblRpTitle = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpFont = New System.Windows.Forms.GroupBox
        Me.btnBodyFont = New System.Windows.Forms.Button
        Me.txtBodyFont = New System.Windows.Forms.TextBox
        Me.lblBodyFont = New System.Windows.Forms.Label
        Me.grpFont.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPrinter
        '
        Me.txtPrinter.Location = New System.Drawing.Point(88, 40)
        Me.txtPrinter.Name = "txtPrinter"
        Me.txtPrinter.ReadOnly = True
        Me.txtPrinter.Size = New System.Drawing.Size(432, 20)
        Me.txtPrinter.TabIndex = 7
        Me.txtPrinter.TabStop = False
        Me.txtPrinter.Text = ""
        '
        'txtRpTitle
        '
        Me.txtRpTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRpTitle.Location = New System.Drawing.Point(88, 16)
        Me.txtRpTitle.Name = "txtRpTitle"
        Me.txtRpTitle.ReadOnly = True
        Me.txtRpTitle.Size = New System.Drawing.Size(432, 20)
        Me.txtRpTitle.TabIndex = 5
        Me.txtRpTitle.TabStop = False
        Me.txtRpTitle.Text = ""
        '
        'lblPrinter
        '
        Me.lblPrinter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrinter.Location = New System.Drawing.Point(16, 44)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(68, 16)
        Me.lblPrinter.TabIndex = 6
        Me.lblPrinter.Text = "Printer:"
        '
        'lblRpTitle
        '
        Me.lblRpTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRpTitle.Location = New System.Drawing.Point(16, 20)
        Me.lblRpTitle.Name = "lblRpTitle"
        Me.lblRpTitle.Size = New System.Drawing.Size(68, 16)
        Me.lblRpTitle.TabIndex = 4
        Me.lblRpTitle.Text = "Report:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(540, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(540, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(540, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        '
        'grpFont
        '
        Me.grpFont.Controls.Add(Me.btnBodyFont)
        Me.grpFont.Controls.Add(Me.txtBodyFont)
        Me.grpFont.Controls.Add(Me.lblBodyFont)
        Me.grpFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFont.Location = New System.Drawing.Point(16, 80)
        Me.grpFont.Name = "grpFont"
        Me.grpFont.Size = New System.Drawing.Size(508, 76)
        Me.grpFont.TabIndex = 16
        Me.grpFont.TabStop = False
        Me.grpFont.Text = "Report Font Setup"
        '
        'btnBodyFont
        '
        Me.btnBodyFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBodyFont.Location = New System.Drawing.Point(392, 28)
        Me.btnBodyFont.Name = "btnBodyFont"
        Me.btnBodyFont.Size = New System.Drawing.Size(96, 24)
        Me.btnBodyFont.TabIndex = 8
        Me.btnBodyFont.Text = "Font Setup..."
        '
        'txtBodyFont
        '
        Me.txtBodyFont.Location = New System.Drawing.Point(96, 28)
        Me.txtBodyFont.Name = "txtBodyFont"
        Me.txtBodyFont.ReadOnly = True
        Me.txtBodyFont.Size = New System.Drawing.Size(288, 20)
        Me.txtBodyFont.TabIndex = 7
        Me.txtBodyFont.TabStop = False
        Me.txtBodyFont.Text = ""
        '
        'lblBodyFont
        '
        Me.lblBodyFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBodyFont.Location = New System.Drawing.Point(16, 32)
        Me.lblBodyFont.Name = "lblBodyFont"
        Me.lblBodyFont.Size = New System.Drawing.Size(76, 16)
        Me.lblBodyFont.TabIndex = 6
        Me.lblBodyFont.Text = "Body Font:"
        '
        'frmRxLayoutMod_Mini
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(654, 188)
        Me.Controls.Add(Me.grpFont)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtPrinter)
        Me.Controls.Add(Me.txtRpTitle)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.lblRpTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxLayoutMod_Mini"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Report Layout"
        Me.grpFont.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
