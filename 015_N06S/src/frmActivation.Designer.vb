<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivation
    Inherits System.Windows.Forms.Form

    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblActivation As System.Windows.Forms.Label
    Friend WithEvents pnlAct As System.Windows.Forms.Panel
    Friend WithEvents lblActVerbiage As System.Windows.Forms.Label
    Friend WithEvents lblAct As System.Windows.Forms.Label
    Friend WithEvents pnlRef As System.Windows.Forms.Panel
    Friend WithEvents lblRef As System.Windows.Forms.Label
    Friend WithEvents lblRefVerbiage As System.Windows.Forms.Label
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents txtAct As System.Windows.Forms.TextBox
    Friend WithEvents lblActTitle As System.Windows.Forms.Label
    Friend WithEvents lblRefTitle As System.Windows.Forms.Label
    Friend WithEvents lblTrial As System.Windows.Forms.Label
    Friend WithEvents lblTrialTitle As System.Windows.Forms.Label
    Friend WithEvents lblTrialVerbiage As System.Windows.Forms.Label
    Friend WithEvents pnlTrial As System.Windows.Forms.Panel
    Friend WithEvents txtRef As System.Windows.Forms.TextBox
    Private WithEvents erp As System.Windows.Forms.ErrorProvider

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmActivation))
        Me.pic = New System.Windows.Forms.PictureBox
        Me.lblActTitle = New System.Windows.Forms.Label
        Me.pnlAct = New System.Windows.Forms.Panel
        Me.lblAct = New System.Windows.Forms.Label
        Me.txtAct = New System.Windows.Forms.TextBox
        Me.lblActivation = New System.Windows.Forms.Label
        Me.lblActVerbiage = New System.Windows.Forms.Label
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.pnlRef = New System.Windows.Forms.Panel
        Me.lblRef = New System.Windows.Forms.Label
        Me.txtRef = New System.Windows.Forms.TextBox
        Me.lblReference = New System.Windows.Forms.Label
        Me.lblRefVerbiage = New System.Windows.Forms.Label
        Me.lblRefTitle = New System.Windows.Forms.Label
        Me.pnlTrial = New System.Windows.Forms.Panel
        Me.lblTrial = New System.Windows.Forms.Label
        Me.lblTrialVerbiage = New System.Windows.Forms.Label
        Me.lblTrialTitle = New System.Windows.Forms.Label
        Me.pnlAct.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.pnlTrial.SuspendLayout()
        Me.SuspendLayout()
        '
        'pic
        '
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Image)
        Me.pic.Location = New System.Drawing.Point(20, 20)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(108, 192)
        Me.pic.TabIndex = 0
        Me.pic.TabStop = False
        '
        'lblActTitle
        '
        Me.lblActTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblActTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblActTitle.Location = New System.Drawing.Point(4, 16)
        Me.lblActTitle.Name = "lblActTitle"
        Me.lblActTitle.Size = New System.Drawing.Size(292, 44)
        Me.lblActTitle.TabIndex = 1
        Me.lblActTitle.Text = "Activation Code"
        Me.lblActTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlAct
        '
        Me.pnlAct.Controls.Add(Me.lblAct)
        Me.pnlAct.Controls.Add(Me.txtAct)
        Me.pnlAct.Controls.Add(Me.lblActivation)
        Me.pnlAct.Controls.Add(Me.lblActVerbiage)
        Me.pnlAct.Controls.Add(Me.lblActTitle)
        Me.pnlAct.Location = New System.Drawing.Point(144, 4)
        Me.pnlAct.Name = "pnlAct"
        Me.pnlAct.Size = New System.Drawing.Size(300, 208)
        Me.pnlAct.TabIndex = 0
        '
        'lblAct
        '
        Me.lblAct.BackColor = System.Drawing.Color.Red
        Me.lblAct.ForeColor = System.Drawing.Color.Snow
        Me.lblAct.Location = New System.Drawing.Point(4, 4)
        Me.lblAct.Name = "lblAct"
        Me.lblAct.Size = New System.Drawing.Size(64, 16)
        Me.lblAct.TabIndex = 0
        Me.lblAct.Text = "Activation"
        Me.lblAct.Visible = False
        '
        'txtAct
        '
        Me.txtAct.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAct.Location = New System.Drawing.Point(160, 136)
        Me.txtAct.MaxLength = 5
        Me.txtAct.Name = "txtAct"
        Me.txtAct.Size = New System.Drawing.Size(80, 20)
        Me.txtAct.TabIndex = 4
        Me.txtAct.Text = ""
        '
        'lblActivation
        '
        Me.lblActivation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblActivation.Location = New System.Drawing.Point(56, 140)
        Me.lblActivation.Name = "lblActivation"
        Me.lblActivation.Size = New System.Drawing.Size(100, 16)
        Me.lblActivation.TabIndex = 3
        Me.lblActivation.Text = "Activation Code:"
        '
        'lblActVerbiage
        '
        Me.lblActVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblActVerbiage.Location = New System.Drawing.Point(20, 80)
        Me.lblActVerbiage.Name = "lblActVerbiage"
        Me.lblActVerbiage.Size = New System.Drawing.Size(264, 32)
        Me.lblActVerbiage.TabIndex = 2
        Me.lblActVerbiage.Text = "Enter the five letter activation code distributed with RenbeTix Payroll Plus."
        '
        'btnPrevious
        '
        Me.btnPrevious.CausesValidation = False
        Me.btnPrevious.Enabled = False
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrevious.Location = New System.Drawing.Point(240, 232)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(96, 24)
        Me.btnPrevious.TabIndex = 4
        Me.btnPrevious.Text = "Previous"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(136, 232)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(344, 232)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = "Next"
        '
        'pnlRef
        '
        Me.pnlRef.Controls.Add(Me.lblRef)
        Me.pnlRef.Controls.Add(Me.txtRef)
        Me.pnlRef.Controls.Add(Me.lblReference)
        Me.pnlRef.Controls.Add(Me.lblRefVerbiage)
        Me.pnlRef.Controls.Add(Me.lblRefTitle)
        Me.pnlRef.Location = New System.Drawing.Point(540, 24)
        Me.pnlRef.Name = "pnlRef"
        Me.pnlRef.Size = New System.Drawing.Size(300, 208)
        Me.pnlRef.TabIndex = 1
        Me.pnlRef.Visible = False
        '
        'lblRef
        '
        Me.lblRef.BackColor = System.Drawing.Color.Red
        Me.lblRef.ForeColor = System.Drawing.Color.Snow
        Me.lblRef.Location = New System.Drawing.Point(0, 4)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(64, 16)
        Me.lblRef.TabIndex = 0
        Me.lblRef.Text = "Reference"
        Me.lblRef.Visible = False
        '
        'txtRef
        '
        Me.txtRef.CausesValidation = False
        Me.txtRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRef.Location = New System.Drawing.Point(160, 136)
        Me.txtRef.MaxLength = 20
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(80, 20)
        Me.txtRef.TabIndex = 4
        Me.txtRef.Text = ""
        '
        'lblReference
        '
        Me.lblReference.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReference.Location = New System.Drawing.Point(56, 140)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(100, 16)
        Me.lblReference.TabIndex = 3
        Me.lblReference.Text = "Reference Number:"
        '
        'lblRefVerbiage
        '
        Me.lblRefVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRefVerbiage.Location = New System.Drawing.Point(20, 80)
        Me.lblRefVerbiage.Name = "lblRefVerbiage"
        Me.lblRefVerbiage.Size = New System.Drawing.Size(264, 32)
        Me.lblRefVerbiage.TabIndex = 2
        Me.lblRefVerbiage.Text = "Enter the customer reference number for RenbeTix Payroll Plus."
        '
        'lblRefTitle
        '
        Me.lblRefTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRefTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRefTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRefTitle.Location = New System.Drawing.Point(4, 16)
        Me.lblRefTitle.Name = "lblRefTitle"
        Me.lblRefTitle.Size = New System.Drawing.Size(292, 44)
        Me.lblRefTitle.TabIndex = 1
        Me.lblRefTitle.Text = "Reference Number"
        Me.lblRefTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTrial
        '
        Me.pnlTrial.Controls.Add(Me.lblTrial)
        Me.pnlTrial.Controls.Add(Me.lblTrialVerbiage)
        Me.pnlTrial.Controls.Add(Me.lblTrialTitle)
        Me.pnlTrial.Location = New System.Drawing.Point(540, 252)
        Me.pnlTrial.Name = "pnlTrial"
        Me.pnlTrial.Size = New System.Drawing.Size(300, 208)
        Me.pnlTrial.TabIndex = 2
        Me.pnlTrial.Visible = False
        '
        'lblTrial
        '
        Me.lblTrial.BackColor = System.Drawing.Color.Red
        Me.lblTrial.ForeColor = System.Drawing.Color.Snow
        Me.lblTrial.Location = New System.Drawing.Point(0, 4)
        Me.lblTrial.Name = "lblTrial"
        Me.lblTrial.Size = New System.Drawing.Size(64, 16)
        Me.lblTrial.TabIndex = 0
        Me.lblTrial.Text = "Trial"
        Me.lblTrial.Visible = False
        '
        'lblTrialVerbiage
        '
        Me.lblTrialVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTrialVerbiage.Location = New System.Drawing.Point(18, 76)
        Me.lblTrialVerbiage.Name = "lblTrialVerbiage"
        Me.lblTrialVerbiage.Size = New System.Drawing.Size(264, 44)
        Me.lblTrialVerbiage.TabIndex = 2
        Me.lblTrialVerbiage.Text = "This is the trial edition of RenbeTix Payroll Plus.  You can enter data for up to " & _
        "30 days starting with the date of your first payroll."
        '
        'lblTrialTitle
        '
        Me.lblTrialTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTrialTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTrialTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrialTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTrialTitle.Location = New System.Drawing.Point(4, 16)
        Me.lblTrialTitle.Name = "lblTrialTitle"
        Me.lblTrialTitle.Size = New System.Drawing.Size(292, 44)
        Me.lblTrialTitle.TabIndex = 1
        Me.lblTrialTitle.Text = "Trial Edition"
        Me.lblTrialTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmActivation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(950, 528)
        Me.Controls.Add(Me.pnlTrial)
        Me.Controls.Add(Me.pnlRef)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.pnlAct)
        Me.Controls.Add(Me.pic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmActivation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " RenbeTix Payroll Plus Activation"
        Me.pnlAct.ResumeLayout(False)
        Me.pnlRef.ResumeLayout(False)
        Me.pnlTrial.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
