<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpOT_CoList_Setup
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkIncludeDataBase As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeStatus As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeId As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkIncludeDataBase = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.chkIncludeStatus = New System.Windows.Forms.CheckBox
        Me.chkIncludeId = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkIncludeDataBase
        '
        Me.chkIncludeDataBase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeDataBase.Location = New System.Drawing.Point(32, 24)
        Me.chkIncludeDataBase.Name = "chkIncludeDataBase"
        Me.chkIncludeDataBase.Size = New System.Drawing.Size(252, 16)
        Me.chkIncludeDataBase.TabIndex = 0
        Me.chkIncludeDataBase.Text = "Include data base."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(88, 112)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(192, 112)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'chkIncludeStatus
        '
        Me.chkIncludeStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeStatus.Location = New System.Drawing.Point(32, 48)
        Me.chkIncludeStatus.Name = "chkIncludeStatus"
        Me.chkIncludeStatus.Size = New System.Drawing.Size(252, 16)
        Me.chkIncludeStatus.TabIndex = 1
        Me.chkIncludeStatus.Text = "Include company status."
        '
        'chkIncludeId
        '
        Me.chkIncludeId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeId.Location = New System.Drawing.Point(32, 72)
        Me.chkIncludeId.Name = "chkIncludeId"
        Me.chkIncludeId.Size = New System.Drawing.Size(252, 16)
        Me.chkIncludeId.TabIndex = 2
        Me.chkIncludeId.Text = "Include company Id number."
        '
        'frmRpOT_CoList_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(310, 156)
        Me.Controls.Add(Me.chkIncludeId)
        Me.Controls.Add(Me.chkIncludeStatus)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkIncludeDataBase)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpOT_CoList_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Company List Report Setup"
        Me.ResumeLayout(False)

    End Sub
End Class
