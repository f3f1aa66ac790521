Partial Class frmTmType3_Setup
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

    Friend WithEvents grpOT As System.Windows.Forms.GroupBox
        Friend WithEvents cboOTDaily_Ot As System.Windows.Forms.ComboBox
        Friend WithEvents lblOTDaily_3 As System.Windows.Forms.Label
        Friend WithEvents lblOTDaily_2 As System.Windows.Forms.Label
        Friend WithEvents cboOTDaily_Rg As System.Windows.Forms.ComboBox
        Friend WithEvents lblOTDaily_1 As System.Windows.Forms.Label
        Friend WithEvents rdoOTDaily As System.Windows.Forms.RadioButton
        Friend WithEvents cboOTPayroll_Ot As System.Windows.Forms.ComboBox
        Friend WithEvents lblOTPayroll_3 As System.Windows.Forms.Label
        Friend WithEvents lblOTPayroll_2 As System.Windows.Forms.Label
        Friend WithEvents txtOTPayroll As System.Windows.Forms.TextBox
        Friend WithEvents cboOTPayroll_Rg As System.Windows.Forms.ComboBox
        Friend WithEvents lblOTPayroll_1 As System.Windows.Forms.Label
        Friend WithEvents cboOTNone As System.Windows.Forms.ComboBox
        Friend WithEvents lblOTNone As System.Windows.Forms.Label
        Friend WithEvents rdoOTPayroll As System.Windows.Forms.RadioButton
        Friend WithEvents rdoOTNone As System.Windows.Forms.RadioButton
        Friend WithEvents txtOTDaily As System.Windows.Forms.TextBox
        Friend WithEvents rdoOTBoth As System.Windows.Forms.RadioButton
        Friend WithEvents btnHelp As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents cboOTBoth_Ot As System.Windows.Forms.ComboBox
        Friend WithEvents lblOTBoth_1 As System.Windows.Forms.Label
        Friend WithEvents txtOTBoth_Daily As System.Windows.Forms.TextBox
        Friend WithEvents cboOTBoth_Rg As System.Windows.Forms.ComboBox
        Friend WithEvents lblOTBoth_2 As System.Windows.Forms.Label
        Friend WithEvents txtOTBoth_Payroll As System.Windows.Forms.TextBox
        Friend WithEvents lblOTBoth_4 As System.Windows.Forms.Label
        Friend WithEvents lblOTBoth_5 As System.Windows.Forms.Label
        Friend WithEvents lblOTBoth_3 As System.Windows.Forms.Label
        Friend WithEvents grpClock As System.Windows.Forms.GroupBox
        Friend WithEvents lblClockOption As System.Windows.Forms.Label
        Friend WithEvents lblRoundOption As System.Windows.Forms.Label
        Friend WithEvents cboClockOption As System.Windows.Forms.ComboBox
        Friend WithEvents cboRoundOption As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpOT = New System.Windows.Forms.GroupBox
        Me.lblOTBoth_5 = New System.Windows.Forms.Label
        Me.lblOTBoth_4 = New System.Windows.Forms.Label
        Me.txtOTBoth_Payroll = New System.Windows.Forms.TextBox
        Me.cboOTBoth_Ot = New System.Windows.Forms.ComboBox
        Me.lblOTBoth_1 = New System.Windows.Forms.Label
        Me.lblOTBoth_3 = New System.Windows.Forms.Label
        Me.txtOTBoth_Daily = New System.Windows.Forms.TextBox
        Me.cboOTBoth_Rg = New System.Windows.Forms.ComboBox
        Me.lblOTBoth_2 = New System.Windows.Forms.Label
        Me.rdoOTBoth = New System.Windows.Forms.RadioButton
        Me.cboOTDaily_Ot = New System.Windows.Forms.ComboBox
        Me.lblOTDaily_3 = New System.Windows.Forms.Label
        Me.lblOTDaily_2 = New System.Windows.Forms.Label
        Me.txtOTDaily = New System.Windows.Forms.TextBox
        Me.cboOTDaily_Rg = New System.Windows.Forms.ComboBox
        Me.lblOTDaily_1 = New System.Windows.Forms.Label
        Me.rdoOTDaily = New System.Windows.Forms.RadioButton
        Me.cboOTPayroll_Ot = New System.Windows.Forms.ComboBox
        Me.lblOTPayroll_3 = New System.Windows.Forms.Label
        Me.lblOTPayroll_2 = New System.Windows.Forms.Label
        Me.txtOTPayroll = New System.Windows.Forms.TextBox
        Me.cboOTPayroll_Rg = New System.Windows.Forms.ComboBox
        Me.lblOTPayroll_1 = New System.Windows.Forms.Label
        Me.cboOTNone = New System.Windows.Forms.ComboBox
        Me.lblOTNone = New System.Windows.Forms.Label
        Me.rdoOTPayroll = New System.Windows.Forms.RadioButton
        Me.rdoOTNone = New System.Windows.Forms.RadioButton
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpClock = New System.Windows.Forms.GroupBox
        Me.cboRoundOption = New System.Windows.Forms.ComboBox
        Me.cboClockOption = New System.Windows.Forms.ComboBox
        Me.lblRoundOption = New System.Windows.Forms.Label
        Me.lblClockOption = New System.Windows.Forms.Label
        Me.grpOT.SuspendLayout()
        Me.grpClock.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOT
        '
        Me.grpOT.Controls.Add(Me.lblOTBoth_5)
        Me.grpOT.Controls.Add(Me.lblOTBoth_4)
        Me.grpOT.Controls.Add(Me.txtOTBoth_Payroll)
        Me.grpOT.Controls.Add(Me.cboOTBoth_Ot)
        Me.grpOT.Controls.Add(Me.lblOTBoth_1)
        Me.grpOT.Controls.Add(Me.lblOTBoth_3)
        Me.grpOT.Controls.Add(Me.txtOTBoth_Daily)
        Me.grpOT.Controls.Add(Me.cboOTBoth_Rg)
        Me.grpOT.Controls.Add(Me.lblOTBoth_2)
        Me.grpOT.Controls.Add(Me.rdoOTBoth)
        Me.grpOT.Controls.Add(Me.cboOTDaily_Ot)
        Me.grpOT.Controls.Add(Me.lblOTDaily_3)
        Me.grpOT.Controls.Add(Me.lblOTDaily_2)
        Me.grpOT.Controls.Add(Me.txtOTDaily)
        Me.grpOT.Controls.Add(Me.cboOTDaily_Rg)
        Me.grpOT.Controls.Add(Me.lblOTDaily_1)
        Me.grpOT.Controls.Add(Me.rdoOTDaily)
        Me.grpOT.Controls.Add(Me.cboOTPayroll_Ot)
        Me.grpOT.Controls.Add(Me.lblOTPayroll_3)
        Me.grpOT.Controls.Add(Me.lblOTPayroll_2)
        Me.grpOT.Controls.Add(Me.txtOTPayroll)
        Me.grpOT.Controls.Add(Me.cboOTPayroll_Rg)
        Me.grpOT.Controls.Add(Me.lblOTPayroll_1)
        Me.grpOT.Controls.Add(Me.cboOTNone)
        Me.grpOT.Controls.Add(Me.lblOTNone)
        Me.grpOT.Controls.Add(Me.rdoOTPayroll)
        Me.grpOT.Controls.Add(Me.rdoOTNone)
        Me.grpOT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOT.Location = New System.Drawing.Point(16, 16)
        Me.grpOT.Name = "grpOT"
        Me.grpOT.Size = New System.Drawing.Size(376, 332)
        Me.grpOT.TabIndex = 0
        Me.grpOT.TabStop = False
        Me.grpOT.Text = "Overtime Calculation Option"
        '
        'lblOTBoth_5
        '
        Me.lblOTBoth_5.Enabled = False
        Me.lblOTBoth_5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTBoth_5.Location = New System.Drawing.Point(36, 300)
        Me.lblOTBoth_5.Name = "lblOTBoth_5"
        Me.lblOTBoth_5.Size = New System.Drawing.Size(128, 16)
        Me.lblOTBoth_5.TabIndex = 25
        Me.lblOTBoth_5.Text = "Apply time to:"
        '
        'lblOTBoth_4
        '
        Me.lblOTBoth_4.Enabled = False
        Me.lblOTBoth_4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTBoth_4.Location = New System.Drawing.Point(228, 276)
        Me.lblOTBoth_4.Name = "lblOTBoth_4"
        Me.lblOTBoth_4.Size = New System.Drawing.Size(124, 16)
        Me.lblOTBoth_4.TabIndex = 24
        Me.lblOTBoth_4.Text = "hours for the pay period"
        '
        'txtOTBoth_Payroll
        '
        Me.txtOTBoth_Payroll.Enabled = False
        Me.txtOTBoth_Payroll.Location = New System.Drawing.Point(196, 273)
        Me.txtOTBoth_Payroll.MaxLength = 5
        Me.txtOTBoth_Payroll.Name = "txtOTBoth_Payroll"
        Me.txtOTBoth_Payroll.Size = New System.Drawing.Size(28, 20)
        Me.txtOTBoth_Payroll.TabIndex = 23
        Me.txtOTBoth_Payroll.Text = "40"
        '
        'cboOTBoth_Ot
        '
        Me.cboOTBoth_Ot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOTBoth_Ot.Enabled = False
        Me.cboOTBoth_Ot.Location = New System.Drawing.Point(168, 296)
        Me.cboOTBoth_Ot.MaxDropDownItems = 25
        Me.cboOTBoth_Ot.Name = "cboOTBoth_Ot"
        Me.cboOTBoth_Ot.Size = New System.Drawing.Size(184, 21)
        Me.cboOTBoth_Ot.TabIndex = 26
        '
        'lblOTBoth_1
        '
        Me.lblOTBoth_1.Enabled = False
        Me.lblOTBoth_1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTBoth_1.Location = New System.Drawing.Point(36, 252)
        Me.lblOTBoth_1.Name = "lblOTBoth_1"
        Me.lblOTBoth_1.Size = New System.Drawing.Size(128, 16)
        Me.lblOTBoth_1.TabIndex = 18
        Me.lblOTBoth_1.Text = "Initially apply time to:"
        '
        'lblOTBoth_3
        '
        Me.lblOTBoth_3.Enabled = False
        Me.lblOTBoth_3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTBoth_3.Location = New System.Drawing.Point(100, 276)
        Me.lblOTBoth_3.Name = "lblOTBoth_3"
        Me.lblOTBoth_3.Size = New System.Drawing.Size(92, 16)
        Me.lblOTBoth_3.TabIndex = 22
        Me.lblOTBoth_3.Text = "hours each day or"
        '
        'txtOTBoth_Daily
        '
        Me.txtOTBoth_Daily.Enabled = False
        Me.txtOTBoth_Daily.Location = New System.Drawing.Point(68, 273)
        Me.txtOTBoth_Daily.MaxLength = 5
        Me.txtOTBoth_Daily.Name = "txtOTBoth_Daily"
        Me.txtOTBoth_Daily.Size = New System.Drawing.Size(28, 20)
        Me.txtOTBoth_Daily.TabIndex = 21
        Me.txtOTBoth_Daily.Text = "8"
        '
        'cboOTBoth_Rg
        '
        Me.cboOTBoth_Rg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOTBoth_Rg.Enabled = False
        Me.cboOTBoth_Rg.Location = New System.Drawing.Point(168, 248)
        Me.cboOTBoth_Rg.MaxDropDownItems = 25
        Me.cboOTBoth_Rg.Name = "cboOTBoth_Rg"
        Me.cboOTBoth_Rg.Size = New System.Drawing.Size(184, 21)
        Me.cboOTBoth_Rg.TabIndex = 19
        '
        'lblOTBoth_2
        '
        Me.lblOTBoth_2.Enabled = False
        Me.lblOTBoth_2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTBoth_2.Location = New System.Drawing.Point(36, 276)
        Me.lblOTBoth_2.Name = "lblOTBoth_2"
        Me.lblOTBoth_2.Size = New System.Drawing.Size(28, 16)
        Me.lblOTBoth_2.TabIndex = 20
        Me.lblOTBoth_2.Text = "After"
        '
        'rdoOTBoth
        '
        Me.rdoOTBoth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOTBoth.Location = New System.Drawing.Point(16, 228)
        Me.rdoOTBoth.Name = "rdoOTBoth"
        Me.rdoOTBoth.Size = New System.Drawing.Size(336, 16)
        Me.rdoOTBoth.TabIndex = 17
        Me.rdoOTBoth.Text = "Automatic overtime calculated daily and by pay period."
        '
        'cboOTDaily_Ot
        '
        Me.cboOTDaily_Ot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOTDaily_Ot.Enabled = False
        Me.cboOTDaily_Ot.Location = New System.Drawing.Point(168, 196)
        Me.cboOTDaily_Ot.MaxDropDownItems = 25
        Me.cboOTDaily_Ot.Name = "cboOTDaily_Ot"
        Me.cboOTDaily_Ot.Size = New System.Drawing.Size(184, 21)
        Me.cboOTDaily_Ot.TabIndex = 16
        '
        'lblOTDaily_3
        '
        Me.lblOTDaily_3.Enabled = False
        Me.lblOTDaily_3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTDaily_3.Location = New System.Drawing.Point(36, 200)
        Me.lblOTDaily_3.Name = "lblOTDaily_3"
        Me.lblOTDaily_3.Size = New System.Drawing.Size(128, 16)
        Me.lblOTDaily_3.TabIndex = 15
        Me.lblOTDaily_3.Text = "Apply all other time to:"
        '
        'lblOTDaily_2
        '
        Me.lblOTDaily_2.Enabled = False
        Me.lblOTDaily_2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTDaily_2.Location = New System.Drawing.Point(120, 176)
        Me.lblOTDaily_2.Name = "lblOTDaily_2"
        Me.lblOTDaily_2.Size = New System.Drawing.Size(44, 16)
        Me.lblOTDaily_2.TabIndex = 13
        Me.lblOTDaily_2.Text = "hours to:"
        '
        'txtOTDaily
        '
        Me.txtOTDaily.Enabled = False
        Me.txtOTDaily.Location = New System.Drawing.Point(88, 174)
        Me.txtOTDaily.MaxLength = 5
        Me.txtOTDaily.Name = "txtOTDaily"
        Me.txtOTDaily.Size = New System.Drawing.Size(28, 20)
        Me.txtOTDaily.TabIndex = 12
        Me.txtOTDaily.Text = "8"
        '
        'cboOTDaily_Rg
        '
        Me.cboOTDaily_Rg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOTDaily_Rg.Enabled = False
        Me.cboOTDaily_Rg.Location = New System.Drawing.Point(168, 172)
        Me.cboOTDaily_Rg.MaxDropDownItems = 25
        Me.cboOTDaily_Rg.Name = "cboOTDaily_Rg"
        Me.cboOTDaily_Rg.Size = New System.Drawing.Size(184, 21)
        Me.cboOTDaily_Rg.TabIndex = 14
        '
        'lblOTDaily_1
        '
        Me.lblOTDaily_1.Enabled = False
        Me.lblOTDaily_1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTDaily_1.Location = New System.Drawing.Point(36, 176)
        Me.lblOTDaily_1.Name = "lblOTDaily_1"
        Me.lblOTDaily_1.Size = New System.Drawing.Size(48, 16)
        Me.lblOTDaily_1.TabIndex = 11
        Me.lblOTDaily_1.Text = "Apply first"
        '
        'rdoOTDaily
        '
        Me.rdoOTDaily.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOTDaily.Location = New System.Drawing.Point(16, 152)
        Me.rdoOTDaily.Name = "rdoOTDaily"
        Me.rdoOTDaily.Size = New System.Drawing.Size(336, 16)
        Me.rdoOTDaily.TabIndex = 10
        Me.rdoOTDaily.Text = "Automatic overtime calculated daily."
        '
        'cboOTPayroll_Ot
        '
        Me.cboOTPayroll_Ot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOTPayroll_Ot.Enabled = False
        Me.cboOTPayroll_Ot.Location = New System.Drawing.Point(168, 120)
        Me.cboOTPayroll_Ot.MaxDropDownItems = 25
        Me.cboOTPayroll_Ot.Name = "cboOTPayroll_Ot"
        Me.cboOTPayroll_Ot.Size = New System.Drawing.Size(184, 21)
        Me.cboOTPayroll_Ot.TabIndex = 9
        '
        'lblOTPayroll_3
        '
        Me.lblOTPayroll_3.Enabled = False
        Me.lblOTPayroll_3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTPayroll_3.Location = New System.Drawing.Point(36, 124)
        Me.lblOTPayroll_3.Name = "lblOTPayroll_3"
        Me.lblOTPayroll_3.Size = New System.Drawing.Size(128, 16)
        Me.lblOTPayroll_3.TabIndex = 8
        Me.lblOTPayroll_3.Text = "Apply all other time to:"
        '
        'lblOTPayroll_2
        '
        Me.lblOTPayroll_2.Enabled = False
        Me.lblOTPayroll_2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTPayroll_2.Location = New System.Drawing.Point(120, 100)
        Me.lblOTPayroll_2.Name = "lblOTPayroll_2"
        Me.lblOTPayroll_2.Size = New System.Drawing.Size(44, 16)
        Me.lblOTPayroll_2.TabIndex = 6
        Me.lblOTPayroll_2.Text = "hours to:"
        '
        'txtOTPayroll
        '
        Me.txtOTPayroll.Enabled = False
        Me.txtOTPayroll.Location = New System.Drawing.Point(88, 98)
        Me.txtOTPayroll.MaxLength = 5
        Me.txtOTPayroll.Name = "txtOTPayroll"
        Me.txtOTPayroll.Size = New System.Drawing.Size(28, 20)
        Me.txtOTPayroll.TabIndex = 5
        Me.txtOTPayroll.Text = "40"
        '
        'cboOTPayroll_Rg
        '
        Me.cboOTPayroll_Rg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOTPayroll_Rg.Enabled = False
        Me.cboOTPayroll_Rg.Location = New System.Drawing.Point(168, 96)
        Me.cboOTPayroll_Rg.MaxDropDownItems = 25
        Me.cboOTPayroll_Rg.Name = "cboOTPayroll_Rg"
        Me.cboOTPayroll_Rg.Size = New System.Drawing.Size(184, 21)
        Me.cboOTPayroll_Rg.TabIndex = 7
        '
        'lblOTPayroll_1
        '
        Me.lblOTPayroll_1.Enabled = False
        Me.lblOTPayroll_1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTPayroll_1.Location = New System.Drawing.Point(36, 100)
        Me.lblOTPayroll_1.Name = "lblOTPayroll_1"
        Me.lblOTPayroll_1.Size = New System.Drawing.Size(48, 16)
        Me.lblOTPayroll_1.TabIndex = 4
        Me.lblOTPayroll_1.Text = "Apply first"
        '
        'cboOTNone
        '
        Me.cboOTNone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOTNone.Enabled = False
        Me.cboOTNone.Location = New System.Drawing.Point(168, 44)
        Me.cboOTNone.MaxDropDownItems = 25
        Me.cboOTNone.Name = "cboOTNone"
        Me.cboOTNone.Size = New System.Drawing.Size(184, 21)
        Me.cboOTNone.TabIndex = 2
        '
        'lblOTNone
        '
        Me.lblOTNone.Enabled = False
        Me.lblOTNone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOTNone.Location = New System.Drawing.Point(36, 48)
        Me.lblOTNone.Name = "lblOTNone"
        Me.lblOTNone.Size = New System.Drawing.Size(108, 16)
        Me.lblOTNone.TabIndex = 1
        Me.lblOTNone.Text = "Apply all hours to:"
        '
        'rdoOTPayroll
        '
        Me.rdoOTPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOTPayroll.Location = New System.Drawing.Point(16, 76)
        Me.rdoOTPayroll.Name = "rdoOTPayroll"
        Me.rdoOTPayroll.Size = New System.Drawing.Size(336, 16)
        Me.rdoOTPayroll.TabIndex = 3
        Me.rdoOTPayroll.Text = "Automatic overtime calculated by pay period."
        '
        'rdoOTNone
        '
        Me.rdoOTNone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOTNone.Location = New System.Drawing.Point(16, 24)
        Me.rdoOTNone.Name = "rdoOTNone"
        Me.rdoOTNone.Size = New System.Drawing.Size(336, 16)
        Me.rdoOTNone.TabIndex = 0
        Me.rdoOTNone.Text = "No automatic overtime."
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(412, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(412, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(412, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'grpClock
        '
        Me.grpClock.Controls.Add(Me.cboRoundOption)
        Me.grpClock.Controls.Add(Me.cboClockOption)
        Me.grpClock.Controls.Add(Me.lblRoundOption)
        Me.grpClock.Controls.Add(Me.lblClockOption)
        Me.grpClock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpClock.Location = New System.Drawing.Point(16, 360)
        Me.grpClock.Name = "grpClock"
        Me.grpClock.Size = New System.Drawing.Size(376, 72)
        Me.grpClock.TabIndex = 1
        Me.grpClock.TabStop = False
        Me.grpClock.Text = "Clock Options"
        Me.grpClock.Visible = False
        '
        'cboRoundOption
        '
        Me.cboRoundOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoundOption.Location = New System.Drawing.Point(96, 44)
        Me.cboRoundOption.Name = "cboRoundOption"
        Me.cboRoundOption.Size = New System.Drawing.Size(256, 21)
        Me.cboRoundOption.TabIndex = 3
        '
        'cboClockOption
        '
        Me.cboClockOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClockOption.Location = New System.Drawing.Point(96, 20)
        Me.cboClockOption.Name = "cboClockOption"
        Me.cboClockOption.Size = New System.Drawing.Size(160, 21)
        Me.cboClockOption.TabIndex = 2
        '
        'lblRoundOption
        '
        Me.lblRoundOption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRoundOption.Location = New System.Drawing.Point(20, 48)
        Me.lblRoundOption.Name = "lblRoundOption"
        Me.lblRoundOption.Size = New System.Drawing.Size(72, 16)
        Me.lblRoundOption.TabIndex = 1
        Me.lblRoundOption.Text = "Round Hours:"
        '
        'lblClockOption
        '
        Me.lblClockOption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblClockOption.Location = New System.Drawing.Point(20, 24)
        Me.lblClockOption.Name = "lblClockOption"
        Me.lblClockOption.Size = New System.Drawing.Size(72, 16)
        Me.lblClockOption.TabIndex = 0
        Me.lblClockOption.Text = "Clock Type:"
        '
        'frmTmType3_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(530, 452)
        Me.Controls.Add(Me.grpClock)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpOT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmType3_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Timesheet Setup"
        Me.grpOT.ResumeLayout(False)
        Me.grpClock.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
