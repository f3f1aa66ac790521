Partial Class frmDefaultInvSetup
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents LvDef As System.Windows.Forms.ListView
    Friend WithEvents LvHItm As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvHAmt As System.Windows.Forms.ColumnHeader
    Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents btnHeaders As System.Windows.Forms.Button
    Friend WithEvents btnUseMaster As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.LvDef = New System.Windows.Forms.ListView()
        Me.LvHItm = New System.Windows.Forms.ColumnHeader()
        Me.lvHAmt = New System.Windows.Forms.ColumnHeader()
        Me.rptUp = New RenbeTix.Controls.RepeatButton()
        Me.rptDown = New RenbeTix.Controls.RepeatButton()
        Me.btnHeaders = New System.Windows.Forms.Button()
        Me.btnUseMaster = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(40, 316)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add..."
        '
        'btnModify
        '
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(140, 316)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 2
        Me.btnModify.Text = "Modify..."
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(240, 316)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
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
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOptions.Location = New System.Drawing.Point(392, 92)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(96, 24)
        Me.btnOptions.TabIndex = 8
        Me.btnOptions.Text = "Options..."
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
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(392, 204)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'LvDef
        '
        Me.LvDef.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvHItm, Me.lvHAmt})
        Me.LvDef.FullRowSelect = True
        Me.LvDef.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvDef.HideSelection = False
        Me.LvDef.Location = New System.Drawing.Point(20, 20)
        Me.LvDef.MultiSelect = False
        Me.LvDef.Name = "LvDef"
        Me.LvDef.Size = New System.Drawing.Size(316, 292)
        Me.LvDef.TabIndex = 0
        Me.LvDef.View = System.Windows.Forms.View.Details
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
        'rptUp
        '
        Me.rptUp.Location = New System.Drawing.Point(352, 156)
        Me.rptUp.Name = "rptUp"
        Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Vertical
        Me.rptUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUp.TabIndex = 4
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(352, 184)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.vertical2
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 5
        '
        'btnHeaders
        '
        Me.btnHeaders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHeaders.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHeaders.Location = New System.Drawing.Point(392, 124)
        Me.btnHeaders.Name = "btnHeaders"
        Me.btnHeaders.Size = New System.Drawing.Size(96, 24)
        Me.btnHeaders.TabIndex = 9
        Me.btnHeaders.Text = "Headings..."
        '
        'btnUseMaster
        '
        Me.btnUseMaster.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUseMaster.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUseMaster.Location = New System.Drawing.Point(392, 164)
        Me.btnUseMaster.Name = "btnUseMaster"
        Me.btnUseMaster.Size = New System.Drawing.Size(96, 24)
        Me.btnUseMaster.TabIndex = 10
        Me.btnUseMaster.Text = "Use Master Setup"
        '
        'frmDefaultInvSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(506, 360)
        Me.Controls.Add(Me.btnUseMaster)
        Me.Controls.Add(Me.btnHeaders)
        Me.Controls.Add(Me.rptUp)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.LvDef)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnAdd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDefaultInvSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Default Invoice Setup (Global)"
        Me.ResumeLayout(False)

    End Sub

End Class
