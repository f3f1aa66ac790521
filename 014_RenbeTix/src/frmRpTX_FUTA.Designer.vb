<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTX_FUTA
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblQ2 As System.Windows.Forms.Label
    Friend WithEvents lblQ1 As System.Windows.Forms.Label
    Friend WithEvents rpb940 As RenbeTix.Controls.ReportButton
    Friend WithEvents lblQ1No As System.Windows.Forms.Label
    Friend WithEvents lblQ2No As System.Windows.Forms.Label
    Friend WithEvents lblQ3No As System.Windows.Forms.Label
    Friend WithEvents rpb940EZ As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbWageList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbExemptList As RenbeTix.Controls.ReportButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblQ3 As System.Windows.Forms.Label
    Friend WithEvents pnlQ1 As System.Windows.Forms.Panel
    Friend WithEvents pnlQ2 As System.Windows.Forms.Panel
    Friend WithEvents pnlQ3 As System.Windows.Forms.Panel
    Friend WithEvents lblQ1Yes As System.Windows.Forms.Label
    Friend WithEvents lblQ2Yes As System.Windows.Forms.Label
    Friend WithEvents lblQ3Yes As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblQ2 = New System.Windows.Forms.Label()
        Me.lblQ1 = New System.Windows.Forms.Label()
        Me.pnlQ1 = New System.Windows.Forms.Panel()
        Me.rpb940 = New RenbeTix.Controls.ReportButton()
        Me.rpb940EZ = New RenbeTix.Controls.ReportButton()
        Me.rpbWageList = New RenbeTix.Controls.ReportButton()
        Me.rpbExemptList = New RenbeTix.Controls.ReportButton()
        Me.pnlQ2 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.pnlQ3 = New System.Windows.Forms.Panel()
        Me.lblQ3 = New System.Windows.Forms.Label()
        Me.lblQ1Yes = New System.Windows.Forms.Label()
        Me.lblQ2Yes = New System.Windows.Forms.Label()
        Me.lblQ3Yes = New System.Windows.Forms.Label()
        Me.lblQ1No = New System.Windows.Forms.Label()
        Me.lblQ2No = New System.Windows.Forms.Label()
        Me.lblQ3No = New System.Windows.Forms.Label()
        Me.pnlQ1.SuspendLayout()
        Me.pnlQ2.SuspendLayout()
        Me.pnlQ3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblQ2
        '
        Me.lblQ2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQ2.Location = New System.Drawing.Point(8, 4)
        Me.lblQ2.Name = "lblQ2"
        Me.lblQ2.Size = New System.Drawing.Size(156, 44)
        Me.lblQ2.TabIndex = 2
        Me.lblQ2.Text = "X"
        '
        'lblQ1
        '
        Me.lblQ1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQ1.Location = New System.Drawing.Point(8, 4)
        Me.lblQ1.Name = "lblQ1"
        Me.lblQ1.Size = New System.Drawing.Size(156, 44)
        Me.lblQ1.TabIndex = 1
        Me.lblQ1.Text = "Did you pay unemployment contributions to only one state?"
        '
        'pnlQ1
        '
        Me.pnlQ1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlQ1.Controls.Add(Me.lblQ1)
        Me.pnlQ1.Location = New System.Drawing.Point(100, 20)
        Me.pnlQ1.Name = "pnlQ1"
        Me.pnlQ1.Size = New System.Drawing.Size(172, 52)
        Me.pnlQ1.TabIndex = 9
        '
        'rpb940
        '
        Me.rpb940.ButtonText = "Form 940"
        Me.rpb940.CanLayout = True
        Me.rpb940.CanSetup = True
        Me.rpb940.CaptionText = "Form 940: Employer's Annual Federal Unemployment (FUTA) Return"
        Me.rpb940.Location = New System.Drawing.Point(352, 308)
        Me.rpb940.Name = "rpb940"
        Me.rpb940.Size = New System.Drawing.Size(332, 64)
        Me.rpb940.TabIndex = 10
        '
        'rpb940EZ
        '
        Me.rpb940EZ.ButtonText = "Form 940-EZ"
        Me.rpb940EZ.CanLayout = True
        Me.rpb940EZ.CanSetup = True
        Me.rpb940EZ.CaptionText = "Form 940-EZ: Employer's Annual Federal Unemployment (FUTA) Return"
        Me.rpb940EZ.Location = New System.Drawing.Point(12, 308)
        Me.rpb940EZ.Name = "rpb940EZ"
        Me.rpb940EZ.Size = New System.Drawing.Size(332, 64)
        Me.rpb940EZ.TabIndex = 11
        '
        'rpbWageList
        '
        Me.rpbWageList.ButtonText = "Wage List"
        Me.rpbWageList.CanLayout = True
        Me.rpbWageList.CanSetup = False
        Me.rpbWageList.CaptionText = "Federal Unemployment Insuance (FUTA) Wage List."
        Me.rpbWageList.Location = New System.Drawing.Point(12, 380)
        Me.rpbWageList.Name = "rpbWageList"
        Me.rpbWageList.Size = New System.Drawing.Size(332, 64)
        Me.rpbWageList.TabIndex = 12
        '
        'rpbExemptList
        '
        Me.rpbExemptList.ButtonText = "Exempt List"
        Me.rpbExemptList.CanLayout = True
        Me.rpbExemptList.CanSetup = False
        Me.rpbExemptList.CaptionText = "Federal Unemployment Insurance (FUTA) Exempt List."
        Me.rpbExemptList.Location = New System.Drawing.Point(352, 380)
        Me.rpbExemptList.Name = "rpbExemptList"
        Me.rpbExemptList.Size = New System.Drawing.Size(332, 64)
        Me.rpbExemptList.TabIndex = 13
        '
        'pnlQ2
        '
        Me.pnlQ2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlQ2.Controls.Add(Me.lblQ2)
        Me.pnlQ2.Location = New System.Drawing.Point(100, 112)
        Me.pnlQ2.Name = "pnlQ2"
        Me.pnlQ2.Size = New System.Drawing.Size(172, 52)
        Me.pnlQ2.TabIndex = 14
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(576, 24)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(576, 56)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 16
        Me.btnHelp.Text = "Help"
        '
        'pnlQ3
        '
        Me.pnlQ3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlQ3.Controls.Add(Me.lblQ3)
        Me.pnlQ3.Location = New System.Drawing.Point(100, 204)
        Me.pnlQ3.Name = "pnlQ3"
        Me.pnlQ3.Size = New System.Drawing.Size(172, 52)
        Me.pnlQ3.TabIndex = 17
        '
        'lblQ3
        '
        Me.lblQ3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQ3.Location = New System.Drawing.Point(8, 4)
        Me.lblQ3.Name = "lblQ3"
        Me.lblQ3.Size = New System.Drawing.Size(156, 44)
        Me.lblQ3.TabIndex = 2
        Me.lblQ3.Text = "Were all wages that were taxable for FUTA also taxable for your state's unemployme" & _
            "nt tax?"
        '
        'lblQ1Yes
        '
        Me.lblQ1Yes.Location = New System.Drawing.Point(172, 84)
        Me.lblQ1Yes.Name = "lblQ1Yes"
        Me.lblQ1Yes.Size = New System.Drawing.Size(28, 16)
        Me.lblQ1Yes.TabIndex = 18
        Me.lblQ1Yes.Text = "Yes"
        Me.lblQ1Yes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblQ2Yes
        '
        Me.lblQ2Yes.Location = New System.Drawing.Point(172, 176)
        Me.lblQ2Yes.Name = "lblQ2Yes"
        Me.lblQ2Yes.Size = New System.Drawing.Size(28, 16)
        Me.lblQ2Yes.TabIndex = 19
        Me.lblQ2Yes.Text = "Yes"
        Me.lblQ2Yes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblQ3Yes
        '
        Me.lblQ3Yes.Location = New System.Drawing.Point(172, 268)
        Me.lblQ3Yes.Name = "lblQ3Yes"
        Me.lblQ3Yes.Size = New System.Drawing.Size(28, 16)
        Me.lblQ3Yes.TabIndex = 20
        Me.lblQ3Yes.Text = "Yes"
        Me.lblQ3Yes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblQ1No
        '
        Me.lblQ1No.Location = New System.Drawing.Point(292, 40)
        Me.lblQ1No.Name = "lblQ1No"
        Me.lblQ1No.Size = New System.Drawing.Size(28, 16)
        Me.lblQ1No.TabIndex = 21
        Me.lblQ1No.Text = "No"
        Me.lblQ1No.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblQ2No
        '
        Me.lblQ2No.Location = New System.Drawing.Point(292, 132)
        Me.lblQ2No.Name = "lblQ2No"
        Me.lblQ2No.Size = New System.Drawing.Size(28, 16)
        Me.lblQ2No.TabIndex = 22
        Me.lblQ2No.Text = "No"
        Me.lblQ2No.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblQ3No
        '
        Me.lblQ3No.Location = New System.Drawing.Point(292, 224)
        Me.lblQ3No.Name = "lblQ3No"
        Me.lblQ3No.Size = New System.Drawing.Size(28, 16)
        Me.lblQ3No.TabIndex = 23
        Me.lblQ3No.Text = "No"
        Me.lblQ3No.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmRpTX_FUTA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(702, 452)
        Me.Controls.Add(Me.lblQ3No)
        Me.Controls.Add(Me.lblQ2No)
        Me.Controls.Add(Me.lblQ1No)
        Me.Controls.Add(Me.lblQ3Yes)
        Me.Controls.Add(Me.lblQ2Yes)
        Me.Controls.Add(Me.lblQ1Yes)
        Me.Controls.Add(Me.pnlQ3)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlQ2)
        Me.Controls.Add(Me.rpbExemptList)
        Me.Controls.Add(Me.rpbWageList)
        Me.Controls.Add(Me.rpb940EZ)
        Me.Controls.Add(Me.rpb940)
        Me.Controls.Add(Me.pnlQ1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_FUTA"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " FUTA Reports"
        Me.pnlQ1.ResumeLayout(False)
        Me.pnlQ2.ResumeLayout(False)
        Me.pnlQ3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
