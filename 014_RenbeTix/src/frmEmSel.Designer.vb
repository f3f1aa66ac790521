Partial Class frmEmSel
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

    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents cbo As System.Windows.Forms.ComboBox
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents btnInactive As System.Windows.Forms.Button
    Friend WithEvents btnArchive As System.Windows.Forms.Button
    Friend WithEvents btnLabels As System.Windows.Forms.Button
    Friend WithEvents btnWorksheets As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents btnRemote As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lst = New System.Windows.Forms.ListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnModify = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.cbo = New System.Windows.Forms.ComboBox
        Me.lblSort = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.rptUp = New RenbeTix.Controls.RepeatButton
        Me.btnFind = New System.Windows.Forms.Button
        Me.chk = New System.Windows.Forms.CheckBox
        Me.grp = New System.Windows.Forms.GroupBox
        Me.btnDefault = New System.Windows.Forms.Button
        Me.btnWorksheets = New System.Windows.Forms.Button
        Me.btnLabels = New System.Windows.Forms.Button
        Me.btnArchive = New System.Windows.Forms.Button
        Me.btnInactive = New System.Windows.Forms.Button
        Me.lblCount = New System.Windows.Forms.Label
        Me.btnRemote = New System.Windows.Forms.Button
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(20, 19)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(252, 368)
        Me.lst.TabIndex = 1
        Me.lst.Visible = False
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(332, 19)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(332, 51)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnAdd
        '
        Me.btnAdd.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(332, 95)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "Add..."
        '
        'btnModify
        '
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(332, 159)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 9
        Me.btnModify.Text = "Modify..."
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(332, 191)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "Delete"
        '
        'cbo
        '
        Me.cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo.Location = New System.Drawing.Point(92, 392)
        Me.cbo.MaxDropDownItems = 20
        Me.cbo.Name = "cbo"
        Me.cbo.Size = New System.Drawing.Size(180, 21)
        Me.cbo.TabIndex = 3
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(20, 395)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(64, 16)
        Me.lblSort.TabIndex = 2
        Me.lblSort.Text = "Sort by:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(332, 390)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(288, 212)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Vertical
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 17
        Me.rptDown.TabStop = False
        '
        'rptUp
        '
        Me.rptUp.Location = New System.Drawing.Point(288, 180)
        Me.rptUp.Name = "rptUp"
        Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Horizontal
        Me.rptUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUp.TabIndex = 16
        Me.rptUp.TabStop = False
        '
        'btnFind
        '
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFind.Location = New System.Drawing.Point(332, 127)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(96, 24)
        Me.btnFind.TabIndex = 8
        Me.btnFind.Text = "Find..."
        '
        'chk
        '
        Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk.Location = New System.Drawing.Point(92, 419)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(176, 16)
        Me.chk.TabIndex = 4
        Me.chk.Text = "Add new employees at the top"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.btnDefault)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(520, 68)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(408, 84)
        Me.grp.TabIndex = 11
        Me.grp.TabStop = False
        Me.grp.Text = "Other Employee Functions"
        '
        'btnDefault
        '
        Me.btnDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDefault.Location = New System.Drawing.Point(272, 20)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(128, 24)
        Me.btnDefault.TabIndex = 4
        Me.btnDefault.Text = "Find Default Employee..."
        '
        'btnWorksheets
        '
        Me.btnWorksheets.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWorksheets.Location = New System.Drawing.Point(332, 346)
        Me.btnWorksheets.Name = "btnWorksheets"
        Me.btnWorksheets.Size = New System.Drawing.Size(96, 24)
        Me.btnWorksheets.TabIndex = 14
        Me.btnWorksheets.Text = "Worksheets..."
        '
        'btnLabels
        '
        Me.btnLabels.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLabels.Location = New System.Drawing.Point(332, 314)
        Me.btnLabels.Name = "btnLabels"
        Me.btnLabels.Size = New System.Drawing.Size(96, 24)
        Me.btnLabels.TabIndex = 13
        Me.btnLabels.Text = "Labels..."
        '
        'btnArchive
        '
        Me.btnArchive.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnArchive.Location = New System.Drawing.Point(332, 270)
        Me.btnArchive.Name = "btnArchive"
        Me.btnArchive.Size = New System.Drawing.Size(96, 24)
        Me.btnArchive.TabIndex = 12
        Me.btnArchive.Text = "Archive List..."
        '
        'btnInactive
        '
        Me.btnInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInactive.Location = New System.Drawing.Point(332, 238)
        Me.btnInactive.Name = "btnInactive"
        Me.btnInactive.Size = New System.Drawing.Size(96, 24)
        Me.btnInactive.TabIndex = 11
        Me.btnInactive.Text = "Inactive List..."
        '
        'lblCount
        '
        Me.lblCount.Location = New System.Drawing.Point(224, 4)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(48, 12)
        Me.lblCount.TabIndex = 0
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnRemote
        '
        Me.btnRemote.CausesValidation = False
        Me.btnRemote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemote.Location = New System.Drawing.Point(332, 420)
        Me.btnRemote.Name = "btnRemote"
        Me.btnRemote.Size = New System.Drawing.Size(96, 24)
        Me.btnRemote.TabIndex = 18
        Me.btnRemote.Text = "Remote..."
        Me.btnRemote.Visible = False
        '
        'frmEmSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(450, 448)
        Me.Controls.Add(Me.btnRemote)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.chk)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.rptUp)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.cbo)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.btnInactive)
        Me.Controls.Add(Me.btnArchive)
        Me.Controls.Add(Me.btnLabels)
        Me.Controls.Add(Me.btnWorksheets)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Active Employees"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
