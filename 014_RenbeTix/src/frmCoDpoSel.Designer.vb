<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoDpoSel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tbsTax As System.Windows.Forms.TabPage
    Friend WithEvents tbsDed As System.Windows.Forms.TabPage
    Friend WithEvents lstTax As System.Windows.Forms.ListBox
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents chkTax As System.Windows.Forms.CheckBox
    Friend WithEvents rptTaxDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptTaxUP As RenbeTix.Controls.RepeatButton
    Friend WithEvents chkDed As System.Windows.Forms.CheckBox
    Friend WithEvents rptDedUP As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptDedDOWN As RenbeTix.Controls.RepeatButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbs = New System.Windows.Forms.TabControl()
        Me.tbsTax = New System.Windows.Forms.TabPage()
        Me.lstTax = New System.Windows.Forms.ListBox()
        Me.chkTax = New System.Windows.Forms.CheckBox()
        Me.rptTaxUP = New RenbeTix.Controls.RepeatButton()
        Me.rptTaxDown = New RenbeTix.Controls.RepeatButton()
        Me.tbsDed = New System.Windows.Forms.TabPage()
        Me.rptDedUP = New RenbeTix.Controls.RepeatButton()
        Me.rptDedDOWN = New RenbeTix.Controls.RepeatButton()
        Me.chkDed = New System.Windows.Forms.CheckBox()
        Me.lstDed = New System.Windows.Forms.ListBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tbs.SuspendLayout()
        Me.tbsTax.SuspendLayout()
        Me.tbsDed.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tbsTax)
        Me.tbs.Controls.Add(Me.tbsDed)
        Me.tbs.Location = New System.Drawing.Point(20, 20)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(348, 328)
        Me.tbs.TabIndex = 0
        '
        'tbsTax
        '
        Me.tbsTax.BackColor = System.Drawing.SystemColors.Control
        Me.tbsTax.Controls.Add(Me.lstTax)
        Me.tbsTax.Controls.Add(Me.chkTax)
        Me.tbsTax.Controls.Add(Me.rptTaxUP)
        Me.tbsTax.Controls.Add(Me.rptTaxDown)
        Me.tbsTax.Location = New System.Drawing.Point(4, 22)
        Me.tbsTax.Name = "tbsTax"
        Me.tbsTax.Size = New System.Drawing.Size(340, 302)
        Me.tbsTax.TabIndex = 0
        Me.tbsTax.Text = "Tax Deposits"
        '
        'lstTax
        '
        Me.lstTax.Location = New System.Drawing.Point(8, 12)
        Me.lstTax.Name = "lstTax"
        Me.lstTax.Size = New System.Drawing.Size(279, 251)
        Me.lstTax.TabIndex = 0
        '
        'chkTax
        '
        Me.chkTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTax.Location = New System.Drawing.Point(8, 272)
        Me.chkTax.Name = "chkTax"
        Me.chkTax.Size = New System.Drawing.Size(240, 16)
        Me.chkTax.TabIndex = 1
        Me.chkTax.Text = "Sort alphabetically"
        '
        'rptTaxUP
        '
        Me.rptTaxUP.Location = New System.Drawing.Point(300, 112)
        Me.rptTaxUP.Name = "rptTaxUP"
        Me.rptTaxUP.Orientation = RenbeTix.Support.cEnumB.Orientation.UP
        Me.rptTaxUP.Size = New System.Drawing.Size(20, 20)
        Me.rptTaxUP.TabIndex = 2
        Me.rptTaxUP.TabStop = False
        '
        'rptTaxDown
        '
        Me.rptTaxDown.Location = New System.Drawing.Point(300, 140)
        Me.rptTaxDown.Name = "rptTaxDown"
        Me.rptTaxDown.Orientation = RenbeTix.Support.cEnumB.Orientation.DOWN
        Me.rptTaxDown.Size = New System.Drawing.Size(20, 20)
        Me.rptTaxDown.TabIndex = 3
        Me.rptTaxDown.TabStop = False
        '
        'tbsDed
        '
        Me.tbsDed.Controls.Add(Me.rptDedUP)
        Me.tbsDed.Controls.Add(Me.rptDedDOWN)
        Me.tbsDed.Controls.Add(Me.chkDed)
        Me.tbsDed.Controls.Add(Me.lstDed)
        Me.tbsDed.Location = New System.Drawing.Point(4, 22)
        Me.tbsDed.Name = "tbsDed"
        Me.tbsDed.Size = New System.Drawing.Size(340, 302)
        Me.tbsDed.TabIndex = 1
        Me.tbsDed.Text = "Deduction Payments"
        '
        'rptDedUP
        '
        Me.rptDedUP.Location = New System.Drawing.Point(300, 112)
        Me.rptDedUP.Name = "rptDedUP"
        Me.rptDedUP.Orientation = RenbeTix.Support.cEnumB.Orientation.UP
        Me.rptDedUP.Size = New System.Drawing.Size(20, 20)
        Me.rptDedUP.TabIndex = 2
        Me.rptDedUP.TabStop = False
        '
        'rptDedDOWN
        '
        Me.rptDedDOWN.Location = New System.Drawing.Point(300, 140)
        Me.rptDedDOWN.Name = "rptDedDOWN"
        Me.rptDedDOWN.Orientation = RenbeTix.Support.cEnumB.Orientation.DOWN
        Me.rptDedDOWN.Size = New System.Drawing.Size(20, 20)
        Me.rptDedDOWN.TabIndex = 3
        Me.rptDedDOWN.TabStop = False
        '
        'chkDed
        '
        Me.chkDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDed.Location = New System.Drawing.Point(8, 272)
        Me.chkDed.Name = "chkDed"
        Me.chkDed.Size = New System.Drawing.Size(240, 16)
        Me.chkDed.TabIndex = 1
        Me.chkDed.Text = "Sort alphabetically"
        '
        'lstDed
        '
        Me.lstDed.Location = New System.Drawing.Point(8, 12)
        Me.lstDed.Name = "lstDed"
        Me.lstDed.Size = New System.Drawing.Size(279, 251)
        Me.lstDed.TabIndex = 0
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(388, 204)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(388, 160)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete"
        '
        'btnModify
        '
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(388, 128)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 4
        Me.btnModify.Text = "Modify..."
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(388, 96)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Add..."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(388, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(388, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'frmCoDpoSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(502, 368)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tbs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoDpoSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Tax Deposits and Deduction Payments"
        Me.tbs.ResumeLayout(False)
        Me.tbsTax.ResumeLayout(False)
        Me.tbsDed.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
