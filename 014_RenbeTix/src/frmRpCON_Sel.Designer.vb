Option Strict On
Option Explicit On 

Partial Class frmRpCON_Sel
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

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabFederal As System.Windows.Forms.TabPage
    Friend WithEvents tabState As System.Windows.Forms.TabPage
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents rpbCON_Form940EZ As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCON_Form940 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCON_Form941 As RenbeTix.Controls.ReportButton
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnLayout As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabFederal = New System.Windows.Forms.TabPage()
        Me.rpbCON_Form940EZ = New RenbeTix.Controls.ReportButton()
        Me.rpbCON_Form940 = New RenbeTix.Controls.ReportButton()
        Me.rpbCON_Form941 = New RenbeTix.Controls.ReportButton()
        Me.tabState = New System.Windows.Forms.TabPage()
        Me.btnSetup = New System.Windows.Forms.Button()
        Me.btnLayout = New System.Windows.Forms.Button()
        Me.lst = New System.Windows.Forms.ListBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tabFederal.SuspendLayout()
        Me.tabState.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabFederal)
        Me.TabControl1.Controls.Add(Me.tabState)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(420, 372)
        Me.TabControl1.TabIndex = 0
        '
        'tabFederal
        '
        Me.tabFederal.Controls.Add(Me.rpbCON_Form940EZ)
        Me.tabFederal.Controls.Add(Me.rpbCON_Form940)
        Me.tabFederal.Controls.Add(Me.rpbCON_Form941)
        Me.tabFederal.Location = New System.Drawing.Point(4, 22)
        Me.tabFederal.Name = "tabFederal"
        Me.tabFederal.Size = New System.Drawing.Size(412, 346)
        Me.tabFederal.TabIndex = 0
        Me.tabFederal.Text = "Federal Tax Reports"
        '
        'rpbCON_Form940EZ
        '
        Me.rpbCON_Form940EZ.ButtonText = "Form 940-EZ..."
        Me.rpbCON_Form940EZ.CanLayout = True
        Me.rpbCON_Form940EZ.CanSetup = True
        Me.rpbCON_Form940EZ.CaptionText = "Form 940-EZ: Employer's Annual Federal Unemployment (FUTA) Return"
        Me.rpbCON_Form940EZ.Location = New System.Drawing.Point(36, 96)
        Me.rpbCON_Form940EZ.Name = "rpbCON_Form940EZ"
        Me.rpbCON_Form940EZ.Size = New System.Drawing.Size(332, 64)
        Me.rpbCON_Form940EZ.TabIndex = 8
        '
        'rpbCON_Form940
        '
        Me.rpbCON_Form940.ButtonText = "Form 940..."
        Me.rpbCON_Form940.CanLayout = True
        Me.rpbCON_Form940.CanSetup = True
        Me.rpbCON_Form940.CaptionText = "Form 940: Employer's Annual Federal Unemployment (FUTA) Return"
        Me.rpbCON_Form940.Location = New System.Drawing.Point(36, 28)
        Me.rpbCON_Form940.Name = "rpbCON_Form940"
        Me.rpbCON_Form940.Size = New System.Drawing.Size(332, 64)
        Me.rpbCON_Form940.TabIndex = 7
        '
        'rpbCON_Form941
        '
        Me.rpbCON_Form941.ButtonText = "Form 941..."
        Me.rpbCON_Form941.CanLayout = True
        Me.rpbCON_Form941.CanSetup = True
        Me.rpbCON_Form941.CaptionText = "Form 941: Employer's Quarterly Federal Tax Return."
        Me.rpbCON_Form941.Location = New System.Drawing.Point(36, 164)
        Me.rpbCON_Form941.Name = "rpbCON_Form941"
        Me.rpbCON_Form941.Size = New System.Drawing.Size(332, 64)
        Me.rpbCON_Form941.TabIndex = 6
        '
        'tabState
        '
        Me.tabState.Controls.Add(Me.btnOK)
        Me.tabState.Controls.Add(Me.btnSetup)
        Me.tabState.Controls.Add(Me.btnLayout)
        Me.tabState.Controls.Add(Me.lst)
        Me.tabState.Location = New System.Drawing.Point(4, 22)
        Me.tabState.Name = "tabState"
        Me.tabState.Size = New System.Drawing.Size(412, 346)
        Me.tabState.TabIndex = 1
        Me.tabState.Text = "State Tax Reports"
        '
        'btnSetup
        '
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSetup.Location = New System.Drawing.Point(300, 80)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnSetup.TabIndex = 11
        Me.btnSetup.Text = "Setup..."
        '
        'btnLayout
        '
        Me.btnLayout.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLayout.Location = New System.Drawing.Point(300, 48)
        Me.btnLayout.Name = "btnLayout"
        Me.btnLayout.Size = New System.Drawing.Size(96, 24)
        Me.btnLayout.TabIndex = 10
        Me.btnLayout.Text = "Layout..."
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(12, 12)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(272, 316)
        Me.lst.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(228, 396)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Location = New System.Drawing.Point(332, 396)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'btnOK
        '
        Me.btnOK.CausesValidation = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(300, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        '
        'frmRpCON_Sel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(454, 444)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmRpCON_Sel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Consolidated Reports"
        Me.TabControl1.ResumeLayout(False)
        Me.tabFederal.ResumeLayout(False)
        Me.tabState.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
