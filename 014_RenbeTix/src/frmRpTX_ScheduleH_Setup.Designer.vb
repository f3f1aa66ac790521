<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTX_ScheduleH_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblQuestionA As System.Windows.Forms.Label
    Friend WithEvents rdoQuestionA_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents pnlQuestionA As System.Windows.Forms.Panel
    Friend WithEvents rdoQuestionA_No As System.Windows.Forms.RadioButton
    Friend WithEvents pnlQuestionB As System.Windows.Forms.Panel
    Friend WithEvents rdoQuestionB_No As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQuestionB_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents lblQuestionB As System.Windows.Forms.Label
    Friend WithEvents pnlQuestionC As System.Windows.Forms.Panel
    Friend WithEvents rdoQuestionC_No As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQuestionC_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents lblQuestionC As System.Windows.Forms.Label
    Friend WithEvents pnlQuestion10 As System.Windows.Forms.Panel
    Friend WithEvents rdoQuestion10_No As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQuestion10_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents lblQuestion10 As System.Windows.Forms.Label
    Friend WithEvents pnlQuestion11 As System.Windows.Forms.Panel
    Friend WithEvents lblQuestion12 As System.Windows.Forms.Label
    Friend WithEvents rdoQuestion12_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQuestion12_No As System.Windows.Forms.RadioButton
    Friend WithEvents pnlQuestion12 As System.Windows.Forms.Panel
    Friend WithEvents lblQuestion11 As System.Windows.Forms.Label
    Friend WithEvents rdoQuestion11_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQuestion11_No As System.Windows.Forms.RadioButton
    Friend WithEvents pnlQuestion1040 As System.Windows.Forms.Panel
    Friend WithEvents rdoQuestion1040_No As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQuestion1040_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents lblQuestion1040 As System.Windows.Forms.Label
    Friend WithEvents pnlQuestionPartIV As System.Windows.Forms.Panel
    Friend WithEvents rdoQuestionPartIV_No As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQuestionPartIV_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents lblQuestionPartIV As System.Windows.Forms.Label
    Friend WithEvents lblQuestion10_State As System.Windows.Forms.Label
    Friend WithEvents cboQuestion10_State As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblQuestionA = New System.Windows.Forms.Label
        Me.rdoQuestionA_Yes = New System.Windows.Forms.RadioButton
        Me.pnlQuestionA = New System.Windows.Forms.Panel
        Me.rdoQuestionA_No = New System.Windows.Forms.RadioButton
        Me.pnlQuestionB = New System.Windows.Forms.Panel
        Me.rdoQuestionB_No = New System.Windows.Forms.RadioButton
        Me.rdoQuestionB_Yes = New System.Windows.Forms.RadioButton
        Me.lblQuestionB = New System.Windows.Forms.Label
        Me.pnlQuestionC = New System.Windows.Forms.Panel
        Me.rdoQuestionC_No = New System.Windows.Forms.RadioButton
        Me.rdoQuestionC_Yes = New System.Windows.Forms.RadioButton
        Me.lblQuestionC = New System.Windows.Forms.Label
        Me.pnlQuestion10 = New System.Windows.Forms.Panel
        Me.lblQuestion10_State = New System.Windows.Forms.Label
        Me.cboQuestion10_State = New System.Windows.Forms.ComboBox
        Me.rdoQuestion10_No = New System.Windows.Forms.RadioButton
        Me.rdoQuestion10_Yes = New System.Windows.Forms.RadioButton
        Me.lblQuestion10 = New System.Windows.Forms.Label
        Me.pnlQuestion11 = New System.Windows.Forms.Panel
        Me.rdoQuestion11_No = New System.Windows.Forms.RadioButton
        Me.rdoQuestion11_Yes = New System.Windows.Forms.RadioButton
        Me.lblQuestion11 = New System.Windows.Forms.Label
        Me.pnlQuestion12 = New System.Windows.Forms.Panel
        Me.rdoQuestion12_No = New System.Windows.Forms.RadioButton
        Me.rdoQuestion12_Yes = New System.Windows.Forms.RadioButton
        Me.lblQuestion12 = New System.Windows.Forms.Label
        Me.pnlQuestion1040 = New System.Windows.Forms.Panel
        Me.rdoQuestion1040_No = New System.Windows.Forms.RadioButton
        Me.rdoQuestion1040_Yes = New System.Windows.Forms.RadioButton
        Me.lblQuestion1040 = New System.Windows.Forms.Label
        Me.pnlQuestionPartIV = New System.Windows.Forms.Panel
        Me.rdoQuestionPartIV_No = New System.Windows.Forms.RadioButton
        Me.rdoQuestionPartIV_Yes = New System.Windows.Forms.RadioButton
        Me.lblQuestionPartIV = New System.Windows.Forms.Label
        Me.pnlQuestionA.SuspendLayout()
        Me.pnlQuestionB.SuspendLayout()
        Me.pnlQuestionC.SuspendLayout()
        Me.pnlQuestion10.SuspendLayout()
        Me.pnlQuestion11.SuspendLayout()
        Me.pnlQuestion12.SuspendLayout()
        Me.pnlQuestion1040.SuspendLayout()
        Me.pnlQuestionPartIV.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(432, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(432, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(432, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'lblQuestionA
        '
        Me.lblQuestionA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuestionA.Location = New System.Drawing.Point(8, 4)
        Me.lblQuestionA.Name = "lblQuestionA"
        Me.lblQuestionA.Size = New System.Drawing.Size(384, 16)
        Me.lblQuestionA.TabIndex = 0
        Me.lblQuestionA.Text = "Did you pay any one household employee cash wages of $1,300 or more?"
        '
        'rdoQuestionA_Yes
        '
        Me.rdoQuestionA_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestionA_Yes.Location = New System.Drawing.Point(24, 24)
        Me.rdoQuestionA_Yes.Name = "rdoQuestionA_Yes"
        Me.rdoQuestionA_Yes.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestionA_Yes.TabIndex = 1
        Me.rdoQuestionA_Yes.Text = "Yes."
        '
        'pnlQuestionA
        '
        Me.pnlQuestionA.Controls.Add(Me.rdoQuestionA_No)
        Me.pnlQuestionA.Controls.Add(Me.rdoQuestionA_Yes)
        Me.pnlQuestionA.Controls.Add(Me.lblQuestionA)
        Me.pnlQuestionA.Location = New System.Drawing.Point(28, 20)
        Me.pnlQuestionA.Name = "pnlQuestionA"
        Me.pnlQuestionA.Size = New System.Drawing.Size(400, 44)
        Me.pnlQuestionA.TabIndex = 0
        '
        'rdoQuestionA_No
        '
        Me.rdoQuestionA_No.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestionA_No.Location = New System.Drawing.Point(92, 24)
        Me.rdoQuestionA_No.Name = "rdoQuestionA_No"
        Me.rdoQuestionA_No.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestionA_No.TabIndex = 2
        Me.rdoQuestionA_No.Text = "No."
        '
        'pnlQuestionB
        '
        Me.pnlQuestionB.Controls.Add(Me.rdoQuestionB_No)
        Me.pnlQuestionB.Controls.Add(Me.rdoQuestionB_Yes)
        Me.pnlQuestionB.Controls.Add(Me.lblQuestionB)
        Me.pnlQuestionB.Location = New System.Drawing.Point(28, 68)
        Me.pnlQuestionB.Name = "pnlQuestionB"
        Me.pnlQuestionB.Size = New System.Drawing.Size(400, 44)
        Me.pnlQuestionB.TabIndex = 1
        '
        'rdoQuestionB_No
        '
        Me.rdoQuestionB_No.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestionB_No.Location = New System.Drawing.Point(92, 24)
        Me.rdoQuestionB_No.Name = "rdoQuestionB_No"
        Me.rdoQuestionB_No.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestionB_No.TabIndex = 2
        Me.rdoQuestionB_No.Text = "No."
        '
        'rdoQuestionB_Yes
        '
        Me.rdoQuestionB_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestionB_Yes.Location = New System.Drawing.Point(24, 24)
        Me.rdoQuestionB_Yes.Name = "rdoQuestionB_Yes"
        Me.rdoQuestionB_Yes.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestionB_Yes.TabIndex = 1
        Me.rdoQuestionB_Yes.Text = "Yes."
        '
        'lblQuestionB
        '
        Me.lblQuestionB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuestionB.Location = New System.Drawing.Point(8, 4)
        Me.lblQuestionB.Name = "lblQuestionB"
        Me.lblQuestionB.Size = New System.Drawing.Size(384, 16)
        Me.lblQuestionB.TabIndex = 0
        Me.lblQuestionB.Text = "Did you withhold Federal income tax for any employee?"
        '
        'pnlQuestionC
        '
        Me.pnlQuestionC.Controls.Add(Me.rdoQuestionC_No)
        Me.pnlQuestionC.Controls.Add(Me.rdoQuestionC_Yes)
        Me.pnlQuestionC.Controls.Add(Me.lblQuestionC)
        Me.pnlQuestionC.Location = New System.Drawing.Point(28, 116)
        Me.pnlQuestionC.Name = "pnlQuestionC"
        Me.pnlQuestionC.Size = New System.Drawing.Size(400, 44)
        Me.pnlQuestionC.TabIndex = 2
        '
        'rdoQuestionC_No
        '
        Me.rdoQuestionC_No.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestionC_No.Location = New System.Drawing.Point(24, 24)
        Me.rdoQuestionC_No.Name = "rdoQuestionC_No"
        Me.rdoQuestionC_No.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestionC_No.TabIndex = 1
        Me.rdoQuestionC_No.Text = "No."
        '
        'rdoQuestionC_Yes
        '
        Me.rdoQuestionC_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestionC_Yes.Location = New System.Drawing.Point(92, 24)
        Me.rdoQuestionC_Yes.Name = "rdoQuestionC_Yes"
        Me.rdoQuestionC_Yes.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestionC_Yes.TabIndex = 2
        Me.rdoQuestionC_Yes.Text = "Yes."
        '
        'lblQuestionC
        '
        Me.lblQuestionC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuestionC.Location = New System.Drawing.Point(8, 4)
        Me.lblQuestionC.Name = "lblQuestionC"
        Me.lblQuestionC.Size = New System.Drawing.Size(384, 16)
        Me.lblQuestionC.TabIndex = 0
        Me.lblQuestionC.Text = "Did you pay total wages of $1,000 or more in any calendar quarter?"
        '
        'pnlQuestion10
        '
        Me.pnlQuestion10.Controls.Add(Me.lblQuestion10_State)
        Me.pnlQuestion10.Controls.Add(Me.cboQuestion10_State)
        Me.pnlQuestion10.Controls.Add(Me.rdoQuestion10_No)
        Me.pnlQuestion10.Controls.Add(Me.rdoQuestion10_Yes)
        Me.pnlQuestion10.Controls.Add(Me.lblQuestion10)
        Me.pnlQuestion10.Location = New System.Drawing.Point(28, 164)
        Me.pnlQuestion10.Name = "pnlQuestion10"
        Me.pnlQuestion10.Size = New System.Drawing.Size(400, 44)
        Me.pnlQuestion10.TabIndex = 3
        '
        'lblQuestion10_State
        '
        Me.lblQuestion10_State.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuestion10_State.Location = New System.Drawing.Point(172, 24)
        Me.lblQuestion10_State.Name = "lblQuestion10_State"
        Me.lblQuestion10_State.Size = New System.Drawing.Size(92, 16)
        Me.lblQuestion10_State.TabIndex = 4
        Me.lblQuestion10_State.Text = "If yes, which one?"
        '
        'cboQuestion10_State
        '
        Me.cboQuestion10_State.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestion10_State.Location = New System.Drawing.Point(268, 20)
        Me.cboQuestion10_State.Name = "cboQuestion10_State"
        Me.cboQuestion10_State.Size = New System.Drawing.Size(124, 21)
        Me.cboQuestion10_State.TabIndex = 3
        '
        'rdoQuestion10_No
        '
        Me.rdoQuestion10_No.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestion10_No.Location = New System.Drawing.Point(92, 24)
        Me.rdoQuestion10_No.Name = "rdoQuestion10_No"
        Me.rdoQuestion10_No.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestion10_No.TabIndex = 2
        Me.rdoQuestion10_No.Text = "No."
        '
        'rdoQuestion10_Yes
        '
        Me.rdoQuestion10_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestion10_Yes.Location = New System.Drawing.Point(24, 24)
        Me.rdoQuestion10_Yes.Name = "rdoQuestion10_Yes"
        Me.rdoQuestion10_Yes.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestion10_Yes.TabIndex = 1
        Me.rdoQuestion10_Yes.Text = "Yes."
        '
        'lblQuestion10
        '
        Me.lblQuestion10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuestion10.Location = New System.Drawing.Point(8, 4)
        Me.lblQuestion10.Name = "lblQuestion10"
        Me.lblQuestion10.Size = New System.Drawing.Size(384, 16)
        Me.lblQuestion10.TabIndex = 0
        Me.lblQuestion10.Text = "Did you pay unemployment contributions to only one state?"
        '
        'pnlQuestion11
        '
        Me.pnlQuestion11.Controls.Add(Me.rdoQuestion11_No)
        Me.pnlQuestion11.Controls.Add(Me.rdoQuestion11_Yes)
        Me.pnlQuestion11.Controls.Add(Me.lblQuestion11)
        Me.pnlQuestion11.Location = New System.Drawing.Point(28, 212)
        Me.pnlQuestion11.Name = "pnlQuestion11"
        Me.pnlQuestion11.Size = New System.Drawing.Size(400, 44)
        Me.pnlQuestion11.TabIndex = 4
        '
        'rdoQuestion11_No
        '
        Me.rdoQuestion11_No.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestion11_No.Location = New System.Drawing.Point(92, 24)
        Me.rdoQuestion11_No.Name = "rdoQuestion11_No"
        Me.rdoQuestion11_No.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestion11_No.TabIndex = 2
        Me.rdoQuestion11_No.Text = "No."
        '
        'rdoQuestion11_Yes
        '
        Me.rdoQuestion11_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestion11_Yes.Location = New System.Drawing.Point(24, 24)
        Me.rdoQuestion11_Yes.Name = "rdoQuestion11_Yes"
        Me.rdoQuestion11_Yes.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestion11_Yes.TabIndex = 1
        Me.rdoQuestion11_Yes.Text = "Yes."
        '
        'lblQuestion11
        '
        Me.lblQuestion11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuestion11.Location = New System.Drawing.Point(8, 4)
        Me.lblQuestion11.Name = "lblQuestion11"
        Me.lblQuestion11.Size = New System.Drawing.Size(384, 16)
        Me.lblQuestion11.TabIndex = 0
        Me.lblQuestion11.Text = "Did you pay all state unemployment contributions on time?"
        '
        'pnlQuestion12
        '
        Me.pnlQuestion12.Controls.Add(Me.rdoQuestion12_No)
        Me.pnlQuestion12.Controls.Add(Me.rdoQuestion12_Yes)
        Me.pnlQuestion12.Controls.Add(Me.lblQuestion12)
        Me.pnlQuestion12.Location = New System.Drawing.Point(28, 260)
        Me.pnlQuestion12.Name = "pnlQuestion12"
        Me.pnlQuestion12.Size = New System.Drawing.Size(400, 44)
        Me.pnlQuestion12.TabIndex = 5
        '
        'rdoQuestion12_No
        '
        Me.rdoQuestion12_No.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestion12_No.Location = New System.Drawing.Point(92, 24)
        Me.rdoQuestion12_No.Name = "rdoQuestion12_No"
        Me.rdoQuestion12_No.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestion12_No.TabIndex = 2
        Me.rdoQuestion12_No.Text = "No."
        '
        'rdoQuestion12_Yes
        '
        Me.rdoQuestion12_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestion12_Yes.Location = New System.Drawing.Point(24, 24)
        Me.rdoQuestion12_Yes.Name = "rdoQuestion12_Yes"
        Me.rdoQuestion12_Yes.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestion12_Yes.TabIndex = 1
        Me.rdoQuestion12_Yes.Text = "Yes."
        '
        'lblQuestion12
        '
        Me.lblQuestion12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuestion12.Location = New System.Drawing.Point(8, 4)
        Me.lblQuestion12.Name = "lblQuestion12"
        Me.lblQuestion12.Size = New System.Drawing.Size(384, 16)
        Me.lblQuestion12.TabIndex = 0
        Me.lblQuestion12.Text = "Were all wages that are subject to FUTA also taxable for you state's UI tax?"
        '
        'pnlQuestion1040
        '
        Me.pnlQuestion1040.Controls.Add(Me.rdoQuestion1040_No)
        Me.pnlQuestion1040.Controls.Add(Me.rdoQuestion1040_Yes)
        Me.pnlQuestion1040.Controls.Add(Me.lblQuestion1040)
        Me.pnlQuestion1040.Location = New System.Drawing.Point(28, 308)
        Me.pnlQuestion1040.Name = "pnlQuestion1040"
        Me.pnlQuestion1040.Size = New System.Drawing.Size(400, 44)
        Me.pnlQuestion1040.TabIndex = 6
        '
        'rdoQuestion1040_No
        '
        Me.rdoQuestion1040_No.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestion1040_No.Location = New System.Drawing.Point(92, 24)
        Me.rdoQuestion1040_No.Name = "rdoQuestion1040_No"
        Me.rdoQuestion1040_No.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestion1040_No.TabIndex = 2
        Me.rdoQuestion1040_No.Text = "No."
        '
        'rdoQuestion1040_Yes
        '
        Me.rdoQuestion1040_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestion1040_Yes.Location = New System.Drawing.Point(24, 24)
        Me.rdoQuestion1040_Yes.Name = "rdoQuestion1040_Yes"
        Me.rdoQuestion1040_Yes.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestion1040_Yes.TabIndex = 1
        Me.rdoQuestion1040_Yes.Text = "Yes."
        '
        'lblQuestion1040
        '
        Me.lblQuestion1040.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuestion1040.Location = New System.Drawing.Point(8, 4)
        Me.lblQuestion1040.Name = "lblQuestion1040"
        Me.lblQuestion1040.Size = New System.Drawing.Size(384, 16)
        Me.lblQuestion1040.TabIndex = 0
        Me.lblQuestion1040.Text = "Are you required to file Form 1040?"
        '
        'pnlQuestionPartIV
        '
        Me.pnlQuestionPartIV.Controls.Add(Me.rdoQuestionPartIV_No)
        Me.pnlQuestionPartIV.Controls.Add(Me.rdoQuestionPartIV_Yes)
        Me.pnlQuestionPartIV.Controls.Add(Me.lblQuestionPartIV)
        Me.pnlQuestionPartIV.Location = New System.Drawing.Point(28, 356)
        Me.pnlQuestionPartIV.Name = "pnlQuestionPartIV"
        Me.pnlQuestionPartIV.Size = New System.Drawing.Size(400, 44)
        Me.pnlQuestionPartIV.TabIndex = 7
        '
        'rdoQuestionPartIV_No
        '
        Me.rdoQuestionPartIV_No.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestionPartIV_No.Location = New System.Drawing.Point(92, 24)
        Me.rdoQuestionPartIV_No.Name = "rdoQuestionPartIV_No"
        Me.rdoQuestionPartIV_No.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestionPartIV_No.TabIndex = 2
        Me.rdoQuestionPartIV_No.Text = "No."
        '
        'rdoQuestionPartIV_Yes
        '
        Me.rdoQuestionPartIV_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuestionPartIV_Yes.Location = New System.Drawing.Point(24, 24)
        Me.rdoQuestionPartIV_Yes.Name = "rdoQuestionPartIV_Yes"
        Me.rdoQuestionPartIV_Yes.Size = New System.Drawing.Size(48, 16)
        Me.rdoQuestionPartIV_Yes.TabIndex = 1
        Me.rdoQuestionPartIV_Yes.Text = "Yes."
        '
        'lblQuestionPartIV
        '
        Me.lblQuestionPartIV.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuestionPartIV.Location = New System.Drawing.Point(8, 4)
        Me.lblQuestionPartIV.Name = "lblQuestionPartIV"
        Me.lblQuestionPartIV.Size = New System.Drawing.Size(384, 16)
        Me.lblQuestionPartIV.TabIndex = 0
        Me.lblQuestionPartIV.Text = "Are you required to complete Part IV?"
        '
        'frmRpTX_ScheduleH_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(546, 428)
        Me.Controls.Add(Me.pnlQuestionPartIV)
        Me.Controls.Add(Me.pnlQuestion1040)
        Me.Controls.Add(Me.pnlQuestion12)
        Me.Controls.Add(Me.pnlQuestion11)
        Me.Controls.Add(Me.pnlQuestion10)
        Me.Controls.Add(Me.pnlQuestionC)
        Me.Controls.Add(Me.pnlQuestionB)
        Me.Controls.Add(Me.pnlQuestionA)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_ScheduleH_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Schedule H Setup"
        Me.pnlQuestionA.ResumeLayout(False)
        Me.pnlQuestionB.ResumeLayout(False)
        Me.pnlQuestionC.ResumeLayout(False)
        Me.pnlQuestion10.ResumeLayout(False)
        Me.pnlQuestion11.ResumeLayout(False)
        Me.pnlQuestion12.ResumeLayout(False)
        Me.pnlQuestion1040.ResumeLayout(False)
        Me.pnlQuestionPartIV.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
