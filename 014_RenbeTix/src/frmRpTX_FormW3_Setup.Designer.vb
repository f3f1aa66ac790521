Partial Class frmRpTX_FormW3_Setup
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

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblControlNumber = New System.Windows.Forms.Label
        Me.txtControlNumber = New System.Windows.Forms.TextBox
        Me.txtEstablishmentNumber = New System.Windows.Forms.TextBox
        Me.lblEstablishmentNumber = New System.Windows.Forms.Label
        Me.txtOtherEIN = New System.Windows.Forms.TextBox
        Me.lblOtherEIN = New System.Windows.Forms.Label
        Me.txtThirdParty = New System.Windows.Forms.TextBox
        Me.lblThirdParty = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.chk = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblControlNumber
        '
        Me.lblControlNumber.Enabled = False
        Me.lblControlNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblControlNumber.Location = New System.Drawing.Point(44, 40)
        Me.lblControlNumber.Name = "lblControlNumber"
        Me.lblControlNumber.Size = New System.Drawing.Size(104, 16)
        Me.lblControlNumber.TabIndex = 1
        Me.lblControlNumber.Text = "Control Number:"
        '
        'txtControlNumber
        '
        Me.txtControlNumber.Enabled = False
        Me.txtControlNumber.Location = New System.Drawing.Point(156, 36)
        Me.txtControlNumber.Name = "txtControlNumber"
        Me.txtControlNumber.Size = New System.Drawing.Size(128, 20)
        Me.txtControlNumber.TabIndex = 2
        Me.txtControlNumber.Text = ""
        '
        'txtEstablishmentNumber
        '
        Me.txtEstablishmentNumber.Location = New System.Drawing.Point(156, 64)
        Me.txtEstablishmentNumber.Name = "txtEstablishmentNumber"
        Me.txtEstablishmentNumber.Size = New System.Drawing.Size(128, 20)
        Me.txtEstablishmentNumber.TabIndex = 4
        Me.txtEstablishmentNumber.Text = ""
        '
        'lblEstablishmentNumber
        '
        Me.lblEstablishmentNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEstablishmentNumber.Location = New System.Drawing.Point(24, 68)
        Me.lblEstablishmentNumber.Name = "lblEstablishmentNumber"
        Me.lblEstablishmentNumber.Size = New System.Drawing.Size(128, 16)
        Me.lblEstablishmentNumber.TabIndex = 3
        Me.lblEstablishmentNumber.Text = "Establishment Number:"
        '
        'txtOtherEIN
        '
        Me.txtOtherEIN.Location = New System.Drawing.Point(156, 92)
        Me.txtOtherEIN.Name = "txtOtherEIN"
        Me.txtOtherEIN.Size = New System.Drawing.Size(128, 20)
        Me.txtOtherEIN.TabIndex = 6
        Me.txtOtherEIN.Text = ""
        '
        'lblOtherEIN
        '
        Me.lblOtherEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOtherEIN.Location = New System.Drawing.Point(24, 96)
        Me.lblOtherEIN.Name = "lblOtherEIN"
        Me.lblOtherEIN.Size = New System.Drawing.Size(128, 16)
        Me.lblOtherEIN.TabIndex = 5
        Me.lblOtherEIN.Text = "Other EIN Used this Year:"
        '
        'txtThirdParty
        '
        Me.txtThirdParty.Location = New System.Drawing.Point(156, 120)
        Me.txtThirdParty.Name = "txtThirdParty"
        Me.txtThirdParty.Size = New System.Drawing.Size(128, 20)
        Me.txtThirdParty.TabIndex = 8
        Me.txtThirdParty.Text = ""
        '
        'lblThirdParty
        '
        Me.lblThirdParty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblThirdParty.Location = New System.Drawing.Point(24, 124)
        Me.lblThirdParty.Name = "lblThirdParty"
        Me.lblThirdParty.Size = New System.Drawing.Size(128, 16)
        Me.lblThirdParty.TabIndex = 7
        Me.lblThirdParty.Text = "For Use by Third-Party:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(312, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(312, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(312, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'chk
        '
        Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk.Location = New System.Drawing.Point(24, 20)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(148, 16)
        Me.chk.TabIndex = 0
        Me.chk.Text = "Print a control number."
        '
        'frmRpTX_FormW3_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(430, 180)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtThirdParty)
        Me.Controls.Add(Me.lblThirdParty)
        Me.Controls.Add(Me.txtOtherEIN)
        Me.Controls.Add(Me.lblOtherEIN)
        Me.Controls.Add(Me.txtEstablishmentNumber)
        Me.Controls.Add(Me.lblEstablishmentNumber)
        Me.Controls.Add(Me.txtControlNumber)
        Me.Controls.Add(Me.chk)
        Me.Controls.Add(Me.lblControlNumber)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_FormW3_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form W-3 Setup"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents lblControlNumber As System.Windows.Forms.Label
    Friend WithEvents txtControlNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblEstablishmentNumber As System.Windows.Forms.Label
    Friend WithEvents lblOtherEIN As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents txtEstablishmentNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtOtherEIN As System.Windows.Forms.TextBox
    Friend WithEvents lblThirdParty As System.Windows.Forms.Label
    Friend WithEvents txtThirdParty As System.Windows.Forms.TextBox
End Class
