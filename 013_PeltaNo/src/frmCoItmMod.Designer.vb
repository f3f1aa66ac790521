Option Strict Off
Option Explicit On

Partial Public Class frmCoItmMod
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents chkPrintRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintZero As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmbCalc As System.Windows.Forms.ComboBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblCalculation As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents chkEditTitle As System.Windows.Forms.CheckBox
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents chkPrintCount As System.Windows.Forms.CheckBox
    Friend WithEvents lblFixedCount As System.Windows.Forms.Label
    Friend WithEvents txtFixedCount As System.Windows.Forms.TextBox
    Friend WithEvents chkApplyNeg As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseFixedAmt As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoEffect As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkPrintRate = New System.Windows.Forms.CheckBox
        Me.chkPrintZero = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.cmbCalc = New System.Windows.Forms.ComboBox
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblAmount = New System.Windows.Forms.Label
        Me.lblCalculation = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.chkEditTitle = New System.Windows.Forms.CheckBox
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.chkPrintCount = New System.Windows.Forms.CheckBox
        Me.lblFixedCount = New System.Windows.Forms.Label
        Me.txtFixedCount = New System.Windows.Forms.TextBox
        Me.chkApplyNeg = New System.Windows.Forms.CheckBox
        Me.chkUseFixedAmt = New System.Windows.Forms.CheckBox
        Me.chkNoEffect = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkPrintRate
        '
        Me.chkPrintRate.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.chkPrintRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintRate.Location = New System.Drawing.Point(100, 168)
        Me.chkPrintRate.Name = "chkPrintRate"
        Me.chkPrintRate.Size = New System.Drawing.Size(236, 24)
        Me.chkPrintRate.TabIndex = 7
        Me.chkPrintRate.Text = "Include rate on invoice."
        '
        'chkPrintZero
        '
        Me.chkPrintZero.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.chkPrintZero.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintZero.Location = New System.Drawing.Point(100, 120)
        Me.chkPrintZero.Name = "chkPrintZero"
        Me.chkPrintZero.Size = New System.Drawing.Size(236, 24)
        Me.chkPrintZero.TabIndex = 5
        Me.chkPrintZero.Text = "Print on invoice even when amount is zero."
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(260, 276)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(92, 24)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(160, 276)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(92, 24)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(56, 276)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(92, 24)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        '
        'cmbCalc
        '
        Me.cmbCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCalc.Location = New System.Drawing.Point(100, 48)
        Me.cmbCalc.MaxDropDownItems = 100
        Me.cmbCalc.Name = "cmbCalc"
        Me.cmbCalc.Size = New System.Drawing.Size(204, 21)
        Me.cmbCalc.TabIndex = 1
        '
        'txtAmount
        '
        Me.txtAmount.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.txtAmount.Location = New System.Drawing.Point(100, 96)
        Me.txtAmount.MaxLength = 13
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(92, 20)
        Me.txtAmount.TabIndex = 3
        Me.txtAmount.Text = "Amount"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(100, 24)
        Me.txtTitle.MaxLength = 166
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(264, 20)
        Me.txtTitle.TabIndex = 0
        Me.txtTitle.TabStop = False
        Me.txtTitle.Text = "Title"
        '
        'lblAmount
        '
        Me.lblAmount.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.Location = New System.Drawing.Point(20, 98)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(43, 16)
        Me.lblAmount.TabIndex = 4
        Me.lblAmount.Text = "Amount:"
        '
        'lblCalculation
        '
        Me.lblCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCalculation.Location = New System.Drawing.Point(20, 50)
        Me.lblCalculation.Name = "lblCalculation"
        Me.lblCalculation.Size = New System.Drawing.Size(60, 16)
        Me.lblCalculation.TabIndex = 2
        Me.lblCalculation.Text = "Calculation:"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(20, 26)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(29, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        '
        'chkEditTitle
        '
        Me.chkEditTitle.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.chkEditTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEditTitle.Location = New System.Drawing.Point(100, 192)
        Me.chkEditTitle.Name = "chkEditTitle"
        Me.chkEditTitle.Size = New System.Drawing.Size(236, 24)
        Me.chkEditTitle.TabIndex = 8
        Me.chkEditTitle.Text = "Allow editing title on invoice."
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(200, 72)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(84, 20)
        Me.txtRate.TabIndex = 9
        Me.txtRate.TabStop = False
        Me.txtRate.Text = "Rate"
        Me.txtRate.Visible = False
        '
        'chkPrintCount
        '
        Me.chkPrintCount.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.chkPrintCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintCount.Location = New System.Drawing.Point(100, 144)
        Me.chkPrintCount.Name = "chkPrintCount"
        Me.chkPrintCount.Size = New System.Drawing.Size(236, 24)
        Me.chkPrintCount.TabIndex = 6
        Me.chkPrintCount.Text = "Include record quantity/count on invoice."
        '
        'lblFixedCount
        '
        Me.lblFixedCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFixedCount.Location = New System.Drawing.Point(20, 74)
        Me.lblFixedCount.Name = "lblFixedCount"
        Me.lblFixedCount.Size = New System.Drawing.Size(68, 16)
        Me.lblFixedCount.TabIndex = 7
        Me.lblFixedCount.Text = "Fixed Count:"
        Me.lblFixedCount.Visible = False
        '
        'txtFixedCount
        '
        Me.txtFixedCount.Location = New System.Drawing.Point(100, 72)
        Me.txtFixedCount.MaxLength = 13
        Me.txtFixedCount.Name = "txtFixedCount"
        Me.txtFixedCount.Size = New System.Drawing.Size(96, 20)
        Me.txtFixedCount.TabIndex = 2
        Me.txtFixedCount.Text = "FixedCount"
        Me.txtFixedCount.Visible = False
        '
        'chkApplyNeg
        '
        Me.chkApplyNeg.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.chkApplyNeg.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkApplyNeg.Location = New System.Drawing.Point(100, 216)
        Me.chkApplyNeg.Name = "chkApplyNeg"
        Me.chkApplyNeg.Size = New System.Drawing.Size(236, 24)
        Me.chkApplyNeg.TabIndex = 9
        Me.chkApplyNeg.Text = "Apply to total as a negative amount."
        '
        'chkUseFixedAmt
        '
        Me.chkUseFixedAmt.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.chkUseFixedAmt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseFixedAmt.Location = New System.Drawing.Point(200, 96)
        Me.chkUseFixedAmt.Name = "chkUseFixedAmt"
        Me.chkUseFixedAmt.Size = New System.Drawing.Size(124, 20)
        Me.chkUseFixedAmt.TabIndex = 4
        Me.chkUseFixedAmt.Text = "Use fixed amount."
        '
        'chkNoEffect
        '
        Me.chkNoEffect.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.chkNoEffect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNoEffect.Location = New System.Drawing.Point(100, 240)
        Me.chkNoEffect.Name = "chkNoEffect"
        Me.chkNoEffect.Size = New System.Drawing.Size(236, 24)
        Me.chkNoEffect.TabIndex = 10
        Me.chkNoEffect.Text = "Item has no affect on invoice totals."
        '
        'frmCoItmMod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(382, 320)
        Me.Controls.Add(Me.chkNoEffect)
        Me.Controls.Add(Me.chkUseFixedAmt)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblCalculation)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmbCalc)
        Me.Controls.Add(Me.chkPrintZero)
        Me.Controls.Add(Me.chkPrintRate)
        Me.Controls.Add(Me.chkEditTitle)
        Me.Controls.Add(Me.chkPrintCount)
        Me.Controls.Add(Me.chkApplyNeg)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.txtFixedCount)
        Me.Controls.Add(Me.lblFixedCount)
        Me.Controls.Add(Me.txtRate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoItmMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modify a Company Item"
        Me.ResumeLayout(False)

    End Sub

End Class
