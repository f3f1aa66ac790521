Partial Class frmExDetailOp_Expand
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

    Friend WithEvents clhItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhDrCr As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvPay As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvMultiJob As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvOneJob As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvAssign As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnRemoveOne As System.Windows.Forms.Button
    Friend WithEvents btnAddOne As System.Windows.Forms.Button
    Friend WithEvents btnRemoveMulti As System.Windows.Forms.Button
    Friend WithEvents btnAddMulti As System.Windows.Forms.Button
    Friend WithEvents btnRemoveAssign As System.Windows.Forms.Button
    Friend WithEvents btnAddAssign As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents BtnHelp As System.Windows.Forms.Button
    Friend WithEvents chkNetPay As System.Windows.Forms.CheckBox
    Friend WithEvents chkLeaveJobBlank As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoAllocation As System.Windows.Forms.CheckBox
    Friend WithEvents btnClearOne As System.Windows.Forms.Button
    Friend WithEvents btnClearMulti As System.Windows.Forms.Button
    Friend WithEvents btnClearAssign As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnRemoveOne = New System.Windows.Forms.Button
        Me.btnAddOne = New System.Windows.Forms.Button
        Me.btnRemoveMulti = New System.Windows.Forms.Button
        Me.btnAddMulti = New System.Windows.Forms.Button
        Me.LvPay = New System.Windows.Forms.ListView
        Me.clhItem = New System.Windows.Forms.ColumnHeader
        Me.clhDrCr = New System.Windows.Forms.ColumnHeader
        Me.LvMultiJob = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.LvOneJob = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.LvAssign = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.btnRemoveAssign = New System.Windows.Forms.Button
        Me.btnAddAssign = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.BtnHelp = New System.Windows.Forms.Button
        Me.chkNetPay = New System.Windows.Forms.CheckBox
        Me.chkLeaveJobBlank = New System.Windows.Forms.CheckBox
        Me.chkNoAllocation = New System.Windows.Forms.CheckBox
        Me.btnClearOne = New System.Windows.Forms.Button
        Me.btnClearMulti = New System.Windows.Forms.Button
        Me.btnClearAssign = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnRemoveOne
        '
        Me.btnRemoveOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemoveOne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnRemoveOne.Location = New System.Drawing.Point(288, 72)
        Me.btnRemoveOne.Name = "btnRemoveOne"
        Me.btnRemoveOne.Size = New System.Drawing.Size(68, 24)
        Me.btnRemoveOne.TabIndex = 3
        Me.btnRemoveOne.Text = "< Remove"
        '
        'btnAddOne
        '
        Me.btnAddOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddOne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnAddOne.Location = New System.Drawing.Point(288, 40)
        Me.btnAddOne.Name = "btnAddOne"
        Me.btnAddOne.Size = New System.Drawing.Size(68, 24)
        Me.btnAddOne.TabIndex = 2
        Me.btnAddOne.Text = "Add >"
        '
        'btnRemoveMulti
        '
        Me.btnRemoveMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemoveMulti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnRemoveMulti.Location = New System.Drawing.Point(288, 224)
        Me.btnRemoveMulti.Name = "btnRemoveMulti"
        Me.btnRemoveMulti.Size = New System.Drawing.Size(68, 24)
        Me.btnRemoveMulti.TabIndex = 8
        Me.btnRemoveMulti.Text = "< Remove"
        '
        'btnAddMulti
        '
        Me.btnAddMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddMulti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnAddMulti.Location = New System.Drawing.Point(288, 192)
        Me.btnAddMulti.Name = "btnAddMulti"
        Me.btnAddMulti.Size = New System.Drawing.Size(68, 24)
        Me.btnAddMulti.TabIndex = 7
        Me.btnAddMulti.Text = "Add >"
        '
        'LvPay
        '
        Me.LvPay.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhItem, Me.clhDrCr})
        Me.LvPay.FullRowSelect = True
        Me.LvPay.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvPay.HideSelection = False
        Me.LvPay.Location = New System.Drawing.Point(20, 20)
        Me.LvPay.MultiSelect = False
        Me.LvPay.Name = "LvPay"
        Me.LvPay.Size = New System.Drawing.Size(252, 412)
        Me.LvPay.TabIndex = 0
        Me.LvPay.View = System.Windows.Forms.View.Details
        '
        'clhItem
        '
        Me.clhItem.Text = "Items"
        Me.clhItem.Width = 208
        '
        'clhDrCr
        '
        Me.clhDrCr.Text = ""
        Me.clhDrCr.Width = 40
        '
        'LvMultiJob
        '
        Me.LvMultiJob.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LvMultiJob.FullRowSelect = True
        Me.LvMultiJob.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvMultiJob.HideSelection = False
        Me.LvMultiJob.Location = New System.Drawing.Point(372, 168)
        Me.LvMultiJob.MultiSelect = False
        Me.LvMultiJob.Name = "LvMultiJob"
        Me.LvMultiJob.Size = New System.Drawing.Size(252, 116)
        Me.LvMultiJob.TabIndex = 10
        Me.LvMultiJob.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "2.  Summarize Based on Multi Jobs"
        Me.ColumnHeader1.Width = 208
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 40
        '
        'LvOneJob
        '
        Me.LvOneJob.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.LvOneJob.FullRowSelect = True
        Me.LvOneJob.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvOneJob.HideSelection = False
        Me.LvOneJob.Location = New System.Drawing.Point(372, 20)
        Me.LvOneJob.MultiSelect = False
        Me.LvOneJob.Name = "LvOneJob"
        Me.LvOneJob.Size = New System.Drawing.Size(252, 116)
        Me.LvOneJob.TabIndex = 5
        Me.LvOneJob.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "1.  Summarize Based on One Job"
        Me.ColumnHeader3.Width = 208
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = ""
        Me.ColumnHeader4.Width = 40
        '
        'LvAssign
        '
        Me.LvAssign.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.LvAssign.FullRowSelect = True
        Me.LvAssign.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvAssign.HideSelection = False
        Me.LvAssign.Location = New System.Drawing.Point(372, 304)
        Me.LvAssign.MultiSelect = False
        Me.LvAssign.Name = "LvAssign"
        Me.LvAssign.Size = New System.Drawing.Size(252, 116)
        Me.LvAssign.TabIndex = 14
        Me.LvAssign.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "3.  Assign Employee Record to One Job"
        Me.ColumnHeader5.Width = 208
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = ""
        Me.ColumnHeader6.Width = 40
        '
        'btnRemoveAssign
        '
        Me.btnRemoveAssign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemoveAssign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnRemoveAssign.Location = New System.Drawing.Point(288, 356)
        Me.btnRemoveAssign.Name = "btnRemoveAssign"
        Me.btnRemoveAssign.Size = New System.Drawing.Size(68, 24)
        Me.btnRemoveAssign.TabIndex = 12
        Me.btnRemoveAssign.Text = "< Remove"
        '
        'btnAddAssign
        '
        Me.btnAddAssign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddAssign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnAddAssign.Location = New System.Drawing.Point(288, 324)
        Me.btnAddAssign.Name = "btnAddAssign"
        Me.btnAddAssign.Size = New System.Drawing.Size(68, 24)
        Me.btnAddAssign.TabIndex = 11
        Me.btnAddAssign.Text = "Add >"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(416, 464)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "Close"
        '
        'BtnHelp
        '
        Me.BtnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnHelp.Location = New System.Drawing.Point(524, 464)
        Me.BtnHelp.Name = "BtnHelp"
        Me.BtnHelp.Size = New System.Drawing.Size(96, 24)
        Me.BtnHelp.TabIndex = 17
        Me.BtnHelp.Text = "Help"
        '
        'chkNetPay
        '
        Me.chkNetPay.Location = New System.Drawing.Point(20, 440)
        Me.chkNetPay.Name = "chkNetPay"
        Me.chkNetPay.Size = New System.Drawing.Size(248, 16)
        Me.chkNetPay.TabIndex = 1
        Me.chkNetPay.Text = "Breakdown net pay by employee jobs"
        '
        'chkLeaveJobBlank
        '
        Me.chkLeaveJobBlank.Location = New System.Drawing.Point(372, 136)
        Me.chkLeaveJobBlank.Name = "chkLeaveJobBlank"
        Me.chkLeaveJobBlank.Size = New System.Drawing.Size(208, 16)
        Me.chkLeaveJobBlank.TabIndex = 6
        Me.chkLeaveJobBlank.Text = "Leave jobs blank for items in this list."
        '
        'chkNoAllocation
        '
        Me.chkNoAllocation.Location = New System.Drawing.Point(372, 420)
        Me.chkNoAllocation.Name = "chkNoAllocation"
        Me.chkNoAllocation.Size = New System.Drawing.Size(264, 16)
        Me.chkNoAllocation.TabIndex = 15
        Me.chkNoAllocation.Text = "Do not allocate taxes and deductions in this list. "
        '
        'btnClearOne
        '
        Me.btnClearOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClearOne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnClearOne.Location = New System.Drawing.Point(288, 104)
        Me.btnClearOne.Name = "btnClearOne"
        Me.btnClearOne.Size = New System.Drawing.Size(68, 24)
        Me.btnClearOne.TabIndex = 4
        Me.btnClearOne.Text = "<< Clear"
        '
        'btnClearMulti
        '
        Me.btnClearMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClearMulti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnClearMulti.Location = New System.Drawing.Point(288, 256)
        Me.btnClearMulti.Name = "btnClearMulti"
        Me.btnClearMulti.Size = New System.Drawing.Size(68, 24)
        Me.btnClearMulti.TabIndex = 9
        Me.btnClearMulti.Text = "<< Clear"
        '
        'btnClearAssign
        '
        Me.btnClearAssign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClearAssign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnClearAssign.Location = New System.Drawing.Point(288, 388)
        Me.btnClearAssign.Name = "btnClearAssign"
        Me.btnClearAssign.Size = New System.Drawing.Size(68, 24)
        Me.btnClearAssign.TabIndex = 13
        Me.btnClearAssign.Text = "<< Clear"
        '
        'frmExDetailOp_Expand
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(646, 504)
        Me.Controls.Add(Me.btnClearAssign)
        Me.Controls.Add(Me.btnClearMulti)
        Me.Controls.Add(Me.btnClearOne)
        Me.Controls.Add(Me.chkNoAllocation)
        Me.Controls.Add(Me.chkLeaveJobBlank)
        Me.Controls.Add(Me.chkNetPay)
        Me.Controls.Add(Me.btnRemoveAssign)
        Me.Controls.Add(Me.btnAddAssign)
        Me.Controls.Add(Me.LvAssign)
        Me.Controls.Add(Me.BtnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.LvOneJob)
        Me.Controls.Add(Me.LvMultiJob)
        Me.Controls.Add(Me.LvPay)
        Me.Controls.Add(Me.btnRemoveMulti)
        Me.Controls.Add(Me.btnAddMulti)
        Me.Controls.Add(Me.btnRemoveOne)
        Me.Controls.Add(Me.btnAddOne)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExDetailOp_Expand"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Detail  Options"
        Me.ResumeLayout(False)

    End Sub

End Class
