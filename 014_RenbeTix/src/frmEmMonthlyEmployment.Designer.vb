Partial Class frmEmMonthlyEmployment
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkAuto = New System.Windows.Forms.CheckBox
        Me.chkJan = New System.Windows.Forms.CheckBox
        Me.grp = New System.Windows.Forms.GroupBox
        Me.chkDec = New System.Windows.Forms.CheckBox
        Me.chkNov = New System.Windows.Forms.CheckBox
        Me.chkOct = New System.Windows.Forms.CheckBox
        Me.chkSep = New System.Windows.Forms.CheckBox
        Me.chkAug = New System.Windows.Forms.CheckBox
        Me.chkJul = New System.Windows.Forms.CheckBox
        Me.chkJun = New System.Windows.Forms.CheckBox
        Me.chkMay = New System.Windows.Forms.CheckBox
        Me.chkApr = New System.Windows.Forms.CheckBox
        Me.chkMar = New System.Windows.Forms.CheckBox
        Me.chkFeb = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblHired = New System.Windows.Forms.Label
        Me.txtHired = New System.Windows.Forms.TextBox
        Me.txtTerminated = New System.Windows.Forms.TextBox
        Me.lblTerminated = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkAuto
        '
        Me.chkAuto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAuto.Location = New System.Drawing.Point(24, 96)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(304, 52)
        Me.chkAuto.TabIndex = 6
        Me.chkAuto.Text = "Automatically determine the employment status of this employee, on the 12th of ea" & _
        "ch month, based on the date hired and the termination status/date."
        '
        'chkJan
        '
        Me.chkJan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkJan.Location = New System.Drawing.Point(36, 28)
        Me.chkJan.Name = "chkJan"
        Me.chkJan.Size = New System.Drawing.Size(88, 16)
        Me.chkJan.TabIndex = 0
        Me.chkJan.Text = "January"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chkDec)
        Me.grp.Controls.Add(Me.chkNov)
        Me.grp.Controls.Add(Me.chkOct)
        Me.grp.Controls.Add(Me.chkSep)
        Me.grp.Controls.Add(Me.chkAug)
        Me.grp.Controls.Add(Me.chkJul)
        Me.grp.Controls.Add(Me.chkJun)
        Me.grp.Controls.Add(Me.chkMay)
        Me.grp.Controls.Add(Me.chkApr)
        Me.grp.Controls.Add(Me.chkMar)
        Me.grp.Controls.Add(Me.chkFeb)
        Me.grp.Controls.Add(Me.chkJan)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(20, 156)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(312, 176)
        Me.grp.TabIndex = 7
        Me.grp.TabStop = False
        Me.grp.Text = "Employment Status on the 12th of the Month"
        '
        'chkDec
        '
        Me.chkDec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDec.Location = New System.Drawing.Point(168, 136)
        Me.chkDec.Name = "chkDec"
        Me.chkDec.Size = New System.Drawing.Size(88, 16)
        Me.chkDec.TabIndex = 11
        Me.chkDec.Text = "December"
        '
        'chkNov
        '
        Me.chkNov.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNov.Location = New System.Drawing.Point(168, 116)
        Me.chkNov.Name = "chkNov"
        Me.chkNov.Size = New System.Drawing.Size(88, 16)
        Me.chkNov.TabIndex = 10
        Me.chkNov.Text = "November"
        '
        'chkOct
        '
        Me.chkOct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOct.Location = New System.Drawing.Point(168, 96)
        Me.chkOct.Name = "chkOct"
        Me.chkOct.Size = New System.Drawing.Size(88, 16)
        Me.chkOct.TabIndex = 9
        Me.chkOct.Text = "October"
        '
        'chkSep
        '
        Me.chkSep.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSep.Location = New System.Drawing.Point(168, 68)
        Me.chkSep.Name = "chkSep"
        Me.chkSep.Size = New System.Drawing.Size(88, 16)
        Me.chkSep.TabIndex = 8
        Me.chkSep.Text = "September"
        '
        'chkAug
        '
        Me.chkAug.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAug.Location = New System.Drawing.Point(168, 48)
        Me.chkAug.Name = "chkAug"
        Me.chkAug.Size = New System.Drawing.Size(88, 16)
        Me.chkAug.TabIndex = 7
        Me.chkAug.Text = "August"
        '
        'chkJul
        '
        Me.chkJul.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkJul.Location = New System.Drawing.Point(168, 28)
        Me.chkJul.Name = "chkJul"
        Me.chkJul.Size = New System.Drawing.Size(88, 16)
        Me.chkJul.TabIndex = 6
        Me.chkJul.Text = "July"
        '
        'chkJun
        '
        Me.chkJun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkJun.Location = New System.Drawing.Point(36, 136)
        Me.chkJun.Name = "chkJun"
        Me.chkJun.Size = New System.Drawing.Size(88, 16)
        Me.chkJun.TabIndex = 5
        Me.chkJun.Text = "June"
        '
        'chkMay
        '
        Me.chkMay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMay.Location = New System.Drawing.Point(36, 116)
        Me.chkMay.Name = "chkMay"
        Me.chkMay.Size = New System.Drawing.Size(88, 16)
        Me.chkMay.TabIndex = 4
        Me.chkMay.Text = "May"
        '
        'chkApr
        '
        Me.chkApr.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkApr.Location = New System.Drawing.Point(36, 96)
        Me.chkApr.Name = "chkApr"
        Me.chkApr.Size = New System.Drawing.Size(88, 16)
        Me.chkApr.TabIndex = 3
        Me.chkApr.Text = "April"
        '
        'chkMar
        '
        Me.chkMar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMar.Location = New System.Drawing.Point(36, 68)
        Me.chkMar.Name = "chkMar"
        Me.chkMar.Size = New System.Drawing.Size(88, 16)
        Me.chkMar.TabIndex = 2
        Me.chkMar.Text = "March"
        '
        'chkFeb
        '
        Me.chkFeb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFeb.Location = New System.Drawing.Point(36, 48)
        Me.chkFeb.Name = "chkFeb"
        Me.chkFeb.Size = New System.Drawing.Size(88, 16)
        Me.chkFeb.TabIndex = 1
        Me.chkFeb.Text = "February"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(348, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(348, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(348, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'lblHired
        '
        Me.lblHired.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHired.Location = New System.Drawing.Point(24, 44)
        Me.lblHired.Name = "lblHired"
        Me.lblHired.Size = New System.Drawing.Size(88, 16)
        Me.lblHired.TabIndex = 2
        Me.lblHired.Text = "Date Hired:"
        '
        'txtHired
        '
        Me.txtHired.Location = New System.Drawing.Point(116, 40)
        Me.txtHired.Name = "txtHired"
        Me.txtHired.ReadOnly = True
        Me.txtHired.Size = New System.Drawing.Size(116, 20)
        Me.txtHired.TabIndex = 3
        Me.txtHired.TabStop = False
        Me.txtHired.Text = ""
        '
        'txtTerminated
        '
        Me.txtTerminated.Location = New System.Drawing.Point(116, 64)
        Me.txtTerminated.Name = "txtTerminated"
        Me.txtTerminated.ReadOnly = True
        Me.txtTerminated.Size = New System.Drawing.Size(116, 20)
        Me.txtTerminated.TabIndex = 5
        Me.txtTerminated.TabStop = False
        Me.txtTerminated.Text = ""
        '
        'lblTerminated
        '
        Me.lblTerminated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTerminated.Location = New System.Drawing.Point(24, 68)
        Me.lblTerminated.Name = "lblTerminated"
        Me.lblTerminated.Size = New System.Drawing.Size(88, 16)
        Me.lblTerminated.TabIndex = 4
        Me.lblTerminated.Text = "Date Terminated:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(116, 16)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(212, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.TabStop = False
        Me.txtName.Text = ""
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(24, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(88, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name:"
        '
        'frmEmMonthlyEmployment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(462, 356)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtTerminated)
        Me.Controls.Add(Me.lblTerminated)
        Me.Controls.Add(Me.txtHired)
        Me.Controls.Add(Me.lblHired)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.chkAuto)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmMonthlyEmployment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Monthly Employment"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region " Windows Form Designer Controls "

    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents chkJan As System.Windows.Forms.CheckBox
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents chkFeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkMar As System.Windows.Forms.CheckBox
    Friend WithEvents chkApr As System.Windows.Forms.CheckBox
    Friend WithEvents chkMay As System.Windows.Forms.CheckBox
    Friend WithEvents chkJun As System.Windows.Forms.CheckBox
    Friend WithEvents chkJul As System.Windows.Forms.CheckBox
    Friend WithEvents chkAug As System.Windows.Forms.CheckBox
    Friend WithEvents chkSep As System.Windows.Forms.CheckBox
    Friend WithEvents chkOct As System.Windows.Forms.CheckBox
    Friend WithEvents chkNov As System.Windows.Forms.CheckBox
    Friend WithEvents chkDec As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblHired As System.Windows.Forms.Label
    Friend WithEvents txtHired As System.Windows.Forms.TextBox
    Friend WithEvents lblTerminated As System.Windows.Forms.Label
    Friend WithEvents txtTerminated As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox

#End Region

End Class
