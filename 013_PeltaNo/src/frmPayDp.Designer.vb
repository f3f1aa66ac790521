Partial Class frmPayDp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cb1 As System.Windows.Forms.ComboBox
    Friend WithEvents cb2 As System.Windows.Forms.ComboBox
    Friend WithEvents cb3 As System.Windows.Forms.ComboBox
    Friend WithEvents chkA2 As System.Windows.Forms.CheckBox
    Friend WithEvents cb4 As System.Windows.Forms.ComboBox
    Friend WithEvents cb5 As System.Windows.Forms.ComboBox
    Friend WithEvents cb7 As System.Windows.Forms.ComboBox
    Friend WithEvents cb8 As System.Windows.Forms.ComboBox
    Friend WithEvents cb9 As System.Windows.Forms.ComboBox
    Friend WithEvents cb10 As System.Windows.Forms.ComboBox
    Friend WithEvents cb11 As System.Windows.Forms.ComboBox
    Friend WithEvents cb12 As System.Windows.Forms.ComboBox
    Friend WithEvents dpk5 As RenbeTix.Controls.DatePicker
    Friend WithEvents dpk6 As RenbeTix.Controls.DatePicker
    Friend WithEvents dpk7 As RenbeTix.Controls.DatePicker
    Friend WithEvents dpk8 As RenbeTix.Controls.DatePicker
    Friend WithEvents chkA3 As System.Windows.Forms.CheckBox
    Friend WithEvents dpk9 As RenbeTix.Controls.DatePicker
    Friend WithEvents dpk10 As RenbeTix.Controls.DatePicker
    Friend WithEvents dpk11 As RenbeTix.Controls.DatePicker
    Friend WithEvents dpk12 As RenbeTix.Controls.DatePicker
    Friend WithEvents dpk4 As RenbeTix.Controls.DatePicker
    Friend WithEvents dpk3 As RenbeTix.Controls.DatePicker
    Friend WithEvents dpk2 As RenbeTix.Controls.DatePicker
    Friend WithEvents dpk1 As RenbeTix.Controls.DatePicker
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents chkA4 As System.Windows.Forms.CheckBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox25 As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents chk10 As System.Windows.Forms.CheckBox
    Friend WithEvents chk9 As System.Windows.Forms.CheckBox
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents chkA1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA10 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents btnMore As System.Windows.Forms.Button
    Friend WithEvents lblA5 As System.Windows.Forms.Label
    Friend WithEvents btnSendEmail As System.Windows.Forms.Button
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lblA1 As System.Windows.Forms.Label
    Friend WithEvents cb6 As System.Windows.Forms.ComboBox
    Friend WithEvents chk12 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lblA6 As System.Windows.Forms.Label
    Friend WithEvents lblA7 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cb1 = New System.Windows.Forms.ComboBox
		Me.cb2 = New System.Windows.Forms.ComboBox
		Me.cb3 = New System.Windows.Forms.ComboBox
		Me.cb4 = New System.Windows.Forms.ComboBox
		Me.cb5 = New System.Windows.Forms.ComboBox
		Me.cb6 = New System.Windows.Forms.ComboBox
		Me.cb7 = New System.Windows.Forms.ComboBox
		Me.cb8 = New System.Windows.Forms.ComboBox
		Me.cb9 = New System.Windows.Forms.ComboBox
		Me.cb10 = New System.Windows.Forms.ComboBox
		Me.cb11 = New System.Windows.Forms.ComboBox
		Me.cb12 = New System.Windows.Forms.ComboBox
		Me.lbl1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.lbl12 = New System.Windows.Forms.Label
		Me.lbl10 = New System.Windows.Forms.Label
		Me.lbl6 = New System.Windows.Forms.Label
		Me.lbl11 = New System.Windows.Forms.Label
		Me.lbl9 = New System.Windows.Forms.Label
		Me.lbl8 = New System.Windows.Forms.Label
		Me.lbl7 = New System.Windows.Forms.Label
		Me.lbl5 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.dpk5 = New RenbeTix.Controls.DatePicker
		Me.dpk6 = New RenbeTix.Controls.DatePicker
		Me.dpk7 = New RenbeTix.Controls.DatePicker
		Me.dpk8 = New RenbeTix.Controls.DatePicker
		Me.dpk9 = New RenbeTix.Controls.DatePicker
		Me.dpk10 = New RenbeTix.Controls.DatePicker
		Me.dpk11 = New RenbeTix.Controls.DatePicker
		Me.dpk12 = New RenbeTix.Controls.DatePicker
		Me.dpk4 = New RenbeTix.Controls.DatePicker
		Me.dpk3 = New RenbeTix.Controls.DatePicker
		Me.dpk2 = New RenbeTix.Controls.DatePicker
		Me.dpk1 = New RenbeTix.Controls.DatePicker
		Me.chk1 = New System.Windows.Forms.CheckBox
		Me.chk11 = New System.Windows.Forms.CheckBox
		Me.chk10 = New System.Windows.Forms.CheckBox
		Me.chk9 = New System.Windows.Forms.CheckBox
		Me.chk7 = New System.Windows.Forms.CheckBox
		Me.chk8 = New System.Windows.Forms.CheckBox
		Me.chk6 = New System.Windows.Forms.CheckBox
		Me.chk5 = New System.Windows.Forms.CheckBox
		Me.chk4 = New System.Windows.Forms.CheckBox
		Me.chk3 = New System.Windows.Forms.CheckBox
		Me.chk2 = New System.Windows.Forms.CheckBox
		Me.chk12 = New System.Windows.Forms.CheckBox
		Me.txt1 = New System.Windows.Forms.TextBox
		Me.txt12 = New System.Windows.Forms.TextBox
		Me.txt11 = New System.Windows.Forms.TextBox
		Me.txt10 = New System.Windows.Forms.TextBox
		Me.txt9 = New System.Windows.Forms.TextBox
		Me.txt8 = New System.Windows.Forms.TextBox
		Me.txt7 = New System.Windows.Forms.TextBox
		Me.txt6 = New System.Windows.Forms.TextBox
		Me.txt5 = New System.Windows.Forms.TextBox
		Me.txt4 = New System.Windows.Forms.TextBox
		Me.txt3 = New System.Windows.Forms.TextBox
		Me.txt2 = New System.Windows.Forms.TextBox
		Me.lblA1 = New System.Windows.Forms.Label
		Me.lblA6 = New System.Windows.Forms.Label
		Me.lblA7 = New System.Windows.Forms.Label
		Me.Label29 = New System.Windows.Forms.Label
		Me.Label30 = New System.Windows.Forms.Label
		Me.Label31 = New System.Windows.Forms.Label
		Me.Label32 = New System.Windows.Forms.Label
		Me.Label33 = New System.Windows.Forms.Label
		Me.lblA5 = New System.Windows.Forms.Label
		Me.Label35 = New System.Windows.Forms.Label
		Me.Label36 = New System.Windows.Forms.Label
		Me.Label37 = New System.Windows.Forms.Label
		Me.chkA1 = New System.Windows.Forms.CheckBox
		Me.chkA9 = New System.Windows.Forms.CheckBox
		Me.chkA8 = New System.Windows.Forms.CheckBox
		Me.chkA7 = New System.Windows.Forms.CheckBox
		Me.chkA6 = New System.Windows.Forms.CheckBox
		Me.chkA5 = New System.Windows.Forms.CheckBox
		Me.chkA4 = New System.Windows.Forms.CheckBox
		Me.chkA3 = New System.Windows.Forms.CheckBox
		Me.chkA2 = New System.Windows.Forms.CheckBox
		Me.chkA12 = New System.Windows.Forms.CheckBox
		Me.chkA11 = New System.Windows.Forms.CheckBox
		Me.chkA10 = New System.Windows.Forms.CheckBox
		Me.CheckBox25 = New System.Windows.Forms.CheckBox
		Me.btnSendEmail = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.Label13 = New System.Windows.Forms.Label
		Me.btnMore = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'cb1
		'
		Me.cb1.Location = New System.Drawing.Point(60, 92)
		Me.cb1.Name = "cb1"
		Me.cb1.Size = New System.Drawing.Size(200, 21)
		Me.cb1.TabIndex = 0
		'
		'cb2
		'
		Me.cb2.Location = New System.Drawing.Point(60, 124)
		Me.cb2.Name = "cb2"
		Me.cb2.Size = New System.Drawing.Size(200, 21)
		Me.cb2.TabIndex = 6
		'
		'cb3
		'
		Me.cb3.Location = New System.Drawing.Point(60, 156)
		Me.cb3.Name = "cb3"
		Me.cb3.Size = New System.Drawing.Size(200, 21)
		Me.cb3.TabIndex = 12
		'
		'cb4
		'
		Me.cb4.Location = New System.Drawing.Point(60, 188)
		Me.cb4.Name = "cb4"
		Me.cb4.Size = New System.Drawing.Size(200, 21)
		Me.cb4.TabIndex = 18
		'
		'cb5
		'
		Me.cb5.Location = New System.Drawing.Point(60, 220)
		Me.cb5.Name = "cb5"
		Me.cb5.Size = New System.Drawing.Size(200, 21)
		Me.cb5.TabIndex = 24
		'
		'cb6
		'
		Me.cb6.Location = New System.Drawing.Point(60, 252)
		Me.cb6.Name = "cb6"
		Me.cb6.Size = New System.Drawing.Size(200, 21)
		Me.cb6.TabIndex = 30
		Me.cb6.Visible = False
		'
		'cb7
		'
		Me.cb7.Location = New System.Drawing.Point(60, 284)
		Me.cb7.Name = "cb7"
		Me.cb7.Size = New System.Drawing.Size(200, 21)
		Me.cb7.TabIndex = 36
		Me.cb7.Visible = False
		'
		'cb8
		'
		Me.cb8.Location = New System.Drawing.Point(60, 316)
		Me.cb8.Name = "cb8"
		Me.cb8.Size = New System.Drawing.Size(200, 21)
		Me.cb8.TabIndex = 42
		Me.cb8.Visible = False
		'
		'cb9
		'
		Me.cb9.Location = New System.Drawing.Point(60, 348)
		Me.cb9.Name = "cb9"
		Me.cb9.Size = New System.Drawing.Size(200, 21)
		Me.cb9.TabIndex = 48
		Me.cb9.Visible = False
		'
		'cb10
		'
		Me.cb10.Location = New System.Drawing.Point(60, 380)
		Me.cb10.Name = "cb10"
		Me.cb10.Size = New System.Drawing.Size(200, 21)
		Me.cb10.TabIndex = 54
		Me.cb10.Visible = False
		'
		'cb11
		'
		Me.cb11.Location = New System.Drawing.Point(60, 412)
		Me.cb11.Name = "cb11"
		Me.cb11.Size = New System.Drawing.Size(200, 21)
		Me.cb11.TabIndex = 60
		Me.cb11.Visible = False
		'
		'cb12
		'
		Me.cb12.Location = New System.Drawing.Point(60, 444)
		Me.cb12.Name = "cb12"
		Me.cb12.Size = New System.Drawing.Size(200, 21)
		Me.cb12.TabIndex = 66
		Me.cb12.Visible = False
		'
		'lbl1
		'
		Me.lbl1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lbl1.Location = New System.Drawing.Point(28, 96)
		Me.lbl1.Name = "lbl1"
		Me.lbl1.Size = New System.Drawing.Size(28, 16)
		Me.lbl1.TabIndex = 12
		Me.lbl1.Text = "Your"
		'
		'Label2
		'
		Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label2.Location = New System.Drawing.Point(28, 128)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(28, 16)
		Me.Label2.TabIndex = 13
		Me.Label2.Text = "Your"
		'
		'lbl12
		'
		Me.lbl12.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lbl12.Location = New System.Drawing.Point(28, 448)
		Me.lbl12.Name = "lbl12"
		Me.lbl12.Size = New System.Drawing.Size(28, 16)
		Me.lbl12.TabIndex = 14
		Me.lbl12.Text = "Your"
		'
		'lbl10
		'
		Me.lbl10.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lbl10.Location = New System.Drawing.Point(28, 384)
		Me.lbl10.Name = "lbl10"
		Me.lbl10.Size = New System.Drawing.Size(28, 16)
		Me.lbl10.TabIndex = 15
		Me.lbl10.Text = "Your"
		'
		'lbl6
		'
		Me.lbl6.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lbl6.Location = New System.Drawing.Point(28, 256)
		Me.lbl6.Name = "lbl6"
		Me.lbl6.Size = New System.Drawing.Size(28, 16)
		Me.lbl6.TabIndex = 16
		Me.lbl6.Text = "Your"
		Me.lbl6.Visible = False
		'
		'lbl11
		'
		Me.lbl11.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lbl11.Location = New System.Drawing.Point(28, 416)
		Me.lbl11.Name = "lbl11"
		Me.lbl11.Size = New System.Drawing.Size(28, 16)
		Me.lbl11.TabIndex = 17
		Me.lbl11.Text = "Your"
		'
		'lbl9
		'
		Me.lbl9.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lbl9.Location = New System.Drawing.Point(28, 352)
		Me.lbl9.Name = "lbl9"
		Me.lbl9.Size = New System.Drawing.Size(28, 16)
		Me.lbl9.TabIndex = 18
		Me.lbl9.Text = "Your"
		'
		'lbl8
		'
		Me.lbl8.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lbl8.Location = New System.Drawing.Point(28, 320)
		Me.lbl8.Name = "lbl8"
		Me.lbl8.Size = New System.Drawing.Size(28, 16)
		Me.lbl8.TabIndex = 19
		Me.lbl8.Text = "Your"
		'
		'lbl7
		'
		Me.lbl7.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lbl7.Location = New System.Drawing.Point(28, 288)
		Me.lbl7.Name = "lbl7"
		Me.lbl7.Size = New System.Drawing.Size(28, 16)
		Me.lbl7.TabIndex = 20
		Me.lbl7.Text = "Your"
		Me.lbl7.Visible = False
		'
		'lbl5
		'
		Me.lbl5.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lbl5.Location = New System.Drawing.Point(28, 224)
		Me.lbl5.Name = "lbl5"
		Me.lbl5.Size = New System.Drawing.Size(28, 16)
		Me.lbl5.TabIndex = 21
		Me.lbl5.Text = "Your"
		'
		'Label11
		'
		Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label11.Location = New System.Drawing.Point(28, 192)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(28, 16)
		Me.Label11.TabIndex = 22
		Me.Label11.Text = "Your"
		'
		'Label12
		'
		Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label12.Location = New System.Drawing.Point(28, 160)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(28, 16)
		Me.Label12.TabIndex = 23
		Me.Label12.Text = "Your"
		'
		'dpk5
		'
		Me.dpk5.Location = New System.Drawing.Point(340, 220)
		Me.dpk5.Name = "dpk5"
		Me.dpk5.Size = New System.Drawing.Size(104, 20)
		Me.dpk5.TabIndex = 26
		Me.dpk5.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		'
		'dpk6
		'
		Me.dpk6.Location = New System.Drawing.Point(340, 252)
		Me.dpk6.Name = "dpk6"
		Me.dpk6.Size = New System.Drawing.Size(104, 20)
		Me.dpk6.TabIndex = 32
		Me.dpk6.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		Me.dpk6.Visible = False
		'
		'dpk7
		'
		Me.dpk7.Location = New System.Drawing.Point(340, 284)
		Me.dpk7.Name = "dpk7"
		Me.dpk7.Size = New System.Drawing.Size(104, 20)
		Me.dpk7.TabIndex = 38
		Me.dpk7.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		Me.dpk7.Visible = False
		'
		'dpk8
		'
		Me.dpk8.Location = New System.Drawing.Point(340, 316)
		Me.dpk8.Name = "dpk8"
		Me.dpk8.Size = New System.Drawing.Size(104, 20)
		Me.dpk8.TabIndex = 44
		Me.dpk8.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		Me.dpk8.Visible = False
		'
		'dpk9
		'
		Me.dpk9.Location = New System.Drawing.Point(340, 348)
		Me.dpk9.Name = "dpk9"
		Me.dpk9.Size = New System.Drawing.Size(104, 20)
		Me.dpk9.TabIndex = 50
		Me.dpk9.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		Me.dpk9.Visible = False
		'
		'dpk10
		'
		Me.dpk10.Location = New System.Drawing.Point(340, 380)
		Me.dpk10.Name = "dpk10"
		Me.dpk10.Size = New System.Drawing.Size(104, 20)
		Me.dpk10.TabIndex = 56
		Me.dpk10.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		Me.dpk10.Visible = False
		'
		'dpk11
		'
		Me.dpk11.Location = New System.Drawing.Point(340, 412)
		Me.dpk11.Name = "dpk11"
		Me.dpk11.Size = New System.Drawing.Size(104, 20)
		Me.dpk11.TabIndex = 62
		Me.dpk11.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		Me.dpk11.Visible = False
		'
		'dpk12
		'
		Me.dpk12.Location = New System.Drawing.Point(340, 444)
		Me.dpk12.Name = "dpk12"
		Me.dpk12.Size = New System.Drawing.Size(104, 20)
		Me.dpk12.TabIndex = 68
		Me.dpk12.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		Me.dpk12.Visible = False
		'
		'dpk4
		'
		Me.dpk4.Location = New System.Drawing.Point(340, 188)
		Me.dpk4.Name = "dpk4"
		Me.dpk4.Size = New System.Drawing.Size(104, 20)
		Me.dpk4.TabIndex = 20
		Me.dpk4.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		'
		'dpk3
		'
		Me.dpk3.Location = New System.Drawing.Point(340, 156)
		Me.dpk3.Name = "dpk3"
		Me.dpk3.Size = New System.Drawing.Size(104, 20)
		Me.dpk3.TabIndex = 14
		Me.dpk3.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		'
		'dpk2
		'
		Me.dpk2.Location = New System.Drawing.Point(340, 124)
		Me.dpk2.Name = "dpk2"
		Me.dpk2.Size = New System.Drawing.Size(104, 20)
		Me.dpk2.TabIndex = 8
		Me.dpk2.Value = New Date(2003, 4, 25, 0, 0, 0, 0)
		'
		'dpk1
		'
		Me.dpk1.Location = New System.Drawing.Point(340, 92)
		Me.dpk1.Name = "dpk1"
		Me.dpk1.Size = New System.Drawing.Size(104, 20)
		Me.dpk1.TabIndex = 2
		Me.dpk1.Value = New Date(2003, 7, 25, 0, 0, 0, 0)
		'
		'chk1
		'
		Me.chk1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk1.Location = New System.Drawing.Point(648, 92)
		Me.chk1.Name = "chk1"
		Me.chk1.Size = New System.Drawing.Size(12, 24)
		Me.chk1.TabIndex = 5
		Me.chk1.Text = "CheckBox1"
		'
		'chk11
		'
		Me.chk11.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk11.Location = New System.Drawing.Point(648, 412)
		Me.chk11.Name = "chk11"
		Me.chk11.Size = New System.Drawing.Size(12, 24)
		Me.chk11.TabIndex = 65
		Me.chk11.Text = "CheckBox2"
		Me.chk11.Visible = False
		'
		'chk10
		'
		Me.chk10.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk10.Location = New System.Drawing.Point(648, 380)
		Me.chk10.Name = "chk10"
		Me.chk10.Size = New System.Drawing.Size(12, 24)
		Me.chk10.TabIndex = 59
		Me.chk10.Text = "CheckBox3"
		Me.chk10.Visible = False
		'
		'chk9
		'
		Me.chk9.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk9.Location = New System.Drawing.Point(648, 348)
		Me.chk9.Name = "chk9"
		Me.chk9.Size = New System.Drawing.Size(12, 24)
		Me.chk9.TabIndex = 53
		Me.chk9.Text = "CheckBox4"
		Me.chk9.Visible = False
		'
		'chk7
		'
		Me.chk7.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk7.Location = New System.Drawing.Point(648, 284)
		Me.chk7.Name = "chk7"
		Me.chk7.Size = New System.Drawing.Size(12, 24)
		Me.chk7.TabIndex = 41
		Me.chk7.Text = "CheckBox5"
		Me.chk7.Visible = False
		'
		'chk8
		'
		Me.chk8.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk8.Location = New System.Drawing.Point(648, 316)
		Me.chk8.Name = "chk8"
		Me.chk8.Size = New System.Drawing.Size(12, 24)
		Me.chk8.TabIndex = 47
		Me.chk8.Text = "CheckBox6"
		Me.chk8.Visible = False
		'
		'chk6
		'
		Me.chk6.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk6.Location = New System.Drawing.Point(648, 252)
		Me.chk6.Name = "chk6"
		Me.chk6.Size = New System.Drawing.Size(12, 24)
		Me.chk6.TabIndex = 35
		Me.chk6.Text = "CheckBox7"
		Me.chk6.Visible = False
		'
		'chk5
		'
		Me.chk5.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk5.Location = New System.Drawing.Point(648, 220)
		Me.chk5.Name = "chk5"
		Me.chk5.Size = New System.Drawing.Size(12, 24)
		Me.chk5.TabIndex = 29
		Me.chk5.Text = "CheckBox8"
		'
		'chk4
		'
		Me.chk4.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk4.Location = New System.Drawing.Point(648, 188)
		Me.chk4.Name = "chk4"
		Me.chk4.Size = New System.Drawing.Size(12, 24)
		Me.chk4.TabIndex = 23
		Me.chk4.Text = "CheckBox9"
		'
		'chk3
		'
		Me.chk3.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk3.Location = New System.Drawing.Point(648, 156)
		Me.chk3.Name = "chk3"
		Me.chk3.Size = New System.Drawing.Size(12, 24)
		Me.chk3.TabIndex = 17
		Me.chk3.Text = "CheckBox10"
		'
		'chk2
		'
		Me.chk2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk2.Location = New System.Drawing.Point(648, 124)
		Me.chk2.Name = "chk2"
		Me.chk2.Size = New System.Drawing.Size(12, 24)
		Me.chk2.TabIndex = 11
		Me.chk2.Text = "CheckBox11"
		'
		'chk12
		'
		Me.chk12.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk12.Location = New System.Drawing.Point(648, 444)
		Me.chk12.Name = "chk12"
		Me.chk12.Size = New System.Drawing.Size(12, 24)
		Me.chk12.TabIndex = 71
		Me.chk12.Text = "CheckBox12"
		Me.chk12.Visible = False
		'
		'txt1
		'
		Me.txt1.Location = New System.Drawing.Point(540, 92)
		Me.txt1.Name = "txt1"
		Me.txt1.TabIndex = 4
		Me.txt1.Text = ""
		Me.txt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txt12
		'
		Me.txt12.Location = New System.Drawing.Point(540, 444)
		Me.txt12.Name = "txt12"
		Me.txt12.TabIndex = 70
		Me.txt12.Text = ""
		Me.txt12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt12.Visible = False
		'
		'txt11
		'
		Me.txt11.Location = New System.Drawing.Point(540, 412)
		Me.txt11.Name = "txt11"
		Me.txt11.TabIndex = 64
		Me.txt11.Text = ""
		Me.txt11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt11.Visible = False
		'
		'txt10
		'
		Me.txt10.Location = New System.Drawing.Point(540, 380)
		Me.txt10.Name = "txt10"
		Me.txt10.TabIndex = 58
		Me.txt10.Text = ""
		Me.txt10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt10.Visible = False
		'
		'txt9
		'
		Me.txt9.Location = New System.Drawing.Point(540, 348)
		Me.txt9.Name = "txt9"
		Me.txt9.TabIndex = 52
		Me.txt9.Text = ""
		Me.txt9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt9.Visible = False
		'
		'txt8
		'
		Me.txt8.Location = New System.Drawing.Point(540, 316)
		Me.txt8.Name = "txt8"
		Me.txt8.TabIndex = 46
		Me.txt8.Text = ""
		Me.txt8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt8.Visible = False
		'
		'txt7
		'
		Me.txt7.Location = New System.Drawing.Point(540, 284)
		Me.txt7.Name = "txt7"
		Me.txt7.TabIndex = 40
		Me.txt7.Text = ""
		Me.txt7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt7.Visible = False
		'
		'txt6
		'
		Me.txt6.Location = New System.Drawing.Point(540, 252)
		Me.txt6.Name = "txt6"
		Me.txt6.TabIndex = 34
		Me.txt6.Text = ""
		Me.txt6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt6.Visible = False
		'
		'txt5
		'
		Me.txt5.Location = New System.Drawing.Point(540, 220)
		Me.txt5.Name = "txt5"
		Me.txt5.TabIndex = 28
		Me.txt5.Text = ""
		Me.txt5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txt4
		'
		Me.txt4.Location = New System.Drawing.Point(540, 188)
		Me.txt4.Name = "txt4"
		Me.txt4.TabIndex = 22
		Me.txt4.Text = ""
		Me.txt4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txt3
		'
		Me.txt3.Location = New System.Drawing.Point(540, 156)
		Me.txt3.Name = "txt3"
		Me.txt3.TabIndex = 16
		Me.txt3.Text = ""
		Me.txt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txt2
		'
		Me.txt2.Location = New System.Drawing.Point(540, 124)
		Me.txt2.Name = "txt2"
		Me.txt2.TabIndex = 10
		Me.txt2.Text = ""
		Me.txt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblA1
		'
		Me.lblA1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblA1.Location = New System.Drawing.Point(448, 96)
		Me.lblA1.Name = "lblA1"
		Me.lblA1.Size = New System.Drawing.Size(99, 16)
		Me.lblA1.TabIndex = 3
		Me.lblA1.Text = "for the amount of $"
		'
		'lblA6
		'
		Me.lblA6.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblA6.Location = New System.Drawing.Point(448, 256)
		Me.lblA6.Name = "lblA6"
		Me.lblA6.Size = New System.Drawing.Size(99, 16)
		Me.lblA6.TabIndex = 33
		Me.lblA6.Text = "for the amount of $"
		Me.lblA6.Visible = False
		'
		'lblA7
		'
		Me.lblA7.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblA7.Location = New System.Drawing.Point(448, 288)
		Me.lblA7.Name = "lblA7"
		Me.lblA7.Size = New System.Drawing.Size(99, 16)
		Me.lblA7.TabIndex = 39
		Me.lblA7.Text = "for the amount of $"
		Me.lblA7.Visible = False
		'
		'Label29
		'
		Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label29.Location = New System.Drawing.Point(448, 320)
		Me.Label29.Name = "Label29"
		Me.Label29.Size = New System.Drawing.Size(99, 16)
		Me.Label29.TabIndex = 45
		Me.Label29.Text = "for the amount of $"
		'
		'Label30
		'
		Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label30.Location = New System.Drawing.Point(448, 352)
		Me.Label30.Name = "Label30"
		Me.Label30.Size = New System.Drawing.Size(99, 16)
		Me.Label30.TabIndex = 51
		Me.Label30.Text = "for the amount of $"
		'
		'Label31
		'
		Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label31.Location = New System.Drawing.Point(448, 384)
		Me.Label31.Name = "Label31"
		Me.Label31.Size = New System.Drawing.Size(99, 16)
		Me.Label31.TabIndex = 57
		Me.Label31.Text = "for the amount of $"
		'
		'Label32
		'
		Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label32.Location = New System.Drawing.Point(448, 416)
		Me.Label32.Name = "Label32"
		Me.Label32.Size = New System.Drawing.Size(99, 16)
		Me.Label32.TabIndex = 63
		Me.Label32.Text = "for the amount of $"
		'
		'Label33
		'
		Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label33.Location = New System.Drawing.Point(448, 448)
		Me.Label33.Name = "Label33"
		Me.Label33.Size = New System.Drawing.Size(99, 16)
		Me.Label33.TabIndex = 69
		Me.Label33.Text = "for the amount of $"
		'
		'lblA5
		'
		Me.lblA5.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblA5.Location = New System.Drawing.Point(448, 224)
		Me.lblA5.Name = "lblA5"
		Me.lblA5.Size = New System.Drawing.Size(99, 16)
		Me.lblA5.TabIndex = 27
		Me.lblA5.Text = "for the amount of $"
		'
		'Label35
		'
		Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label35.Location = New System.Drawing.Point(448, 192)
		Me.Label35.Name = "Label35"
		Me.Label35.Size = New System.Drawing.Size(99, 16)
		Me.Label35.TabIndex = 21
		Me.Label35.Text = "for the amount of $"
		'
		'Label36
		'
		Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label36.Location = New System.Drawing.Point(448, 160)
		Me.Label36.Name = "Label36"
		Me.Label36.Size = New System.Drawing.Size(99, 16)
		Me.Label36.TabIndex = 15
		Me.Label36.Text = "for the amount of $"
		'
		'Label37
		'
		Me.Label37.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label37.Location = New System.Drawing.Point(448, 128)
		Me.Label37.Name = "Label37"
		Me.Label37.Size = New System.Drawing.Size(99, 16)
		Me.Label37.TabIndex = 9
		Me.Label37.Text = "for the amount of $"
		'
		'chkA1
		'
		Me.chkA1.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA1.Location = New System.Drawing.Point(264, 92)
		Me.chkA1.Name = "chkA1"
		Me.chkA1.Size = New System.Drawing.Size(72, 20)
		Me.chkA1.TabIndex = 1
		Me.chkA1.Text = "are due by"
		Me.chkA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'chkA9
		'
		Me.chkA9.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA9.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA9.Location = New System.Drawing.Point(264, 348)
		Me.chkA9.Name = "chkA9"
		Me.chkA9.Size = New System.Drawing.Size(72, 20)
		Me.chkA9.TabIndex = 49
		Me.chkA9.Text = "are due by"
		Me.chkA9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.chkA9.Visible = False
		'
		'chkA8
		'
		Me.chkA8.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA8.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA8.Location = New System.Drawing.Point(264, 316)
		Me.chkA8.Name = "chkA8"
		Me.chkA8.Size = New System.Drawing.Size(72, 20)
		Me.chkA8.TabIndex = 43
		Me.chkA8.Text = "are due by"
		Me.chkA8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.chkA8.Visible = False
		'
		'chkA7
		'
		Me.chkA7.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA7.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA7.Location = New System.Drawing.Point(264, 284)
		Me.chkA7.Name = "chkA7"
		Me.chkA7.Size = New System.Drawing.Size(72, 20)
		Me.chkA7.TabIndex = 37
		Me.chkA7.Text = "are due by"
		Me.chkA7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.chkA7.Visible = False
		'
		'chkA6
		'
		Me.chkA6.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA6.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA6.Location = New System.Drawing.Point(264, 252)
		Me.chkA6.Name = "chkA6"
		Me.chkA6.Size = New System.Drawing.Size(72, 20)
		Me.chkA6.TabIndex = 31
		Me.chkA6.Text = "are due by"
		Me.chkA6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.chkA6.Visible = False
		'
		'chkA5
		'
		Me.chkA5.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA5.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA5.Location = New System.Drawing.Point(264, 220)
		Me.chkA5.Name = "chkA5"
		Me.chkA5.Size = New System.Drawing.Size(72, 20)
		Me.chkA5.TabIndex = 25
		Me.chkA5.Text = "are due by"
		Me.chkA5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'chkA4
		'
		Me.chkA4.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA4.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA4.Location = New System.Drawing.Point(264, 188)
		Me.chkA4.Name = "chkA4"
		Me.chkA4.Size = New System.Drawing.Size(72, 20)
		Me.chkA4.TabIndex = 19
		Me.chkA4.Text = "are due by"
		Me.chkA4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'chkA3
		'
		Me.chkA3.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA3.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA3.Location = New System.Drawing.Point(264, 156)
		Me.chkA3.Name = "chkA3"
		Me.chkA3.Size = New System.Drawing.Size(72, 20)
		Me.chkA3.TabIndex = 13
		Me.chkA3.Text = "are due by"
		Me.chkA3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'chkA2
		'
		Me.chkA2.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA2.Location = New System.Drawing.Point(264, 124)
		Me.chkA2.Name = "chkA2"
		Me.chkA2.Size = New System.Drawing.Size(72, 20)
		Me.chkA2.TabIndex = 7
		Me.chkA2.Text = "are due by"
		Me.chkA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'chkA12
		'
		Me.chkA12.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA12.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA12.Location = New System.Drawing.Point(264, 444)
		Me.chkA12.Name = "chkA12"
		Me.chkA12.Size = New System.Drawing.Size(72, 20)
		Me.chkA12.TabIndex = 67
		Me.chkA12.Text = "are due by"
		Me.chkA12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.chkA12.Visible = False
		'
		'chkA11
		'
		Me.chkA11.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA11.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA11.Location = New System.Drawing.Point(264, 412)
		Me.chkA11.Name = "chkA11"
		Me.chkA11.Size = New System.Drawing.Size(72, 20)
		Me.chkA11.TabIndex = 61
		Me.chkA11.Text = "are due by"
		Me.chkA11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.chkA11.Visible = False
		'
		'chkA10
		'
		Me.chkA10.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkA10.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkA10.Location = New System.Drawing.Point(264, 380)
		Me.chkA10.Name = "chkA10"
		Me.chkA10.Size = New System.Drawing.Size(72, 20)
		Me.chkA10.TabIndex = 55
		Me.chkA10.Text = "are due by"
		Me.chkA10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.chkA10.Visible = False
		'
		'CheckBox25
		'
		Me.CheckBox25.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.CheckBox25.Checked = True
		Me.CheckBox25.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CheckBox25.Enabled = False
		Me.CheckBox25.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CheckBox25.Location = New System.Drawing.Point(596, 64)
		Me.CheckBox25.Name = "CheckBox25"
		Me.CheckBox25.Size = New System.Drawing.Size(64, 24)
		Me.CheckBox25.TabIndex = 108
		Me.CheckBox25.Text = "Include"
		Me.CheckBox25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'btnSendEmail
		'
		Me.btnSendEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnSendEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnSendEmail.Location = New System.Drawing.Point(364, 262)
		Me.btnSendEmail.Name = "btnSendEmail"
		Me.btnSendEmail.Size = New System.Drawing.Size(96, 24)
		Me.btnSendEmail.TabIndex = 72
		Me.btnSendEmail.Text = "Send Email"
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(464, 262)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 73
		Me.btnCancel.Text = "Cancel"
		'
		'Label13
		'
		Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.Location = New System.Drawing.Point(112, 8)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(480, 40)
		Me.Label13.TabIndex = 20
		Me.Label13.Text = "Enter or Select an Item;  Choose a Date;  Enter an Amount (not required) and whet" & _
			"her to include the payment in the Email; If the item is singular, click the ""are" & _
			" due by"" Button.  Keep in mind, this information is not saved after leaving thi" & _
			"s area."
		'
		'btnMore
		'
		Me.btnMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnMore.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnMore.Location = New System.Drawing.Point(564, 262)
		Me.btnMore.Name = "btnMore"
		Me.btnMore.Size = New System.Drawing.Size(96, 23)
		Me.btnMore.TabIndex = 74
		Me.btnMore.Text = " More >>"
		'
		'frmPayDp
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(694, 304)
		Me.Controls.Add(Me.btnMore)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnSendEmail)
		Me.Controls.Add(Me.CheckBox25)
		Me.Controls.Add(Me.txt2)
		Me.Controls.Add(Me.txt3)
		Me.Controls.Add(Me.txt5)
		Me.Controls.Add(Me.txt6)
		Me.Controls.Add(Me.txt7)
		Me.Controls.Add(Me.txt8)
		Me.Controls.Add(Me.txt9)
		Me.Controls.Add(Me.txt10)
		Me.Controls.Add(Me.txt11)
		Me.Controls.Add(Me.txt12)
		Me.Controls.Add(Me.txt1)
		Me.Controls.Add(Me.txt4)
		Me.Controls.Add(Me.chk12)
		Me.Controls.Add(Me.chk2)
		Me.Controls.Add(Me.chk3)
		Me.Controls.Add(Me.chk4)
		Me.Controls.Add(Me.chk5)
		Me.Controls.Add(Me.chk6)
		Me.Controls.Add(Me.chk8)
		Me.Controls.Add(Me.chk7)
		Me.Controls.Add(Me.chk9)
		Me.Controls.Add(Me.chk10)
		Me.Controls.Add(Me.chk11)
		Me.Controls.Add(Me.chk1)
		Me.Controls.Add(Me.chkA10)
		Me.Controls.Add(Me.chkA11)
		Me.Controls.Add(Me.chkA12)
		Me.Controls.Add(Me.chkA2)
		Me.Controls.Add(Me.chkA3)
		Me.Controls.Add(Me.chkA4)
		Me.Controls.Add(Me.chkA5)
		Me.Controls.Add(Me.chkA6)
		Me.Controls.Add(Me.chkA7)
		Me.Controls.Add(Me.chkA8)
		Me.Controls.Add(Me.chkA9)
		Me.Controls.Add(Me.chkA1)
		Me.Controls.Add(Me.Label37)
		Me.Controls.Add(Me.Label36)
		Me.Controls.Add(Me.Label35)
		Me.Controls.Add(Me.lblA5)
		Me.Controls.Add(Me.Label33)
		Me.Controls.Add(Me.Label32)
		Me.Controls.Add(Me.Label31)
		Me.Controls.Add(Me.Label30)
		Me.Controls.Add(Me.Label29)
		Me.Controls.Add(Me.lblA7)
		Me.Controls.Add(Me.lblA6)
		Me.Controls.Add(Me.lblA1)
		Me.Controls.Add(Me.Label12)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.lbl5)
		Me.Controls.Add(Me.lbl7)
		Me.Controls.Add(Me.lbl8)
		Me.Controls.Add(Me.lbl9)
		Me.Controls.Add(Me.lbl11)
		Me.Controls.Add(Me.lbl6)
		Me.Controls.Add(Me.lbl10)
		Me.Controls.Add(Me.lbl12)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lbl1)
		Me.Controls.Add(Me.dpk1)
		Me.Controls.Add(Me.dpk2)
		Me.Controls.Add(Me.dpk3)
		Me.Controls.Add(Me.dpk4)
		Me.Controls.Add(Me.dpk12)
		Me.Controls.Add(Me.dpk11)
		Me.Controls.Add(Me.dpk10)
		Me.Controls.Add(Me.dpk9)
		Me.Controls.Add(Me.dpk8)
		Me.Controls.Add(Me.dpk7)
		Me.Controls.Add(Me.dpk6)
		Me.Controls.Add(Me.dpk5)
		Me.Controls.Add(Me.cb12)
		Me.Controls.Add(Me.cb11)
		Me.Controls.Add(Me.cb10)
		Me.Controls.Add(Me.cb9)
		Me.Controls.Add(Me.cb8)
		Me.Controls.Add(Me.cb7)
		Me.Controls.Add(Me.cb6)
		Me.Controls.Add(Me.cb5)
		Me.Controls.Add(Me.cb4)
		Me.Controls.Add(Me.cb3)
		Me.Controls.Add(Me.cb2)
		Me.Controls.Add(Me.cb1)
		Me.Controls.Add(Me.Label13)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPayDp"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Deposit Payment Due Dates Reminder"
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
