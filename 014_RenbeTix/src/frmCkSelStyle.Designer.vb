Partial Class frmCkSelStyle
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblVerviage As System.Windows.Forms.Label
    Friend WithEvents lblStyles As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAccount = New System.Windows.Forms.Label
        Me.txtAccount = New System.Windows.Forms.TextBox
        Me.lblStyles = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.ListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblVerviage = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccount.Location = New System.Drawing.Point(20, 60)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(96, 16)
        Me.lblAccount.TabIndex = 1
        Me.lblAccount.Text = "Checking Account:"
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(120, 56)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.ReadOnly = True
        Me.txtAccount.Size = New System.Drawing.Size(256, 20)
        Me.txtAccount.TabIndex = 2
        Me.txtAccount.TabStop = False
        Me.txtAccount.Text = ""
        '
        'lblStyles
        '
        Me.lblStyles.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStyles.Location = New System.Drawing.Point(20, 88)
        Me.lblStyles.Name = "lblStyles"
        Me.lblStyles.Size = New System.Drawing.Size(96, 16)
        Me.lblStyles.TabIndex = 3
        Me.lblStyles.Text = "Check Styles:"
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(120, 84)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(256, 186)
        Me.lst.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(396, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(396, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(396, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'lblVerviage
        '
        Me.lblVerviage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerviage.Location = New System.Drawing.Point(20, 20)
        Me.lblVerviage.Name = "lblVerviage"
        Me.lblVerviage.Size = New System.Drawing.Size(356, 28)
        Me.lblVerviage.TabIndex = 0
        Me.lblVerviage.Text = "Before you can print or display checks you must select one of the available check" & _
    " styles for this account."
        '
        'frmCkSelStyle
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(514, 294)
        Me.Controls.Add(Me.lblVerviage)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.lblStyles)
        Me.Controls.Add(Me.txtAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkSelStyle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Check Style"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
