<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpPD_Details_1099_Setup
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
    Friend WithEvents chkSSAN As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chkFederalEIN As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkSSAN = New System.Windows.Forms.CheckBox
        Me.chkFederalEIN = New System.Windows.Forms.CheckBox
        Me.chkDate = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.chkCheck = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkSSAN
        '
        Me.chkSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSSAN.Location = New System.Drawing.Point(36, 20)
        Me.chkSSAN.Name = "chkSSAN"
        Me.chkSSAN.Size = New System.Drawing.Size(256, 20)
        Me.chkSSAN.TabIndex = 0
        Me.chkSSAN.Text = "Include each recipient's social security number."
        '
        'chkFederalEIN
        '
        Me.chkFederalEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFederalEIN.Location = New System.Drawing.Point(36, 48)
        Me.chkFederalEIN.Name = "chkFederalEIN"
        Me.chkFederalEIN.Size = New System.Drawing.Size(256, 20)
        Me.chkFederalEIN.TabIndex = 1
        Me.chkFederalEIN.Text = "Include each recipient's federal EIN."
        '
        'chkDate
        '
        Me.chkDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDate.Location = New System.Drawing.Point(36, 76)
        Me.chkDate.Name = "chkDate"
        Me.chkDate.Size = New System.Drawing.Size(256, 20)
        Me.chkDate.TabIndex = 2
        Me.chkDate.Text = "Include the pay date."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(128, 144)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(232, 144)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'chkCheck
        '
        Me.chkCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCheck.Location = New System.Drawing.Point(36, 104)
        Me.chkCheck.Name = "chkCheck"
        Me.chkCheck.Size = New System.Drawing.Size(256, 20)
        Me.chkCheck.TabIndex = 3
        Me.chkCheck.Text = "Include the check number."
        '
        'frmRpPD_Details_1099_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(354, 196)
        Me.Controls.Add(Me.chkCheck)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkDate)
        Me.Controls.Add(Me.chkFederalEIN)
        Me.Controls.Add(Me.chkSSAN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpPD_Details_1099_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 1099 Details Report Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
