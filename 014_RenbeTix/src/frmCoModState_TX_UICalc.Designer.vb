Option Explicit On 

Partial Class frmCoModState_TX_UICalc
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblGeneralRate As System.Windows.Forms.Label
    Friend WithEvents txtGeneralRate As System.Windows.Forms.TextBox
    Friend WithEvents txtDeficitRate As System.Windows.Forms.TextBox
    Friend WithEvents lblDeficitRate As System.Windows.Forms.Label
    Friend WithEvents txtTrainingRate As System.Windows.Forms.TextBox
    Friend WithEvents lblTrainingRate As System.Windows.Forms.Label
    Friend WithEvents txtReplenishmentRate As System.Windows.Forms.TextBox
    Friend WithEvents lblReplenishmentRate As System.Windows.Forms.Label
    Friend WithEvents txtEffectiveRate As System.Windows.Forms.TextBox
    Friend WithEvents lblEffectiveRate As System.Windows.Forms.Label
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents txtUIRate As System.Windows.Forms.TextBox
    Friend WithEvents lblUIRate As System.Windows.Forms.Label
    Friend WithEvents txtETARate As System.Windows.Forms.TextBox
    Friend WithEvents lblETARate As System.Windows.Forms.Label
    Friend WithEvents txtUIORate As System.Windows.Forms.TextBox
    Friend WithEvents lblUIORate As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtObligationRate As System.Windows.Forms.TextBox
    Friend WithEvents lblObligationRate As System.Windows.Forms.Label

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
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblGeneralRate = New System.Windows.Forms.Label
        Me.txtGeneralRate = New System.Windows.Forms.TextBox
        Me.txtObligationRate = New System.Windows.Forms.TextBox
        Me.lblObligationRate = New System.Windows.Forms.Label
        Me.txtDeficitRate = New System.Windows.Forms.TextBox
        Me.lblDeficitRate = New System.Windows.Forms.Label
        Me.txtTrainingRate = New System.Windows.Forms.TextBox
        Me.lblTrainingRate = New System.Windows.Forms.Label
        Me.txtReplenishmentRate = New System.Windows.Forms.TextBox
        Me.lblReplenishmentRate = New System.Windows.Forms.Label
        Me.txtEffectiveRate = New System.Windows.Forms.TextBox
        Me.lblEffectiveRate = New System.Windows.Forms.Label
        Me.grp = New System.Windows.Forms.GroupBox
        Me.txtUIORate = New System.Windows.Forms.TextBox
        Me.lblUIORate = New System.Windows.Forms.Label
        Me.txtETARate = New System.Windows.Forms.TextBox
        Me.lblETARate = New System.Windows.Forms.Label
        Me.txtUIRate = New System.Windows.Forms.TextBox
        Me.lblUIRate = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApply.Location = New System.Drawing.Point(60, 328)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(76, 24)
        Me.btnApply.TabIndex = 13
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(144, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 24)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'lblGeneralRate
        '
        Me.lblGeneralRate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblGeneralRate.Location = New System.Drawing.Point(20, 20)
        Me.lblGeneralRate.Name = "lblGeneralRate"
        Me.lblGeneralRate.Size = New System.Drawing.Size(108, 16)
        Me.lblGeneralRate.TabIndex = 0
        Me.lblGeneralRate.Text = "General Tax Rate:"
        '
        'txtGeneralRate
        '
        Me.txtGeneralRate.Location = New System.Drawing.Point(236, 16)
        Me.txtGeneralRate.Name = "txtGeneralRate"
        Me.txtGeneralRate.Size = New System.Drawing.Size(64, 20)
        Me.txtGeneralRate.TabIndex = 1
        Me.txtGeneralRate.Text = ""
        Me.txtGeneralRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtObligationRate
        '
        Me.txtObligationRate.Location = New System.Drawing.Point(236, 44)
        Me.txtObligationRate.Name = "txtObligationRate"
        Me.txtObligationRate.Size = New System.Drawing.Size(64, 20)
        Me.txtObligationRate.TabIndex = 3
        Me.txtObligationRate.Text = ""
        Me.txtObligationRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblObligationRate
        '
        Me.lblObligationRate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblObligationRate.Location = New System.Drawing.Point(20, 48)
        Me.lblObligationRate.Name = "lblObligationRate"
        Me.lblObligationRate.Size = New System.Drawing.Size(212, 16)
        Me.lblObligationRate.TabIndex = 2
        Me.lblObligationRate.Text = "Unemployment Obligation Assessment Rate:"
        '
        'txtDeficitRate
        '
        Me.txtDeficitRate.Location = New System.Drawing.Point(236, 72)
        Me.txtDeficitRate.Name = "txtDeficitRate"
        Me.txtDeficitRate.Size = New System.Drawing.Size(64, 20)
        Me.txtDeficitRate.TabIndex = 5
        Me.txtDeficitRate.Text = ""
        Me.txtDeficitRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDeficitRate
        '
        Me.lblDeficitRate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblDeficitRate.Location = New System.Drawing.Point(20, 76)
        Me.lblDeficitRate.Name = "lblDeficitRate"
        Me.lblDeficitRate.Size = New System.Drawing.Size(212, 16)
        Me.lblDeficitRate.TabIndex = 4
        Me.lblDeficitRate.Text = "Deficit Tax Rate:"
        '
        'txtTrainingRate
        '
        Me.txtTrainingRate.Location = New System.Drawing.Point(236, 100)
        Me.txtTrainingRate.Name = "txtTrainingRate"
        Me.txtTrainingRate.Size = New System.Drawing.Size(64, 20)
        Me.txtTrainingRate.TabIndex = 7
        Me.txtTrainingRate.Text = ""
        Me.txtTrainingRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTrainingRate
        '
        Me.lblTrainingRate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblTrainingRate.Location = New System.Drawing.Point(20, 104)
        Me.lblTrainingRate.Name = "lblTrainingRate"
        Me.lblTrainingRate.Size = New System.Drawing.Size(212, 16)
        Me.lblTrainingRate.TabIndex = 6
        Me.lblTrainingRate.Text = "Employment and Training Assessment:"
        '
        'txtReplenishmentRate
        '
        Me.txtReplenishmentRate.Location = New System.Drawing.Point(236, 128)
        Me.txtReplenishmentRate.Name = "txtReplenishmentRate"
        Me.txtReplenishmentRate.Size = New System.Drawing.Size(64, 20)
        Me.txtReplenishmentRate.TabIndex = 9
        Me.txtReplenishmentRate.Text = ""
        Me.txtReplenishmentRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblReplenishmentRate
        '
        Me.lblReplenishmentRate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblReplenishmentRate.Location = New System.Drawing.Point(20, 132)
        Me.lblReplenishmentRate.Name = "lblReplenishmentRate"
        Me.lblReplenishmentRate.Size = New System.Drawing.Size(212, 16)
        Me.lblReplenishmentRate.TabIndex = 8
        Me.lblReplenishmentRate.Text = "Replenishment Tax Rate:"
        '
        'txtEffectiveRate
        '
        Me.txtEffectiveRate.Location = New System.Drawing.Point(236, 156)
        Me.txtEffectiveRate.Name = "txtEffectiveRate"
        Me.txtEffectiveRate.ReadOnly = True
        Me.txtEffectiveRate.Size = New System.Drawing.Size(64, 20)
        Me.txtEffectiveRate.TabIndex = 11
        Me.txtEffectiveRate.TabStop = False
        Me.txtEffectiveRate.Text = ""
        Me.txtEffectiveRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEffectiveRate
        '
        Me.lblEffectiveRate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblEffectiveRate.Location = New System.Drawing.Point(20, 160)
        Me.lblEffectiveRate.Name = "lblEffectiveRate"
        Me.lblEffectiveRate.Size = New System.Drawing.Size(212, 16)
        Me.lblEffectiveRate.TabIndex = 10
        Me.lblEffectiveRate.Text = "Effective Tax Rate:"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.txtUIORate)
        Me.grp.Controls.Add(Me.lblUIORate)
        Me.grp.Controls.Add(Me.txtETARate)
        Me.grp.Controls.Add(Me.lblETARate)
        Me.grp.Controls.Add(Me.txtUIRate)
        Me.grp.Controls.Add(Me.lblUIRate)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.grp.Location = New System.Drawing.Point(20, 200)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(284, 116)
        Me.grp.TabIndex = 12
        Me.grp.TabStop = False
        Me.grp.Text = "Texas Setup Values"
        '
        'txtUIORate
        '
        Me.txtUIORate.Location = New System.Drawing.Point(196, 80)
        Me.txtUIORate.Name = "txtUIORate"
        Me.txtUIORate.ReadOnly = True
        Me.txtUIORate.Size = New System.Drawing.Size(64, 20)
        Me.txtUIORate.TabIndex = 5
        Me.txtUIORate.TabStop = False
        Me.txtUIORate.Text = ""
        Me.txtUIORate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUIORate
        '
        Me.lblUIORate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblUIORate.Location = New System.Drawing.Point(12, 84)
        Me.lblUIORate.Name = "lblUIORate"
        Me.lblUIORate.Size = New System.Drawing.Size(176, 16)
        Me.lblUIORate.TabIndex = 4
        Me.lblUIORate.Text = "TX UI Obligation Assessment:"
        '
        'txtETARate
        '
        Me.txtETARate.Location = New System.Drawing.Point(196, 52)
        Me.txtETARate.Name = "txtETARate"
        Me.txtETARate.ReadOnly = True
        Me.txtETARate.Size = New System.Drawing.Size(64, 20)
        Me.txtETARate.TabIndex = 3
        Me.txtETARate.TabStop = False
        Me.txtETARate.Text = ""
        Me.txtETARate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblETARate
        '
        Me.lblETARate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblETARate.Location = New System.Drawing.Point(12, 56)
        Me.lblETARate.Name = "lblETARate"
        Me.lblETARate.Size = New System.Drawing.Size(176, 16)
        Me.lblETARate.TabIndex = 2
        Me.lblETARate.Text = "TX Employment && Training:"
        '
        'txtUIRate
        '
        Me.txtUIRate.Location = New System.Drawing.Point(196, 24)
        Me.txtUIRate.Name = "txtUIRate"
        Me.txtUIRate.ReadOnly = True
        Me.txtUIRate.Size = New System.Drawing.Size(64, 20)
        Me.txtUIRate.TabIndex = 1
        Me.txtUIRate.TabStop = False
        Me.txtUIRate.Text = ""
        Me.txtUIRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUIRate
        '
        Me.lblUIRate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblUIRate.Location = New System.Drawing.Point(12, 28)
        Me.lblUIRate.Name = "lblUIRate"
        Me.lblUIRate.Size = New System.Drawing.Size(176, 16)
        Me.lblUIRate.TabIndex = 0
        Me.lblUIRate.Text = "TX Unemployment Insurance:"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Location = New System.Drawing.Point(228, 328)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(76, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'frmCoModState_TX_UICalc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(322, 368)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.txtEffectiveRate)
        Me.Controls.Add(Me.lblEffectiveRate)
        Me.Controls.Add(Me.txtReplenishmentRate)
        Me.Controls.Add(Me.lblReplenishmentRate)
        Me.Controls.Add(Me.txtTrainingRate)
        Me.Controls.Add(Me.lblTrainingRate)
        Me.Controls.Add(Me.txtDeficitRate)
        Me.Controls.Add(Me.lblDeficitRate)
        Me.Controls.Add(Me.txtObligationRate)
        Me.Controls.Add(Me.lblObligationRate)
        Me.Controls.Add(Me.txtGeneralRate)
        Me.Controls.Add(Me.lblGeneralRate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoModState_TX_UICalc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Texas UI Rate Calculator"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
