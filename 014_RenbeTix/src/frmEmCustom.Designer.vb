Partial Class frmEmCustom

	Inherits System.Windows.Forms.Form

	'------------------------------------------------------------------------
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo3 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo4 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo5 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo6 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents cbo7 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txtTitle0 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle5 As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle6 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle7 As System.Windows.Forms.TextBox
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
	Friend WithEvents txtAbbreviation0 As System.Windows.Forms.TextBox
	Friend WithEvents txtAbbreviation3 As System.Windows.Forms.TextBox
	Friend WithEvents txtAbbreviation4 As System.Windows.Forms.TextBox
	Friend WithEvents txtAbbreviation5 As System.Windows.Forms.TextBox
	Friend WithEvents txtAbbreviation6 As System.Windows.Forms.TextBox
	Friend WithEvents txtAbbreviation7 As System.Windows.Forms.TextBox
	Friend WithEvents txtAbbreviation1 As System.Windows.Forms.TextBox
	Friend WithEvents txtAbbreviation2 As System.Windows.Forms.TextBox
	'------------------------------------------------------------------------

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl0 = New System.Windows.Forms.Label
        Me.txtTitle0 = New System.Windows.Forms.TextBox
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtTitle1 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txtTitle2 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txtTitle3 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txtTitle4 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txtTitle5 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.cbo2 = New System.Windows.Forms.ComboBox
        Me.cbo3 = New System.Windows.Forms.ComboBox
        Me.cbo4 = New System.Windows.Forms.ComboBox
        Me.cbo5 = New System.Windows.Forms.ComboBox
        Me.cbo6 = New System.Windows.Forms.ComboBox
        Me.txtTitle6 = New System.Windows.Forms.TextBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.cbo7 = New System.Windows.Forms.ComboBox
        Me.txtTitle7 = New System.Windows.Forms.TextBox
        Me.lbl7 = New System.Windows.Forms.Label
        Me.lblAbbreviation = New System.Windows.Forms.Label
        Me.txtAbbreviation0 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation1 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation2 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation3 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation4 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation5 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation6 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation7 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lbl0
        '
        Me.lbl0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl0.Location = New System.Drawing.Point(28, 44)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(44, 16)
        Me.lbl0.TabIndex = 3
        Me.lbl0.Text = "Field 1:"
        '
        'txtTitle0
        '
        Me.txtTitle0.Location = New System.Drawing.Point(76, 40)
        Me.txtTitle0.MaxLength = 15
        Me.txtTitle0.Name = "txtTitle0"
        Me.txtTitle0.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle0.TabIndex = 4
        Me.txtTitle0.Text = ""
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.cbo0.Location = New System.Drawing.Point(360, 40)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(116, 21)
        Me.cbo0.TabIndex = 6
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(504, 88)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 37
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(504, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 36
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(504, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 35
        Me.btnOK.Text = "OK"
        '
        'txtTitle1
        '
        Me.txtTitle1.Location = New System.Drawing.Point(76, 72)
        Me.txtTitle1.MaxLength = 15
        Me.txtTitle1.Name = "txtTitle1"
        Me.txtTitle1.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle1.TabIndex = 8
        Me.txtTitle1.Text = ""
        '
        'lbl1
        '
        Me.lbl1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl1.Location = New System.Drawing.Point(28, 76)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(44, 16)
        Me.lbl1.TabIndex = 7
        Me.lbl1.Text = "Field 2:"
        '
        'txtTitle2
        '
        Me.txtTitle2.Location = New System.Drawing.Point(76, 104)
        Me.txtTitle2.MaxLength = 15
        Me.txtTitle2.Name = "txtTitle2"
        Me.txtTitle2.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle2.TabIndex = 12
        Me.txtTitle2.Text = ""
        '
        'lbl2
        '
        Me.lbl2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl2.Location = New System.Drawing.Point(28, 108)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(44, 16)
        Me.lbl2.TabIndex = 11
        Me.lbl2.Text = "Field 3:"
        '
        'txtTitle3
        '
        Me.txtTitle3.Location = New System.Drawing.Point(76, 136)
        Me.txtTitle3.MaxLength = 15
        Me.txtTitle3.Name = "txtTitle3"
        Me.txtTitle3.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle3.TabIndex = 16
        Me.txtTitle3.Text = ""
        '
        'lbl3
        '
        Me.lbl3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl3.Location = New System.Drawing.Point(28, 140)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(44, 16)
        Me.lbl3.TabIndex = 15
        Me.lbl3.Text = "Field 4:"
        '
        'txtTitle4
        '
        Me.txtTitle4.Location = New System.Drawing.Point(76, 168)
        Me.txtTitle4.MaxLength = 15
        Me.txtTitle4.Name = "txtTitle4"
        Me.txtTitle4.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle4.TabIndex = 20
        Me.txtTitle4.Text = ""
        '
        'lbl4
        '
        Me.lbl4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl4.Location = New System.Drawing.Point(28, 172)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(44, 16)
        Me.lbl4.TabIndex = 19
        Me.lbl4.Text = "Field 5:"
        '
        'txtTitle5
        '
        Me.txtTitle5.Location = New System.Drawing.Point(76, 200)
        Me.txtTitle5.MaxLength = 15
        Me.txtTitle5.Name = "txtTitle5"
        Me.txtTitle5.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle5.TabIndex = 24
        Me.txtTitle5.Text = ""
        '
        'lbl5
        '
        Me.lbl5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl5.Location = New System.Drawing.Point(28, 204)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(44, 16)
        Me.lbl5.TabIndex = 23
        Me.lbl5.Text = "Field 6:"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(80, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(52, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(364, 20)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(72, 16)
        Me.lblType.TabIndex = 2
        Me.lblType.Text = "Type:"
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.cbo1.Location = New System.Drawing.Point(360, 72)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(116, 21)
        Me.cbo1.TabIndex = 10
        '
        'cbo2
        '
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.cbo2.Location = New System.Drawing.Point(360, 104)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(116, 21)
        Me.cbo2.TabIndex = 14
        '
        'cbo3
        '
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.cbo3.Location = New System.Drawing.Point(360, 136)
        Me.cbo3.Name = "cbo3"
        Me.cbo3.Size = New System.Drawing.Size(116, 21)
        Me.cbo3.TabIndex = 18
        '
        'cbo4
        '
        Me.cbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo4.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.cbo4.Location = New System.Drawing.Point(360, 168)
        Me.cbo4.Name = "cbo4"
        Me.cbo4.Size = New System.Drawing.Size(116, 21)
        Me.cbo4.TabIndex = 22
        '
        'cbo5
        '
        Me.cbo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo5.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.cbo5.Location = New System.Drawing.Point(360, 200)
        Me.cbo5.Name = "cbo5"
        Me.cbo5.Size = New System.Drawing.Size(116, 21)
        Me.cbo5.TabIndex = 26
        '
        'cbo6
        '
        Me.cbo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo6.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.cbo6.Location = New System.Drawing.Point(360, 232)
        Me.cbo6.Name = "cbo6"
        Me.cbo6.Size = New System.Drawing.Size(116, 21)
        Me.cbo6.TabIndex = 30
        '
        'txtTitle6
        '
        Me.txtTitle6.Location = New System.Drawing.Point(76, 232)
        Me.txtTitle6.MaxLength = 15
        Me.txtTitle6.Name = "txtTitle6"
        Me.txtTitle6.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle6.TabIndex = 28
        Me.txtTitle6.Text = ""
        '
        'lbl6
        '
        Me.lbl6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl6.Location = New System.Drawing.Point(28, 236)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(44, 16)
        Me.lbl6.TabIndex = 27
        Me.lbl6.Text = "Field 7:"
        '
        'cbo7
        '
        Me.cbo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo7.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.cbo7.Location = New System.Drawing.Point(360, 264)
        Me.cbo7.Name = "cbo7"
        Me.cbo7.Size = New System.Drawing.Size(116, 21)
        Me.cbo7.TabIndex = 34
        '
        'txtTitle7
        '
        Me.txtTitle7.Location = New System.Drawing.Point(76, 264)
        Me.txtTitle7.MaxLength = 15
        Me.txtTitle7.Name = "txtTitle7"
        Me.txtTitle7.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle7.TabIndex = 32
        Me.txtTitle7.Text = ""
        '
        'lbl7
        '
        Me.lbl7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl7.Location = New System.Drawing.Point(28, 268)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(44, 16)
        Me.lbl7.TabIndex = 31
        Me.lbl7.Text = "Field 8:"
        '
        'lblAbbreviation
        '
        Me.lblAbbreviation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbbreviation.Location = New System.Drawing.Point(260, 20)
        Me.lblAbbreviation.Name = "lblAbbreviation"
        Me.lblAbbreviation.Size = New System.Drawing.Size(84, 16)
        Me.lblAbbreviation.TabIndex = 1
        Me.lblAbbreviation.Text = "Abbreviation:"
        '
        'txtAbbreviation0
        '
        Me.txtAbbreviation0.Location = New System.Drawing.Point(260, 40)
        Me.txtAbbreviation0.MaxLength = 8
        Me.txtAbbreviation0.Name = "txtAbbreviation0"
        Me.txtAbbreviation0.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation0.TabIndex = 5
        Me.txtAbbreviation0.Text = ""
        '
        'txtAbbreviation1
        '
        Me.txtAbbreviation1.Location = New System.Drawing.Point(260, 72)
        Me.txtAbbreviation1.MaxLength = 8
        Me.txtAbbreviation1.Name = "txtAbbreviation1"
        Me.txtAbbreviation1.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation1.TabIndex = 9
        Me.txtAbbreviation1.Text = ""
        '
        'txtAbbreviation2
        '
        Me.txtAbbreviation2.Location = New System.Drawing.Point(260, 104)
        Me.txtAbbreviation2.MaxLength = 8
        Me.txtAbbreviation2.Name = "txtAbbreviation2"
        Me.txtAbbreviation2.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation2.TabIndex = 13
        Me.txtAbbreviation2.Text = ""
        '
        'txtAbbreviation3
        '
        Me.txtAbbreviation3.Location = New System.Drawing.Point(260, 136)
        Me.txtAbbreviation3.MaxLength = 8
        Me.txtAbbreviation3.Name = "txtAbbreviation3"
        Me.txtAbbreviation3.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation3.TabIndex = 17
        Me.txtAbbreviation3.Text = ""
        '
        'txtAbbreviation4
        '
        Me.txtAbbreviation4.Location = New System.Drawing.Point(260, 168)
        Me.txtAbbreviation4.MaxLength = 8
        Me.txtAbbreviation4.Name = "txtAbbreviation4"
        Me.txtAbbreviation4.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation4.TabIndex = 21
        Me.txtAbbreviation4.Text = ""
        '
        'txtAbbreviation5
        '
        Me.txtAbbreviation5.Location = New System.Drawing.Point(260, 200)
        Me.txtAbbreviation5.MaxLength = 8
        Me.txtAbbreviation5.Name = "txtAbbreviation5"
        Me.txtAbbreviation5.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation5.TabIndex = 25
        Me.txtAbbreviation5.Text = ""
        '
        'txtAbbreviation6
        '
        Me.txtAbbreviation6.Location = New System.Drawing.Point(260, 232)
        Me.txtAbbreviation6.MaxLength = 8
        Me.txtAbbreviation6.Name = "txtAbbreviation6"
        Me.txtAbbreviation6.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation6.TabIndex = 29
        Me.txtAbbreviation6.Text = ""
        '
        'txtAbbreviation7
        '
        Me.txtAbbreviation7.Location = New System.Drawing.Point(260, 264)
        Me.txtAbbreviation7.MaxLength = 8
        Me.txtAbbreviation7.Name = "txtAbbreviation7"
        Me.txtAbbreviation7.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation7.TabIndex = 33
        Me.txtAbbreviation7.Text = ""
        '
        'frmEmCustom
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(626, 320)
        Me.Controls.Add(Me.txtAbbreviation7)
        Me.Controls.Add(Me.txtAbbreviation6)
        Me.Controls.Add(Me.txtAbbreviation5)
        Me.Controls.Add(Me.txtAbbreviation4)
        Me.Controls.Add(Me.txtAbbreviation3)
        Me.Controls.Add(Me.txtAbbreviation2)
        Me.Controls.Add(Me.txtAbbreviation1)
        Me.Controls.Add(Me.txtAbbreviation0)
        Me.Controls.Add(Me.lblAbbreviation)
        Me.Controls.Add(Me.cbo7)
        Me.Controls.Add(Me.txtTitle7)
        Me.Controls.Add(Me.lbl7)
        Me.Controls.Add(Me.cbo6)
        Me.Controls.Add(Me.txtTitle6)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.cbo5)
        Me.Controls.Add(Me.cbo4)
        Me.Controls.Add(Me.cbo3)
        Me.Controls.Add(Me.cbo2)
        Me.Controls.Add(Me.cbo1)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle5)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.txtTitle4)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txtTitle3)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txtTitle2)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txtTitle1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cbo0)
        Me.Controls.Add(Me.txtTitle0)
        Me.Controls.Add(Me.lbl0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmCustom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Custom Fields"
        Me.ResumeLayout(False)

    End Sub

End Class
