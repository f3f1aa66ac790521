Imports RenbeTix.Support
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTX_StateWH_Setup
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
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents chkIncludeAccountNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeFEIN As System.Windows.Forms.CheckBox
    Friend WithEvents rdoPaydate As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQuarter As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.chkIncludeAccountNumber = New System.Windows.Forms.CheckBox
        Me.chkIncludeFEIN = New System.Windows.Forms.CheckBox
        Me.rdoPaydate = New System.Windows.Forms.RadioButton
        Me.rdoMonth = New System.Windows.Forms.RadioButton
        Me.rdoQuarter = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(24, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(352, 24)
        Me.lblTitle.TabIndex = 0
        '
        'chkIncludeAccountNumber
        '
        Me.chkIncludeAccountNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeAccountNumber.Location = New System.Drawing.Point(24, 80)
        Me.chkIncludeAccountNumber.Name = "chkIncludeAccountNumber"
        Me.chkIncludeAccountNumber.Size = New System.Drawing.Size(352, 16)
        Me.chkIncludeAccountNumber.TabIndex = 2
        Me.chkIncludeAccountNumber.Text = "Include the state income tax account number."
        '
        'chkIncludeFEIN
        '
        Me.chkIncludeFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeFEIN.Location = New System.Drawing.Point(24, 60)
        Me.chkIncludeFEIN.Name = "chkIncludeFEIN"
        Me.chkIncludeFEIN.Size = New System.Drawing.Size(352, 16)
        Me.chkIncludeFEIN.TabIndex = 1
        Me.chkIncludeFEIN.Text = "Include the federal employer identification number."
        '
        'rdoPaydate
        '
        Me.rdoPaydate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPaydate.Location = New System.Drawing.Point(24, 104)
        Me.rdoPaydate.Name = "rdoPaydate"
        Me.rdoPaydate.Size = New System.Drawing.Size(220, 16)
        Me.rdoPaydate.TabIndex = 3
        Me.rdoPaydate.Text = "Display data by paydate."
        '
        'rdoMonth
        '
        Me.rdoMonth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMonth.Location = New System.Drawing.Point(24, 124)
        Me.rdoMonth.Name = "rdoMonth"
        Me.rdoMonth.Size = New System.Drawing.Size(220, 16)
        Me.rdoMonth.TabIndex = 4
        Me.rdoMonth.Text = "Display data summarized by month."
        '
        'rdoQuarter
        '
        Me.rdoQuarter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuarter.Location = New System.Drawing.Point(24, 144)
        Me.rdoQuarter.Name = "rdoQuarter"
        Me.rdoQuarter.Size = New System.Drawing.Size(220, 16)
        Me.rdoQuarter.TabIndex = 5
        Me.rdoQuarter.Text = "Display data summarized by quarter."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(272, 188)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(168, 188)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'frmRpTX_StateWH_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(386, 232)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdoQuarter)
        Me.Controls.Add(Me.rdoMonth)
        Me.Controls.Add(Me.rdoPaydate)
        Me.Controls.Add(Me.chkIncludeAccountNumber)
        Me.Controls.Add(Me.chkIncludeFEIN)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_StateWH_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Report Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
