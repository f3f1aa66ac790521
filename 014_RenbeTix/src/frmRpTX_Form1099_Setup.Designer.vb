<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTX_Form1099_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblLimit As System.Windows.Forms.Label
    Friend WithEvents txtLimit As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblNameFormat As System.Windows.Forms.Label
    Friend WithEvents cboNameFormat As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblLimit = New System.Windows.Forms.Label
        Me.txtLimit = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblNameFormat = New System.Windows.Forms.Label
        Me.cboNameFormat = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblLimit
        '
        Me.lblLimit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLimit.Location = New System.Drawing.Point(24, 20)
        Me.lblLimit.Name = "lblLimit"
        Me.lblLimit.Size = New System.Drawing.Size(180, 16)
        Me.lblLimit.TabIndex = 0
        Me.lblLimit.Text = "Minimum Reportable Compensation:"
        '
        'txtLimit
        '
        Me.txtLimit.Location = New System.Drawing.Point(208, 16)
        Me.txtLimit.Name = "txtLimit"
        Me.txtLimit.Size = New System.Drawing.Size(88, 20)
        Me.txtLimit.TabIndex = 1
        Me.txtLimit.Text = ""
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(172, 100)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(276, 100)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'lblNameFormat
        '
        Me.lblNameFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNameFormat.Location = New System.Drawing.Point(24, 44)
        Me.lblNameFormat.Name = "lblNameFormat"
        Me.lblNameFormat.Size = New System.Drawing.Size(180, 16)
        Me.lblNameFormat.TabIndex = 2
        Me.lblNameFormat.Text = "Recipient Name Format:"
        '
        'cboNameFormat
        '
        Me.cboNameFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNameFormat.Location = New System.Drawing.Point(208, 40)
        Me.cboNameFormat.MaxDropDownItems = 25
        Me.cboNameFormat.Name = "cboNameFormat"
        Me.cboNameFormat.Size = New System.Drawing.Size(164, 21)
        Me.cboNameFormat.TabIndex = 3
        '
        'frmRpTX_Form1099_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(390, 152)
        Me.Controls.Add(Me.cboNameFormat)
        Me.Controls.Add(Me.lblNameFormat)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtLimit)
        Me.Controls.Add(Me.lblLimit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_Form1099_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub

End Class
