Partial Class frmInvEditTermsMemo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInvEditTermsMemo))
        Me.rdoCurrent = New System.Windows.Forms.RadioButton
        Me.lblCurrent = New System.Windows.Forms.Label
        Me.lblCompany = New System.Windows.Forms.Label
        Me.rdoCompany = New System.Windows.Forms.RadioButton
        Me.lblDefault = New System.Windows.Forms.Label
        Me.rdoDefault = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblCur = New System.Windows.Forms.Label
        Me.lblCo = New System.Windows.Forms.Label
        Me.lblDef = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'rdoCurrent
        '
        Me.rdoCurrent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCurrent.Location = New System.Drawing.Point(20, 20)
        Me.rdoCurrent.Name = "rdoCurrent"
        Me.rdoCurrent.Size = New System.Drawing.Size(288, 16)
        Me.rdoCurrent.TabIndex = 0
        Me.rdoCurrent.Text = "Edit current text"
        '
        'lblCurrent
        '
        Me.lblCurrent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCurrent.Location = New System.Drawing.Point(84, 40)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(360, 16)
        Me.lblCurrent.TabIndex = 6
        Me.lblCurrent.Text = "Current"
        '
        'lblCompany
        '
        Me.lblCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompany.Location = New System.Drawing.Point(84, 84)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(360, 16)
        Me.lblCompany.TabIndex = 8
        Me.lblCompany.Text = "Company"
        '
        'rdoCompany
        '
        Me.rdoCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCompany.Location = New System.Drawing.Point(20, 64)
        Me.rdoCompany.Name = "rdoCompany"
        Me.rdoCompany.Size = New System.Drawing.Size(288, 16)
        Me.rdoCompany.TabIndex = 1
        Me.rdoCompany.Text = "Use Company Setup Option"
        '
        'lblDefault
        '
        Me.lblDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefault.Location = New System.Drawing.Point(84, 128)
        Me.lblDefault.Name = "lblDefault"
        Me.lblDefault.Size = New System.Drawing.Size(360, 16)
        Me.lblDefault.TabIndex = 10
        Me.lblDefault.Text = "Default"
        '
        'rdoDefault
        '
        Me.rdoDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDefault.Location = New System.Drawing.Point(20, 108)
        Me.rdoDefault.Name = "rdoDefault"
        Me.rdoDefault.Size = New System.Drawing.Size(288, 16)
        Me.rdoDefault.TabIndex = 2
        Me.rdoDefault.Text = "Use Default Setup Option"
        '
        'btnOK
        '
        Me.btnOK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(328, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(328, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'lblCur
        '
        Me.lblCur.Location = New System.Drawing.Point(40, 40)
        Me.lblCur.Name = "lblCur"
        Me.lblCur.Size = New System.Drawing.Size(44, 16)
        Me.lblCur.TabIndex = 5
        Me.lblCur.Text = "Terms:"
        '
        'lblCo
        '
        Me.lblCo.Location = New System.Drawing.Point(40, 84)
        Me.lblCo.Name = "lblCo"
        Me.lblCo.Size = New System.Drawing.Size(44, 16)
        Me.lblCo.TabIndex = 7
        Me.lblCo.Text = "Terms:"
        '
        'lblDef
        '
        Me.lblDef.Location = New System.Drawing.Point(40, 128)
        Me.lblDef.Name = "lblDef"
        Me.lblDef.Size = New System.Drawing.Size(44, 16)
        Me.lblDef.TabIndex = 9
        Me.lblDef.Text = "Terms:"
        '
        'frmInvEditTermsMemo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(442, 162)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblDef)
        Me.Controls.Add(Me.lblCo)
        Me.Controls.Add(Me.lblCur)
        Me.Controls.Add(Me.lblDefault)
        Me.Controls.Add(Me.rdoDefault)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.rdoCompany)
        Me.Controls.Add(Me.lblCurrent)
        Me.Controls.Add(Me.rdoCurrent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvEditTermsMemo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "InvEditTermsMemo"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents rdoCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents rdoCompany As System.Windows.Forms.RadioButton
    Friend WithEvents lblDefault As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rdoDefault As System.Windows.Forms.RadioButton
    Friend WithEvents lblCur As System.Windows.Forms.Label
    Friend WithEvents lblCo As System.Windows.Forms.Label
    Friend WithEvents lblDef As System.Windows.Forms.Label

End Class
