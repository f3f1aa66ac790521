<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRcSel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnInactive As System.Windows.Forms.Button
    Friend WithEvents btnArchive As System.Windows.Forms.Button
    Friend WithEvents btnLabels As System.Windows.Forms.Button
    Friend WithEvents btnWorksheets As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents cbo As System.Windows.Forms.ComboBox
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents cboFormType As System.Windows.Forms.ComboBox
    Friend WithEvents grp As System.Windows.Forms.GroupBox


#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnFind = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnModify = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnInactive = New System.Windows.Forms.Button
        Me.btnArchive = New System.Windows.Forms.Button
        Me.btnLabels = New System.Windows.Forms.Button
        Me.btnWorksheets = New System.Windows.Forms.Button
        Me.lblCount = New System.Windows.Forms.Label
        Me.chk = New System.Windows.Forms.CheckBox
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.rptUp = New RenbeTix.Controls.RepeatButton
        Me.lblSort = New System.Windows.Forms.Label
        Me.cbo = New System.Windows.Forms.ComboBox
        Me.lst = New System.Windows.Forms.ListBox
        Me.cboFormType = New System.Windows.Forms.ComboBox
        Me.grp = New System.Windows.Forms.GroupBox
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFind
        '
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFind.Location = New System.Drawing.Point(376, 128)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(96, 24)
        Me.btnFind.TabIndex = 18
        Me.btnFind.Text = "Find..."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(376, 388)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 21
        Me.btnHelp.Text = "Help"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(376, 192)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 20
        Me.btnDelete.Text = "Delete"
        '
        'btnModify
        '
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(376, 160)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 19
        Me.btnModify.Text = "Modify..."
        '
        'btnAdd
        '
        Me.btnAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(66, 12)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 17
        Me.btnAdd.Text = "Add..."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(376, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(376, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 15
        Me.btnOK.Text = "OK"
        '
        'btnInactive
        '
        Me.btnInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInactive.Location = New System.Drawing.Point(376, 236)
        Me.btnInactive.Name = "btnInactive"
        Me.btnInactive.Size = New System.Drawing.Size(96, 24)
        Me.btnInactive.TabIndex = 11
        Me.btnInactive.Text = "Inactive List..."
        '
        'btnArchive
        '
        Me.btnArchive.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnArchive.Location = New System.Drawing.Point(376, 268)
        Me.btnArchive.Name = "btnArchive"
        Me.btnArchive.Size = New System.Drawing.Size(96, 24)
        Me.btnArchive.TabIndex = 12
        Me.btnArchive.Text = "Archive List..."
        '
        'btnLabels
        '
        Me.btnLabels.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLabels.Location = New System.Drawing.Point(376, 312)
        Me.btnLabels.Name = "btnLabels"
        Me.btnLabels.Size = New System.Drawing.Size(96, 24)
        Me.btnLabels.TabIndex = 13
        Me.btnLabels.Text = "Labels..."
        '
        'btnWorksheets
        '
        Me.btnWorksheets.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWorksheets.Location = New System.Drawing.Point(376, 344)
        Me.btnWorksheets.Name = "btnWorksheets"
        Me.btnWorksheets.Size = New System.Drawing.Size(96, 24)
        Me.btnWorksheets.TabIndex = 14
        Me.btnWorksheets.Text = "Worksheets..."
        '
        'lblCount
        '
        Me.lblCount.Location = New System.Drawing.Point(252, 8)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(48, 12)
        Me.lblCount.TabIndex = 28
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk
        '
        Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk.Location = New System.Drawing.Point(120, 424)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(176, 16)
        Me.chk.TabIndex = 25
        Me.chk.Text = "Add new recipients at the top"
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(316, 216)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Vertical
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 27
        Me.rptDown.TabStop = False
        '
        'rptUp
        '
        Me.rptUp.Location = New System.Drawing.Point(316, 184)
        Me.rptUp.Name = "rptUp"
        Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Horizontal
        Me.rptUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUp.TabIndex = 26
        Me.rptUp.TabStop = False
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(24, 400)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(64, 16)
        Me.lblSort.TabIndex = 23
        Me.lblSort.Text = "Sort by:"
        '
        'cbo
        '
        Me.cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo.Location = New System.Drawing.Point(120, 396)
        Me.cbo.MaxDropDownItems = 20
        Me.cbo.Name = "cbo"
        Me.cbo.Size = New System.Drawing.Size(180, 21)
        Me.cbo.TabIndex = 24
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(20, 24)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(280, 368)
        Me.lst.TabIndex = 22
        '
        'cboFormType
        '
        Me.cboFormType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormType.Location = New System.Drawing.Point(6, 13)
        Me.cboFormType.Name = "cboFormType"
        Me.cboFormType.Size = New System.Drawing.Size(56, 21)
        Me.cboFormType.TabIndex = 29
        '
        'grp
        '
        Me.grp.Controls.Add(Me.cboFormType)
        Me.grp.Controls.Add(Me.btnAdd)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(310, 84)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(168, 40)
        Me.grp.TabIndex = 30
        Me.grp.TabStop = False
        '
        'frmRcSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(498, 460)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.chk)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.rptUp)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.cbo)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnInactive)
        Me.Controls.Add(Me.btnArchive)
        Me.Controls.Add(Me.btnLabels)
        Me.Controls.Add(Me.btnWorksheets)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRcSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Active Form 1099 Recipients"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
