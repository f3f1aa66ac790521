<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEx_QBDirect_Setup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtQBCoFile = New System.Windows.Forms.TextBox
        Me.lblQBCoFile = New System.Windows.Forms.Label
        Me.btnQBCoFileBrowse = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(408, 224)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(304, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(200, 224)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'txtQBCoFile
        '
        Me.txtQBCoFile.Location = New System.Drawing.Point(20, 32)
        Me.txtQBCoFile.Name = "txtQBCoFile"
        Me.txtQBCoFile.Size = New System.Drawing.Size(364, 20)
        Me.txtQBCoFile.TabIndex = 7
        Me.txtQBCoFile.Text = ""
        '
        'lblQBCoFile
        '
        Me.lblQBCoFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQBCoFile.Location = New System.Drawing.Point(20, 16)
        Me.lblQBCoFile.Name = "lblQBCoFile"
        Me.lblQBCoFile.Size = New System.Drawing.Size(168, 16)
        Me.lblQBCoFile.TabIndex = 6
        Me.lblQBCoFile.Text = "QuickBooks Company Data File:"
        '
        'btnQBCoFileBrowse
        '
        Me.btnQBCoFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnQBCoFileBrowse.Location = New System.Drawing.Point(388, 32)
        Me.btnQBCoFileBrowse.Name = "btnQBCoFileBrowse"
        Me.btnQBCoFileBrowse.Size = New System.Drawing.Size(22, 20)
        Me.btnQBCoFileBrowse.TabIndex = 8
        Me.btnQBCoFileBrowse.TabStop = False
        Me.btnQBCoFileBrowse.Text = "..."
        '
        'frmEx_QBDirect_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(524, 266)
        Me.Controls.Add(Me.btnQBCoFileBrowse)
        Me.Controls.Add(Me.txtQBCoFile)
        Me.Controls.Add(Me.lblQBCoFile)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEx_QBDirect_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " QuickBooks Direct Setup"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtQBCoFile As System.Windows.Forms.TextBox
    Friend WithEvents lblQBCoFile As System.Windows.Forms.Label
    Friend WithEvents btnQBCoFileBrowse As System.Windows.Forms.Button
End Class
