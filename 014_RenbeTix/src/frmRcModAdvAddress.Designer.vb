Partial Public Class frmRcModAdvAddress
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents grpCountryCode As System.Windows.Forms.GroupBox
    Friend WithEvents lblCountryCode As System.Windows.Forms.Label
    Friend WithEvents lblCountryCodeReason As System.Windows.Forms.Label
    Friend WithEvents chkCountryCode As System.Windows.Forms.CheckBox
    Friend WithEvents grpCountry As System.Windows.Forms.GroupBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents chkCountry As System.Windows.Forms.CheckBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpCountry = New System.Windows.Forms.GroupBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.chkCountry = New System.Windows.Forms.CheckBox
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpCountryCode = New System.Windows.Forms.GroupBox
        Me.lblCountryCodeReason = New System.Windows.Forms.Label
        Me.lblCountryCode = New System.Windows.Forms.Label
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.chkCountryCode = New System.Windows.Forms.CheckBox
        Me.grpCountry.SuspendLayout()
        Me.grpCountryCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCountry
        '
        Me.grpCountry.Controls.Add(Me.chkCountryCode)
        Me.grpCountry.Controls.Add(Me.lblCountry)
        Me.grpCountry.Controls.Add(Me.chkCountry)
        Me.grpCountry.Controls.Add(Me.txtCountry)
        Me.grpCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCountry.Location = New System.Drawing.Point(20, 16)
        Me.grpCountry.Name = "grpCountry"
        Me.grpCountry.Size = New System.Drawing.Size(368, 112)
        Me.grpCountry.TabIndex = 0
        Me.grpCountry.TabStop = False
        '
        'lblCountry
        '
        Me.lblCountry.Enabled = False
        Me.lblCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountry.Location = New System.Drawing.Point(12, 44)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(80, 16)
        Me.lblCountry.TabIndex = 1
        Me.lblCountry.Text = "Country:"
        '
        'chkCountry
        '
        Me.chkCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCountry.Location = New System.Drawing.Point(12, 16)
        Me.chkCountry.Name = "chkCountry"
        Me.chkCountry.Size = New System.Drawing.Size(300, 16)
        Me.chkCountry.TabIndex = 0
        Me.chkCountry.Text = "Include the country when printing this recipient's address."
        '
        'txtCountry
        '
        Me.txtCountry.Enabled = False
        Me.txtCountry.Location = New System.Drawing.Point(96, 42)
        Me.txtCountry.MaxLength = 30
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(216, 20)
        Me.txtCountry.TabIndex = 2
        Me.txtCountry.Text = ""
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(292, 140)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(188, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(84, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'grpCountryCode
        '
        Me.grpCountryCode.Controls.Add(Me.lblCountryCodeReason)
        Me.grpCountryCode.Controls.Add(Me.lblCountryCode)
        Me.grpCountryCode.Controls.Add(Me.txtCountryCode)
        Me.grpCountryCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCountryCode.Location = New System.Drawing.Point(16, 236)
        Me.grpCountryCode.Name = "grpCountryCode"
        Me.grpCountryCode.Size = New System.Drawing.Size(368, 124)
        Me.grpCountryCode.TabIndex = 8
        Me.grpCountryCode.TabStop = False
        Me.grpCountryCode.Visible = False
        '
        'lblCountryCodeReason
        '
        Me.lblCountryCodeReason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountryCodeReason.Location = New System.Drawing.Point(12, 16)
        Me.lblCountryCodeReason.Name = "lblCountryCodeReason"
        Me.lblCountryCodeReason.Size = New System.Drawing.Size(348, 32)
        Me.lblCountryCodeReason.TabIndex = 0
        Me.lblCountryCodeReason.Text = "If the employee's address is NOT in the United States, and you file Forms W-2 us" & _
        "ing magnetic media, you must specify a country code."
        '
        'lblCountryCode
        '
        Me.lblCountryCode.Enabled = False
        Me.lblCountryCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountryCode.Location = New System.Drawing.Point(12, 80)
        Me.lblCountryCode.Name = "lblCountryCode"
        Me.lblCountryCode.Size = New System.Drawing.Size(80, 16)
        Me.lblCountryCode.TabIndex = 2
        Me.lblCountryCode.Text = "Country Code:"
        '
        'txtCountryCode
        '
        Me.txtCountryCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCountryCode.Enabled = False
        Me.txtCountryCode.Location = New System.Drawing.Point(96, 78)
        Me.txtCountryCode.MaxLength = 2
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(32, 20)
        Me.txtCountryCode.TabIndex = 3
        Me.txtCountryCode.Text = ""
        '
        'chkCountryCode
        '
        Me.chkCountryCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCountryCode.Location = New System.Drawing.Point(12, 80)
        Me.chkCountryCode.Name = "chkCountryCode"
        Me.chkCountryCode.Size = New System.Drawing.Size(332, 16)
        Me.chkCountryCode.TabIndex = 3
        Me.chkCountryCode.Text = "The recipient's address is not in the United States."
        '
        'frmRcModAdvAddress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(406, 184)
        Me.Controls.Add(Me.grpCountryCode)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpCountry)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRcModAdvAddress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Recipient Setup - Advanced Address Settings"
        Me.grpCountry.ResumeLayout(False)
        Me.grpCountryCode.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
