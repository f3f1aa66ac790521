<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCkEdit_StyleNew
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
    Friend WithEvents rdoExisting As System.Windows.Forms.RadioButton
    Friend WithEvents cbo As System.Windows.Forms.ComboBox
    Friend WithEvents lblExisting As System.Windows.Forms.Label
    Friend WithEvents rdoScratch As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rdoExisting = New System.Windows.Forms.RadioButton
        Me.cbo = New System.Windows.Forms.ComboBox
        Me.lblExisting = New System.Windows.Forms.Label
        Me.rdoScratch = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rdoExisting
        '
        Me.rdoExisting.Checked = True
        Me.rdoExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoExisting.Location = New System.Drawing.Point(40, 32)
        Me.rdoExisting.Name = "rdoExisting"
        Me.rdoExisting.Size = New System.Drawing.Size(308, 16)
        Me.rdoExisting.TabIndex = 0
        Me.rdoExisting.TabStop = True
        Me.rdoExisting.Text = "Base the new check style on an existing check style."
        '
        'cbo
        '
        Me.cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo.Location = New System.Drawing.Point(144, 56)
        Me.cbo.Name = "cbo"
        Me.cbo.Size = New System.Drawing.Size(188, 21)
        Me.cbo.TabIndex = 2
        '
        'lblExisting
        '
        Me.lblExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblExisting.Location = New System.Drawing.Point(56, 60)
        Me.lblExisting.Name = "lblExisting"
        Me.lblExisting.Size = New System.Drawing.Size(84, 16)
        Me.lblExisting.TabIndex = 1
        Me.lblExisting.Text = "Existing Style:"
        '
        'rdoScratch
        '
        Me.rdoScratch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoScratch.Location = New System.Drawing.Point(40, 108)
        Me.rdoScratch.Name = "rdoScratch"
        Me.rdoScratch.Size = New System.Drawing.Size(308, 16)
        Me.rdoScratch.TabIndex = 3
        Me.rdoScratch.Text = "Build a new check style from scratch."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(392, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(392, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(392, 88)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'frmStyleNew
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(510, 180)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.rdoScratch)
        Me.Controls.Add(Me.lblExisting)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cbo)
        Me.Controls.Add(Me.rdoExisting)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmStyleNew"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " New Check Style"
        Me.ResumeLayout(False)

    End Sub

End Class
