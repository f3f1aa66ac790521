<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpPD_Register_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAccounts As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents tre As System.Windows.Forms.TreeView
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncludeCleared As System.Windows.Forms.CheckBox
    Friend WithEvents rdoSortCheckNumber As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSortDate As System.Windows.Forms.RadioButton
    Friend WithEvents grpSort As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSortPayee As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSortType As System.Windows.Forms.RadioButton
    Friend WithEvents chkShowDialog As System.Windows.Forms.CheckBox
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents chkIncludeDDAccount As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lst = New System.Windows.Forms.CheckedListBox
        Me.lblAccounts = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.tre = New System.Windows.Forms.TreeView
        Me.lblData = New System.Windows.Forms.Label
        Me.grp = New System.Windows.Forms.GroupBox
        Me.pnl = New System.Windows.Forms.Panel
        Me.grpSort = New System.Windows.Forms.GroupBox
        Me.rdoSortType = New System.Windows.Forms.RadioButton
        Me.rdoSortPayee = New System.Windows.Forms.RadioButton
        Me.rdoSortDate = New System.Windows.Forms.RadioButton
        Me.rdoSortCheckNumber = New System.Windows.Forms.RadioButton
        Me.chkIncludeCleared = New System.Windows.Forms.CheckBox
        Me.chkShowDialog = New System.Windows.Forms.CheckBox
        Me.chkIncludeDDAccount = New System.Windows.Forms.CheckBox
        Me.grp.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.grpSort.SuspendLayout()
        Me.SuspendLayout()
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(24, 36)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(276, 124)
        Me.lst.TabIndex = 1
        '
        'lblAccounts
        '
        Me.lblAccounts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccounts.Location = New System.Drawing.Point(28, 20)
        Me.lblAccounts.Name = "lblAccounts"
        Me.lblAccounts.Size = New System.Drawing.Size(272, 16)
        Me.lblAccounts.TabIndex = 0
        Me.lblAccounts.Text = "Accounts to Include in the Report:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(348, 400)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(452, 400)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(556, 400)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'tre
        '
        Me.tre.CheckBoxes = True
        Me.tre.ImageIndex = -1
        Me.tre.Location = New System.Drawing.Point(320, 36)
        Me.tre.Name = "tre"
        Me.tre.SelectedImageIndex = -1
        Me.tre.Size = New System.Drawing.Size(332, 344)
        Me.tre.TabIndex = 4
        '
        'lblData
        '
        Me.lblData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblData.Location = New System.Drawing.Point(324, 20)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(272, 16)
        Me.lblData.TabIndex = 3
        Me.lblData.Text = "Data to Include in the Report:"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chkIncludeDDAccount)
        Me.grp.Controls.Add(Me.pnl)
        Me.grp.Controls.Add(Me.chkIncludeCleared)
        Me.grp.Controls.Add(Me.chkShowDialog)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(24, 176)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(276, 248)
        Me.grp.TabIndex = 2
        Me.grp.TabStop = False
        Me.grp.Text = "Options"
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.grpSort)
        Me.pnl.Location = New System.Drawing.Point(8, 88)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(256, 128)
        Me.pnl.TabIndex = 3
        '
        'grpSort
        '
        Me.grpSort.Controls.Add(Me.rdoSortType)
        Me.grpSort.Controls.Add(Me.rdoSortPayee)
        Me.grpSort.Controls.Add(Me.rdoSortDate)
        Me.grpSort.Controls.Add(Me.rdoSortCheckNumber)
        Me.grpSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSort.Location = New System.Drawing.Point(8, 8)
        Me.grpSort.Name = "grpSort"
        Me.grpSort.Size = New System.Drawing.Size(244, 112)
        Me.grpSort.TabIndex = 0
        Me.grpSort.TabStop = False
        Me.grpSort.Text = "Sort Option"
        '
        'rdoSortType
        '
        Me.rdoSortType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortType.Location = New System.Drawing.Point(20, 84)
        Me.rdoSortType.Name = "rdoSortType"
        Me.rdoSortType.Size = New System.Drawing.Size(180, 16)
        Me.rdoSortType.TabIndex = 3
        Me.rdoSortType.Text = "Sort by payment type."
        '
        'rdoSortPayee
        '
        Me.rdoSortPayee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortPayee.Location = New System.Drawing.Point(20, 64)
        Me.rdoSortPayee.Name = "rdoSortPayee"
        Me.rdoSortPayee.Size = New System.Drawing.Size(180, 16)
        Me.rdoSortPayee.TabIndex = 2
        Me.rdoSortPayee.Text = "Sort by payee."
        '
        'rdoSortDate
        '
        Me.rdoSortDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortDate.Location = New System.Drawing.Point(20, 44)
        Me.rdoSortDate.Name = "rdoSortDate"
        Me.rdoSortDate.Size = New System.Drawing.Size(180, 16)
        Me.rdoSortDate.TabIndex = 1
        Me.rdoSortDate.Text = "Sort by date."
        '
        'rdoSortCheckNumber
        '
        Me.rdoSortCheckNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortCheckNumber.Location = New System.Drawing.Point(20, 24)
        Me.rdoSortCheckNumber.Name = "rdoSortCheckNumber"
        Me.rdoSortCheckNumber.Size = New System.Drawing.Size(180, 16)
        Me.rdoSortCheckNumber.TabIndex = 0
        Me.rdoSortCheckNumber.Text = "Sort by check number."
        '
        'chkIncludeCleared
        '
        Me.chkIncludeCleared.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeCleared.Location = New System.Drawing.Point(16, 24)
        Me.chkIncludeCleared.Name = "chkIncludeCleared"
        Me.chkIncludeCleared.Size = New System.Drawing.Size(236, 16)
        Me.chkIncludeCleared.TabIndex = 0
        Me.chkIncludeCleared.Text = "Include the cleared status in the report."
        '
        'chkShowDialog
        '
        Me.chkShowDialog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowDialog.Location = New System.Drawing.Point(16, 64)
        Me.chkShowDialog.Name = "chkShowDialog"
        Me.chkShowDialog.Size = New System.Drawing.Size(236, 16)
        Me.chkShowDialog.TabIndex = 2
        Me.chkShowDialog.Text = "Always show the reconciliation dialog."
        '
        'chkIncludeDDAccount
        '
        Me.chkIncludeDDAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeDDAccount.Location = New System.Drawing.Point(16, 44)
        Me.chkIncludeDDAccount.Name = "chkIncludeDDAccount"
        Me.chkIncludeDDAccount.Size = New System.Drawing.Size(236, 16)
        Me.chkIncludeDDAccount.TabIndex = 1
        Me.chkIncludeDDAccount.Text = "Include direct deposit account numbers."
        '
        'frmRpPD_Register_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(674, 440)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.tre)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblAccounts)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpPD_Register_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Check Register Report Setup"
        Me.grp.ResumeLayout(False)
        Me.pnl.ResumeLayout(False)
        Me.grpSort.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
