Partial Public Class frmExFileMarker_Expand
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtBOF As System.Windows.Forms.TextBox
    Friend WithEvents lblBOF As System.Windows.Forms.Label
    Friend WithEvents chkEOFMarker As System.Windows.Forms.CheckBox
    Friend WithEvents txtEOF As System.Windows.Forms.TextBox
    Friend WithEvents txtPySOR As System.Windows.Forms.TextBox
    Friend WithEvents txtPyEOR As System.Windows.Forms.TextBox
    Friend WithEvents txtPaEOR As System.Windows.Forms.TextBox
    Friend WithEvents txtPaSOR As System.Windows.Forms.TextBox
    Friend WithEvents chkBOFMarker As System.Windows.Forms.CheckBox
    Friend WithEvents chkDataOnNewLine As System.Windows.Forms.CheckBox
    Friend WithEvents lblPySOR As System.Windows.Forms.Label
    Friend WithEvents lblPyEOR As System.Windows.Forms.Label
    Friend WithEvents lblPaEOR As System.Windows.Forms.Label
    Friend WithEvents lblPaSOR As System.Windows.Forms.Label
    Friend WithEvents lblEOF As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtBOF = New System.Windows.Forms.TextBox
        Me.lblBOF = New System.Windows.Forms.Label
        Me.chkBOFMarker = New System.Windows.Forms.CheckBox
        Me.chkDataOnNewLine = New System.Windows.Forms.CheckBox
        Me.chkEOFMarker = New System.Windows.Forms.CheckBox
        Me.lblEOF = New System.Windows.Forms.Label
        Me.txtEOF = New System.Windows.Forms.TextBox
        Me.lblPySOR = New System.Windows.Forms.Label
        Me.txtPySOR = New System.Windows.Forms.TextBox
        Me.lblPyEOR = New System.Windows.Forms.Label
        Me.txtPyEOR = New System.Windows.Forms.TextBox
        Me.lblPaEOR = New System.Windows.Forms.Label
        Me.txtPaEOR = New System.Windows.Forms.TextBox
        Me.lblPaSOR = New System.Windows.Forms.Label
        Me.txtPaSOR = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(22, 254)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(230, 254)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(126, 254)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'txtBOF
        '
        Me.txtBOF.Location = New System.Drawing.Point(226, 36)
        Me.txtBOF.Name = "txtBOF"
        Me.txtBOF.TabIndex = 9
        Me.txtBOF.Text = ""
        '
        'lblBOF
        '
        Me.lblBOF.Location = New System.Drawing.Point(36, 40)
        Me.lblBOF.Name = "lblBOF"
        Me.lblBOF.Size = New System.Drawing.Size(100, 16)
        Me.lblBOF.TabIndex = 10
        Me.lblBOF.Text = "Beginning of File:"
        '
        'chkBOFMarker
        '
        Me.chkBOFMarker.Location = New System.Drawing.Point(20, 20)
        Me.chkBOFMarker.Name = "chkBOFMarker"
        Me.chkBOFMarker.Size = New System.Drawing.Size(168, 16)
        Me.chkBOFMarker.TabIndex = 11
        Me.chkBOFMarker.Text = "Use beginning file marker."
        '
        'chkDataOnNewLine
        '
        Me.chkDataOnNewLine.Location = New System.Drawing.Point(36, 60)
        Me.chkDataOnNewLine.Name = "chkDataOnNewLine"
        Me.chkDataOnNewLine.Size = New System.Drawing.Size(212, 16)
        Me.chkDataOnNewLine.TabIndex = 14
        Me.chkDataOnNewLine.Text = "Start data on a new line."
        '
        'chkEOFMarker
        '
        Me.chkEOFMarker.Location = New System.Drawing.Point(20, 88)
        Me.chkEOFMarker.Name = "chkEOFMarker"
        Me.chkEOFMarker.Size = New System.Drawing.Size(168, 16)
        Me.chkEOFMarker.TabIndex = 17
        Me.chkEOFMarker.Text = "Use end file marker."
        '
        'lblEOF
        '
        Me.lblEOF.Location = New System.Drawing.Point(36, 108)
        Me.lblEOF.Name = "lblEOF"
        Me.lblEOF.Size = New System.Drawing.Size(100, 16)
        Me.lblEOF.TabIndex = 16
        Me.lblEOF.Text = "End of File:"
        '
        'txtEOF
        '
        Me.txtEOF.Location = New System.Drawing.Point(222, 104)
        Me.txtEOF.Name = "txtEOF"
        Me.txtEOF.Size = New System.Drawing.Size(104, 20)
        Me.txtEOF.TabIndex = 15
        Me.txtEOF.Text = ""
        '
        'lblPySOR
        '
        Me.lblPySOR.Enabled = False
        Me.lblPySOR.Location = New System.Drawing.Point(20, 136)
        Me.lblPySOR.Name = "lblPySOR"
        Me.lblPySOR.Size = New System.Drawing.Size(136, 16)
        Me.lblPySOR.TabIndex = 19
        Me.lblPySOR.Text = "Start of Payroll Record:"
        '
        'txtPySOR
        '
        Me.txtPySOR.Enabled = False
        Me.txtPySOR.Location = New System.Drawing.Point(222, 134)
        Me.txtPySOR.Name = "txtPySOR"
        Me.txtPySOR.Size = New System.Drawing.Size(104, 20)
        Me.txtPySOR.TabIndex = 18
        Me.txtPySOR.Text = ""
        '
        'lblPyEOR
        '
        Me.lblPyEOR.Enabled = False
        Me.lblPyEOR.Location = New System.Drawing.Point(20, 160)
        Me.lblPyEOR.Name = "lblPyEOR"
        Me.lblPyEOR.Size = New System.Drawing.Size(132, 16)
        Me.lblPyEOR.TabIndex = 21
        Me.lblPyEOR.Text = "End of Payroll Record:"
        '
        'txtPyEOR
        '
        Me.txtPyEOR.Enabled = False
        Me.txtPyEOR.Location = New System.Drawing.Point(222, 158)
        Me.txtPyEOR.Name = "txtPyEOR"
        Me.txtPyEOR.Size = New System.Drawing.Size(104, 20)
        Me.txtPyEOR.TabIndex = 20
        Me.txtPyEOR.Text = ""
        '
        'lblPaEOR
        '
        Me.lblPaEOR.Enabled = False
        Me.lblPaEOR.Location = New System.Drawing.Point(20, 216)
        Me.lblPaEOR.Name = "lblPaEOR"
        Me.lblPaEOR.Size = New System.Drawing.Size(168, 16)
        Me.lblPaEOR.TabIndex = 25
        Me.lblPaEOR.Text = "End of Form 1099 Record:"
        '
        'txtPaEOR
        '
        Me.txtPaEOR.Enabled = False
        Me.txtPaEOR.Location = New System.Drawing.Point(222, 214)
        Me.txtPaEOR.Name = "txtPaEOR"
        Me.txtPaEOR.Size = New System.Drawing.Size(104, 20)
        Me.txtPaEOR.TabIndex = 24
        Me.txtPaEOR.Text = ""
        '
        'lblPaSOR
        '
        Me.lblPaSOR.Enabled = False
        Me.lblPaSOR.Location = New System.Drawing.Point(20, 192)
        Me.lblPaSOR.Name = "lblPaSOR"
        Me.lblPaSOR.Size = New System.Drawing.Size(152, 16)
        Me.lblPaSOR.TabIndex = 23
        Me.lblPaSOR.Text = "Start of Form 1099 Record:"
        '
        'txtPaSOR
        '
        Me.txtPaSOR.Enabled = False
        Me.txtPaSOR.Location = New System.Drawing.Point(222, 190)
        Me.txtPaSOR.Name = "txtPaSOR"
        Me.txtPaSOR.Size = New System.Drawing.Size(104, 20)
        Me.txtPaSOR.TabIndex = 22
        Me.txtPaSOR.Text = ""
        '
        'frmExFileMarker_Expand
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(342, 292)
        Me.Controls.Add(Me.lblPaEOR)
        Me.Controls.Add(Me.txtPaEOR)
        Me.Controls.Add(Me.txtPaSOR)
        Me.Controls.Add(Me.txtPyEOR)
        Me.Controls.Add(Me.txtPySOR)
        Me.Controls.Add(Me.txtEOF)
        Me.Controls.Add(Me.txtBOF)
        Me.Controls.Add(Me.lblPaSOR)
        Me.Controls.Add(Me.lblPyEOR)
        Me.Controls.Add(Me.lblPySOR)
        Me.Controls.Add(Me.chkEOFMarker)
        Me.Controls.Add(Me.lblEOF)
        Me.Controls.Add(Me.chkDataOnNewLine)
        Me.Controls.Add(Me.chkBOFMarker)
        Me.Controls.Add(Me.lblBOF)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExFileMarker_Expand"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Unverisal Export Setup File Marker"
        Me.ResumeLayout(False)

    End Sub

End Class
