<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpTX_Form1096_Sel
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
    Friend WithEvents lblVerbiage As System.Windows.Forms.Label
    Friend WithEvents rdoMISC As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDIV As System.Windows.Forms.RadioButton
    Friend WithEvents rdoINT As System.Windows.Forms.RadioButton
    Friend WithEvents rdoR As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblVerbiage = New System.Windows.Forms.Label()
        Me.rdoMISC = New System.Windows.Forms.RadioButton()
        Me.rdoDIV = New System.Windows.Forms.RadioButton()
        Me.rdoINT = New System.Windows.Forms.RadioButton()
        Me.rdoR = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblVerbiage
        '
        Me.lblVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage.Location = New System.Drawing.Point(28, 24)
        Me.lblVerbiage.Name = "lblVerbiage"
        Me.lblVerbiage.Size = New System.Drawing.Size(304, 16)
        Me.lblVerbiage.TabIndex = 0
        Me.lblVerbiage.Text = "Select the type of Form 1099 to be included in this Form 1096."
        '
        'rdoMISC
        '
        Me.rdoMISC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMISC.Location = New System.Drawing.Point(40, 52)
        Me.rdoMISC.Name = "rdoMISC"
        Me.rdoMISC.Size = New System.Drawing.Size(304, 16)
        Me.rdoMISC.TabIndex = 1
        Me.rdoMISC.Text = "Form 1099-MISC, Miscellaneous Income."
        '
        'rdoDIV
        '
        Me.rdoDIV.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDIV.Location = New System.Drawing.Point(40, 76)
        Me.rdoDIV.Name = "rdoDIV"
        Me.rdoDIV.Size = New System.Drawing.Size(304, 16)
        Me.rdoDIV.TabIndex = 2
        Me.rdoDIV.Text = "Form 1099-DIV, Dividends and Distributions."
        '
        'rdoINT
        '
        Me.rdoINT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoINT.Location = New System.Drawing.Point(40, 100)
        Me.rdoINT.Name = "rdoINT"
        Me.rdoINT.Size = New System.Drawing.Size(304, 16)
        Me.rdoINT.TabIndex = 3
        Me.rdoINT.Text = "Form 1099-INT, Interest Income."
        '
        'rdoR
        '
        Me.rdoR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoR.Location = New System.Drawing.Point(40, 124)
        Me.rdoR.Name = "rdoR"
        Me.rdoR.Size = New System.Drawing.Size(304, 16)
        Me.rdoR.TabIndex = 4
        Me.rdoR.Text = "Form 1099-R, Distributions from Pensions, Annuities, etc."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(136, 164)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(240, 164)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'frmRpTX_Form1096_Sel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(358, 208)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdoR)
        Me.Controls.Add(Me.rdoINT)
        Me.Controls.Add(Me.rdoDIV)
        Me.Controls.Add(Me.rdoMISC)
        Me.Controls.Add(Me.lblVerbiage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_Form1096_Sel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 1096 Selection"
        Me.ResumeLayout(False)

    End Sub
End Class
