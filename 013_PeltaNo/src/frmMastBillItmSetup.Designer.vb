Option Strict On
Option Explicit On 

Partial Class frmMastBillItmSetup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents LvMst As System.Windows.Forms.ListView
    Friend WithEvents LvHItm As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lvHAmt As System.Windows.Forms.ColumnHeader
    Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents chkAlpha As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnModify = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.LvMst = New System.Windows.Forms.ListView
        Me.LvHItm = New System.Windows.Forms.ColumnHeader
        Me.lvHAmt = New System.Windows.Forms.ColumnHeader
        Me.btnCancel = New System.Windows.Forms.Button
        Me.rptUp = New RenbeTix.Controls.RepeatButton
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.chkAlpha = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(392, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(392, 84)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "Add..."
        '
        'btnModify
        '
        Me.btnModify.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(392, 116)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 5
        Me.btnModify.Text = "Modify..."
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(392, 148)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "Delete"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(392, 180)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'LvMst
        '
        Me.LvMst.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvHItm, Me.lvHAmt})
        Me.LvMst.FullRowSelect = True
        Me.LvMst.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvMst.HideSelection = False
        Me.LvMst.Location = New System.Drawing.Point(20, 20)
        Me.LvMst.MultiSelect = False
        Me.LvMst.Name = "LvMst"
        Me.LvMst.Size = New System.Drawing.Size(316, 292)
        Me.LvMst.TabIndex = 0
        Me.LvMst.View = System.Windows.Forms.View.Details
        '
        'LvHItm
        '
        Me.LvHItm.Text = "Item"
        Me.LvHItm.Width = 220
        '
        'lvHAmt
        '
        Me.lvHAmt.Text = "Rate/Amount"
        Me.lvHAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvHAmt.Width = 90
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(392, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'rptUp
        '
        Me.rptUp.Location = New System.Drawing.Point(352, 142)
        Me.rptUp.Name = "rptUp"
        Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Up
        Me.rptUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUp.TabIndex = 9
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(352, 170)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Down
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 10
        '
        'chkAlpha
        '
        Me.chkAlpha.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAlpha.Location = New System.Drawing.Point(20, 316)
        Me.chkAlpha.Name = "chkAlpha"
        Me.chkAlpha.Size = New System.Drawing.Size(216, 16)
        Me.chkAlpha.TabIndex = 11
        Me.chkAlpha.Text = "Sort Alphabetically"
        '
        'frmMastBillItmSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(506, 352)
        Me.Controls.Add(Me.chkAlpha)
        Me.Controls.Add(Me.rptUp)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.LvMst)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMastBillItmSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Master Billing Items Setup (Global)"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
