Option Strict Off
Option Explicit On 

Partial Class frmCoInvSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btnUseDef = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.LvCo = New System.Windows.Forms.ListView()
        Me.LvHItm = New System.Windows.Forms.ColumnHeader()
        Me.lvHAmt = New System.Windows.Forms.ColumnHeader()
        Me.rptDown = New RenbeTix.Controls.RepeatButton()
        Me.rptUp = New RenbeTix.Controls.RepeatButton()
        Me.btnUseMaster = New System.Windows.Forms.Button()
        Me.btnMaster = New System.Windows.Forms.Button()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(392, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(392, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOptions.Location = New System.Drawing.Point(392, 96)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(96, 24)
        Me.btnOptions.TabIndex = 8
        Me.btnOptions.Text = "Options..."
        '
        'btnUseDef
        '
        Me.btnUseDef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUseDef.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUseDef.Location = New System.Drawing.Point(392, 136)
        Me.btnUseDef.Name = "btnUseDef"
        Me.btnUseDef.Size = New System.Drawing.Size(96, 24)
        Me.btnUseDef.TabIndex = 9
        Me.btnUseDef.Text = "Use Default List"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(392, 208)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(40, 316)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add..."
        '
        'btnModify
        '
        Me.btnModify.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(140, 316)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 2
        Me.btnModify.Text = "Modify..."
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(240, 316)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
        '
        'LvCo
        '
        Me.LvCo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvHItm, Me.lvHAmt})
        Me.LvCo.FullRowSelect = True
        Me.LvCo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvCo.HideSelection = False
        Me.LvCo.Location = New System.Drawing.Point(20, 20)
        Me.LvCo.MultiSelect = False
        Me.LvCo.Name = "LvCo"
        Me.LvCo.Size = New System.Drawing.Size(316, 292)
        Me.LvCo.TabIndex = 0
        Me.LvCo.View = System.Windows.Forms.View.Details
        '
        'LvHItm
        '
        Me.LvHItm.Text = "Item"
        Me.LvHItm.Width = 223
        '
        'lvHAmt
        '
        Me.lvHAmt.Text = "Rate/Amount"
        Me.lvHAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvHAmt.Width = 89
        '
        'rptDown
        '
        Me.rptDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rptDown.Location = New System.Drawing.Point(352, 180)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Down
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 5
        '
        'rptUp
        '
        Me.rptUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rptUp.Location = New System.Drawing.Point(352, 152)
        Me.rptUp.Name = "rptUp"
        Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Up
        Me.rptUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUp.TabIndex = 4
        '
        'btnUseMaster
        '
        Me.btnUseMaster.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUseMaster.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUseMaster.Location = New System.Drawing.Point(392, 168)
        Me.btnUseMaster.Name = "btnUseMaster"
        Me.btnUseMaster.Size = New System.Drawing.Size(96, 24)
        Me.btnUseMaster.TabIndex = 11
        Me.btnUseMaster.Text = "Use Master Setup"
        '
        'btnMaster
        '
        Me.btnMaster.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaster.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMaster.Location = New System.Drawing.Point(392, 248)
        Me.btnMaster.Name = "btnMaster"
        Me.btnMaster.Size = New System.Drawing.Size(96, 24)
        Me.btnMaster.TabIndex = 12
        Me.btnMaster.Text = "Master Items..."
        '
        'btnDefault
        '
        Me.btnDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDefault.Location = New System.Drawing.Point(392, 280)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(96, 24)
        Me.btnDefault.TabIndex = 13
        Me.btnDefault.Text = "Default Setup..."
        '
        'frmCoInvSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(506, 360)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnMaster)
        Me.Controls.Add(Me.btnUseMaster)
        Me.Controls.Add(Me.rptUp)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.LvCo)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnUseDef)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCoInvSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Company Invoice Setup"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnUseDef As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents LvHItm As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvHAmt As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvCo As System.Windows.Forms.ListView
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents btnUseMaster As System.Windows.Forms.Button
    Friend WithEvents btnMaster As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
End Class
