Partial Public Class frmRcSettings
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblDefaultINT As System.Windows.Forms.Label
    Friend WithEvents cboDefaultINT As System.Windows.Forms.ComboBox
    Friend WithEvents grpDefault As System.Windows.Forms.GroupBox
    Friend WithEvents lblDefaultMISC As System.Windows.Forms.Label
    Friend WithEvents cboDefaultMISC As System.Windows.Forms.ComboBox
    Friend WithEvents cboDefaultDIV As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefaultDIV As System.Windows.Forms.Label
    Friend WithEvents cboDefaultR As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefaultR As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpDefault = New System.Windows.Forms.GroupBox
        Me.cboDefaultR = New System.Windows.Forms.ComboBox
        Me.lblDefaultR = New System.Windows.Forms.Label
        Me.cboDefaultDIV = New System.Windows.Forms.ComboBox
        Me.lblDefaultDIV = New System.Windows.Forms.Label
        Me.lblDefaultMISC = New System.Windows.Forms.Label
        Me.cboDefaultMISC = New System.Windows.Forms.ComboBox
        Me.cboDefaultINT = New System.Windows.Forms.ComboBox
        Me.lblDefaultINT = New System.Windows.Forms.Label
        Me.grpDefault.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(112, 196)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(216, 196)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Location = New System.Drawing.Point(320, 196)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'grpDefault
        '
        Me.grpDefault.Controls.Add(Me.cboDefaultR)
        Me.grpDefault.Controls.Add(Me.lblDefaultR)
        Me.grpDefault.Controls.Add(Me.cboDefaultDIV)
        Me.grpDefault.Controls.Add(Me.lblDefaultDIV)
        Me.grpDefault.Controls.Add(Me.lblDefaultMISC)
        Me.grpDefault.Controls.Add(Me.cboDefaultMISC)
        Me.grpDefault.Controls.Add(Me.cboDefaultINT)
        Me.grpDefault.Controls.Add(Me.lblDefaultINT)
        Me.grpDefault.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.grpDefault.Location = New System.Drawing.Point(20, 16)
        Me.grpDefault.Name = "grpDefault"
        Me.grpDefault.Size = New System.Drawing.Size(396, 164)
        Me.grpDefault.TabIndex = 0
        Me.grpDefault.TabStop = False
        Me.grpDefault.Text = "Default  Recipient"
        '
        'cboDefaultR
        '
        Me.cboDefaultR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultR.Location = New System.Drawing.Point(124, 112)
        Me.cboDefaultR.Name = "cboDefaultR"
        Me.cboDefaultR.Size = New System.Drawing.Size(260, 21)
        Me.cboDefaultR.TabIndex = 7
        '
        'lblDefaultR
        '
        Me.lblDefaultR.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblDefaultR.Location = New System.Drawing.Point(20, 116)
        Me.lblDefaultR.Name = "lblDefaultR"
        Me.lblDefaultR.Size = New System.Drawing.Size(96, 16)
        Me.lblDefaultR.TabIndex = 6
        Me.lblDefaultR.Text = "Form 1099-R:"
        '
        'cboDefaultDIV
        '
        Me.cboDefaultDIV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultDIV.Location = New System.Drawing.Point(124, 84)
        Me.cboDefaultDIV.Name = "cboDefaultDIV"
        Me.cboDefaultDIV.Size = New System.Drawing.Size(260, 21)
        Me.cboDefaultDIV.TabIndex = 5
        '
        'lblDefaultDIV
        '
        Me.lblDefaultDIV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblDefaultDIV.Location = New System.Drawing.Point(20, 88)
        Me.lblDefaultDIV.Name = "lblDefaultDIV"
        Me.lblDefaultDIV.Size = New System.Drawing.Size(96, 16)
        Me.lblDefaultDIV.TabIndex = 4
        Me.lblDefaultDIV.Text = "Form 1099-DIV:"
        '
        'lblDefaultMISC
        '
        Me.lblDefaultMISC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblDefaultMISC.Location = New System.Drawing.Point(20, 32)
        Me.lblDefaultMISC.Name = "lblDefaultMISC"
        Me.lblDefaultMISC.Size = New System.Drawing.Size(96, 16)
        Me.lblDefaultMISC.TabIndex = 0
        Me.lblDefaultMISC.Text = "Form 1099-MISC:"
        '
        'cboDefaultMISC
        '
        Me.cboDefaultMISC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultMISC.Location = New System.Drawing.Point(124, 28)
        Me.cboDefaultMISC.Name = "cboDefaultMISC"
        Me.cboDefaultMISC.Size = New System.Drawing.Size(260, 21)
        Me.cboDefaultMISC.TabIndex = 1
        '
        'cboDefaultINT
        '
        Me.cboDefaultINT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultINT.Location = New System.Drawing.Point(124, 56)
        Me.cboDefaultINT.Name = "cboDefaultINT"
        Me.cboDefaultINT.Size = New System.Drawing.Size(260, 21)
        Me.cboDefaultINT.TabIndex = 3
        '
        'lblDefaultINT
        '
        Me.lblDefaultINT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblDefaultINT.Location = New System.Drawing.Point(20, 60)
        Me.lblDefaultINT.Name = "lblDefaultINT"
        Me.lblDefaultINT.Size = New System.Drawing.Size(96, 16)
        Me.lblDefaultINT.TabIndex = 2
        Me.lblDefaultINT.Text = "Form 1099-INT:"
        '
        'frmRcSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(434, 252)
        Me.Controls.Add(Me.grpDefault)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmRcSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 1099 Recipient Setup Settings"
        Me.grpDefault.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
