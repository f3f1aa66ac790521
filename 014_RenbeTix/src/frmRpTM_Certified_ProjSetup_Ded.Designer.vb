Partial Class frmRpTM_Certified_ProjSetup_Ded
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chkDed As System.Windows.Forms.CheckBox
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents drp2 As RenbeTix.Controls.DropBox
    Friend WithEvents drp1 As RenbeTix.Controls.DropBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblFICA As System.Windows.Forms.Label
    Friend WithEvents lblWITHHOLDING As System.Windows.Forms.Label
    Friend WithEvents lblOTHER As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkDed = New System.Windows.Forms.CheckBox
        Me.lst = New System.Windows.Forms.ListBox
        Me.drp2 = New RenbeTix.Controls.DropBox
        Me.drp1 = New RenbeTix.Controls.DropBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblFICA = New System.Windows.Forms.Label
        Me.lblWITHHOLDING = New System.Windows.Forms.Label
        Me.lblOTHER = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'chkDed
        '
        Me.chkDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDed.Location = New System.Drawing.Point(28, 312)
        Me.chkDed.Name = "chkDed"
        Me.chkDed.Size = New System.Drawing.Size(360, 16)
        Me.chkDed.TabIndex = 6
        Me.chkDed.Text = "List deductions grouped in the 'Other' column on the certification page."
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(28, 72)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(312, 225)
        Me.lst.TabIndex = 5
        '
        'drp2
        '
        Me.drp2.AllowDrop = True
        Me.drp2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp2.ColNumber = 3
        Me.drp2.LinNumber = 0
        Me.drp2.Location = New System.Drawing.Point(220, 20)
        Me.drp2.Multiline = True
        Me.drp2.Name = "drp2"
        Me.drp2.ReadOnly = True
        Me.drp2.Size = New System.Drawing.Size(58, 32)
        Me.drp2.TabIndex = 3
        Me.drp2.TabStop = False
        Me.drp2.Text = ""
        Me.drp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp1
        '
        Me.drp1.AllowDrop = True
        Me.drp1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp1.ColNumber = 2
        Me.drp1.LinNumber = 0
        Me.drp1.Location = New System.Drawing.Point(156, 20)
        Me.drp1.Multiline = True
        Me.drp1.Name = "drp1"
        Me.drp1.ReadOnly = True
        Me.drp1.Size = New System.Drawing.Size(58, 32)
        Me.drp1.TabIndex = 2
        Me.drp1.TabStop = False
        Me.drp1.Text = ""
        Me.drp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(364, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(364, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(364, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'lblFICA
        '
        Me.lblFICA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFICA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFICA.Location = New System.Drawing.Point(28, 20)
        Me.lblFICA.Name = "lblFICA"
        Me.lblFICA.Size = New System.Drawing.Size(58, 32)
        Me.lblFICA.TabIndex = 0
        Me.lblFICA.Text = "FICA"
        Me.lblFICA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWITHHOLDING
        '
        Me.lblWITHHOLDING.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWITHHOLDING.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWITHHOLDING.Location = New System.Drawing.Point(92, 20)
        Me.lblWITHHOLDING.Name = "lblWITHHOLDING"
        Me.lblWITHHOLDING.Size = New System.Drawing.Size(58, 32)
        Me.lblWITHHOLDING.TabIndex = 1
        Me.lblWITHHOLDING.Text = "FED   W/H "
        Me.lblWITHHOLDING.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOTHER
        '
        Me.lblOTHER.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOTHER.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOTHER.Location = New System.Drawing.Point(284, 20)
        Me.lblOTHER.Name = "lblOTHER"
        Me.lblOTHER.Size = New System.Drawing.Size(58, 32)
        Me.lblOTHER.TabIndex = 4
        Me.lblOTHER.Text = "OTHER"
        Me.lblOTHER.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmRpTM_Certified_ProjSetup_Ded
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(482, 344)
        Me.Controls.Add(Me.lblOTHER)
        Me.Controls.Add(Me.lblWITHHOLDING)
        Me.Controls.Add(Me.lblFICA)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.drp2)
        Me.Controls.Add(Me.drp1)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.chkDed)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTM_Certified_ProjSetup_Ded"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Certified Payroll Report Deduction Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
