Partial Class frmCkSel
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

  Friend WithEvents dtpFrom As RenbeTix.Controls.DatePicker
  Friend WithEvents dtpTo As RenbeTix.Controls.DatePicker
  Friend WithEvents lblDateTo As System.Windows.Forms.Label
  Friend WithEvents lsv As System.Windows.Forms.ListView
  Friend WithEvents colCheckNum As System.Windows.Forms.ColumnHeader
  Friend WithEvents colType As System.Windows.Forms.ColumnHeader
  Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
  Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
  Friend WithEvents lblIncludeDates As System.Windows.Forms.Label
  Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
  Friend WithEvents lblIncludeAccount As System.Windows.Forms.Label
  Friend WithEvents cboCkAct As System.Windows.Forms.ComboBox
  Friend WithEvents txtSelected As System.Windows.Forms.TextBox
  Friend WithEvents btnDD As System.Windows.Forms.Button
  Friend WithEvents btnCkAct As System.Windows.Forms.Button
  Friend WithEvents grpDD As System.Windows.Forms.GroupBox
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents lblNumber As System.Windows.Forms.Label
  Friend WithEvents txtNumber As System.Windows.Forms.TextBox
  Friend WithEvents btnCheckDisplay As System.Windows.Forms.Button
  Friend WithEvents btnCheckPrint As System.Windows.Forms.Button
  Friend WithEvents btnCheckOption As System.Windows.Forms.Button
  Friend WithEvents btnSummaryOption As System.Windows.Forms.Button
  Friend WithEvents grpCheck As System.Windows.Forms.GroupBox
  Friend WithEvents btnSummaryDisplay As System.Windows.Forms.Button
  Friend WithEvents btnSummaryPrint As System.Windows.Forms.Button
  Friend WithEvents lblShow As System.Windows.Forms.Label
  Friend WithEvents cboShow As System.Windows.Forms.ComboBox
  Friend WithEvents cboSort As System.Windows.Forms.ComboBox
  Friend WithEvents col_Type As System.Windows.Forms.ColumnHeader
  Friend WithEvents col_IdEm As System.Windows.Forms.ColumnHeader
  Friend WithEvents btnSummaryEmail As System.Windows.Forms.Button
  Friend WithEvents col_Id As System.Windows.Forms.ColumnHeader
  Friend WithEvents col_IsPrintable As System.Windows.Forms.ColumnHeader
  Friend WithEvents col_HasPermission As System.Windows.Forms.ColumnHeader
  Friend WithEvents col_Select As System.Windows.Forms.ColumnHeader
  Friend WithEvents chkLockSort As System.Windows.Forms.CheckBox
  Friend WithEvents chkLockShow As System.Windows.Forms.CheckBox
  Friend WithEvents txtCount As System.Windows.Forms.TextBox
  Friend WithEvents lblSort As System.Windows.Forms.Label
  Friend WithEvents lblSelected As System.Windows.Forms.Label
  Friend WithEvents colPayee As System.Windows.Forms.ColumnHeader
  Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents lblCount As System.Windows.Forms.Label

  '
  '       NOTE: The following procedure is required by the Windows Form Designer
  '       It can be modified using the Windows Form Designer.  
  '       Do not modify it using the code editor.
  '
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    dtpFrom = New RenbeTix.Controls.DatePicker
    dtpTo = New RenbeTix.Controls.DatePicker
    lblDateTo = New System.Windows.Forms.Label
    lblIncludeDates = New System.Windows.Forms.Label
    lsv = New System.Windows.Forms.ListView
    col_Id = New System.Windows.Forms.ColumnHeader
    col_Select = New System.Windows.Forms.ColumnHeader
    col_Type = New System.Windows.Forms.ColumnHeader
    col_IdEm = New System.Windows.Forms.ColumnHeader
    col_IsPrintable = New System.Windows.Forms.ColumnHeader
    col_HasPermission = New System.Windows.Forms.ColumnHeader
    colCheckNum = New System.Windows.Forms.ColumnHeader
    colDate = New System.Windows.Forms.ColumnHeader
    colType = New System.Windows.Forms.ColumnHeader
    colPayee = New System.Windows.Forms.ColumnHeader
    colAmount = New System.Windows.Forms.ColumnHeader
    lnkSelect = New System.Windows.Forms.LinkLabel
    btnCheckDisplay = New System.Windows.Forms.Button
    btnCheckPrint = New System.Windows.Forms.Button
    lblIncludeAccount = New System.Windows.Forms.Label
    cboCkAct = New System.Windows.Forms.ComboBox
    btnDD = New System.Windows.Forms.Button
    btnCkAct = New System.Windows.Forms.Button
    btnCheckOption = New System.Windows.Forms.Button
    btnSummaryOption = New System.Windows.Forms.Button
    grpCheck = New System.Windows.Forms.GroupBox
    grpSummary = New System.Windows.Forms.GroupBox
    btnSummaryEmail = New System.Windows.Forms.Button
    btnSummaryDisplay = New System.Windows.Forms.Button
    btnSummaryPrint = New System.Windows.Forms.Button
    lblNumber = New System.Windows.Forms.Label
    txtNumber = New System.Windows.Forms.TextBox
    btnClose = New System.Windows.Forms.Button
    grpDD = New System.Windows.Forms.GroupBox
    btnHelp = New System.Windows.Forms.Button
    lblShow = New System.Windows.Forms.Label
    cboShow = New System.Windows.Forms.ComboBox
    lblSort = New System.Windows.Forms.Label
    cboSort = New System.Windows.Forms.ComboBox
    chkLockSort = New System.Windows.Forms.CheckBox
    chkLockShow = New System.Windows.Forms.CheckBox
    txtCount = New System.Windows.Forms.TextBox
    txtSelected = New System.Windows.Forms.TextBox
    lblCount = New System.Windows.Forms.Label
    lblSelected = New System.Windows.Forms.Label
    grpCheck.SuspendLayout()
    grpSummary.SuspendLayout()
    grpDD.SuspendLayout()
    Me.SuspendLayout()
    '
    'dtpFrom
    '
    Me.dtpFrom.Location = New System.Drawing.Point(152, 44)
    Me.dtpFrom.Name = "dtpFrom"
    Me.dtpFrom.Size = New System.Drawing.Size(104, 20)
    Me.dtpFrom.TabIndex = 4
    Me.dtpFrom.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
    '
    'dtpTo
    '
    Me.dtpTo.Location = New System.Drawing.Point(324, 44)
    Me.dtpTo.Name = "dtpTo"
    Me.dtpTo.Size = New System.Drawing.Size(104, 20)
    Me.dtpTo.TabIndex = 6
    Me.dtpTo.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
    '
    'lblDateTo
    '
    Me.lblDateTo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblDateTo.Location = New System.Drawing.Point(288, 48)
    Me.lblDateTo.Name = "lblDateTo"
    Me.lblDateTo.Size = New System.Drawing.Size(32, 16)
    Me.lblDateTo.TabIndex = 5
    Me.lblDateTo.Text = "To:"
    '
    'lblIncludeDates
    '
    Me.lblIncludeDates.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblIncludeDates.Location = New System.Drawing.Point(20, 48)
    Me.lblIncludeDates.Name = "lblIncludeDates"
    Me.lblIncludeDates.Size = New System.Drawing.Size(128, 16)
    Me.lblIncludeDates.TabIndex = 3
    Me.lblIncludeDates.Text = "Include Items Dated from:"
    '
    'lsv
    '
    Me.lsv.AutoArrange = False
    Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col_Id, Me.col_Select, Me.col_Type, Me.col_IdEm, Me.col_IsPrintable, Me.col_HasPermission, Me.colCheckNum, Me.colDate, Me.colType, Me.colPayee, Me.colAmount})
    Me.lsv.FullRowSelect = True
    Me.lsv.HideSelection = False
    Me.lsv.LabelWrap = False
    Me.lsv.Location = New System.Drawing.Point(20, 80)
    Me.lsv.Name = "lsv"
    Me.lsv.Size = New System.Drawing.Size(524, 332)
    Me.lsv.TabIndex = 9
    Me.lsv.View = System.Windows.Forms.View.Details
    '
    'col_Id
    '
    Me.col_Id.Text = ""
    Me.col_Id.Width = 0
    '
    'col_Select
    '
    Me.col_Select.Text = ""
    Me.col_Select.Width = 0
    '
    'col_Type
    '
    Me.col_Type.Text = ""
    Me.col_Type.Width = 0
    '
    'col_IdEm
    '
    Me.col_IdEm.Text = ""
    Me.col_IdEm.Width = 0
    '
    'col_IsPrintable
    '
    Me.col_IsPrintable.Width = 0
    '
    'col_HasPermission
    '
    Me.col_HasPermission.Width = 0
    '
    'colCheckNum
    '
    Me.colCheckNum.Text = "Check No."
    Me.colCheckNum.Width = 80
    '
    'colDate
    '
    Me.colDate.Text = "Date"
    Me.colDate.Width = 75
    '
    'colType
    '
    Me.colType.Text = "Type"
    Me.colType.Width = 65
    '
    'colPayee
    '
    Me.colPayee.Text = "Payee"
    Me.colPayee.Width = 200
    '
    'colAmount
    '
    Me.colAmount.Text = "Amount"
    Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.colAmount.Width = 80
    '
    'lnkSelect
    '
    Me.lnkSelect.Location = New System.Drawing.Point(508, 424)
    Me.lnkSelect.Name = "lnkSelect"
    Me.lnkSelect.Size = New System.Drawing.Size(36, 16)
    Me.lnkSelect.TabIndex = 20
    Me.lnkSelect.TabStop = True
    Me.lnkSelect.Text = "Select"
    '
    'btnCheckDisplay
    '
    Me.btnCheckDisplay.DialogResult = System.Windows.Forms.DialogResult.None
    Me.btnCheckDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCheckDisplay.Location = New System.Drawing.Point(16, 24)
    Me.btnCheckDisplay.Name = "btnCheckDisplay"
    Me.btnCheckDisplay.Size = New System.Drawing.Size(96, 24)
    Me.btnCheckDisplay.TabIndex = 0
    Me.btnCheckDisplay.Text = "Display"
    '
    'btnCheckPrint
    '
    Me.btnCheckPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCheckPrint.Location = New System.Drawing.Point(16, 56)
    Me.btnCheckPrint.Name = "btnCheckPrint"
    Me.btnCheckPrint.Size = New System.Drawing.Size(96, 24)
    Me.btnCheckPrint.TabIndex = 1
    Me.btnCheckPrint.Text = "Print"
    '
    'lblIncludeAccount
    '
    Me.lblIncludeAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblIncludeAccount.Location = New System.Drawing.Point(20, 16)
    Me.lblIncludeAccount.Name = "lblIncludeAccount"
    Me.lblIncludeAccount.Size = New System.Drawing.Size(128, 16)
    Me.lblIncludeAccount.TabIndex = 0
    Me.lblIncludeAccount.Text = "Include Items Paid from:"
    '
    'cboCkAct
    '
    Me.cboCkAct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboCkAct.Location = New System.Drawing.Point(152, 12)
    Me.cboCkAct.Name = "cboCkAct"
    Me.cboCkAct.Size = New System.Drawing.Size(168, 21)
    Me.cboCkAct.TabIndex = 1
    '
    'btnDD
    '
    Me.btnDD.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnDD.Location = New System.Drawing.Point(16, 24)
    Me.btnDD.Name = "btnDD"
    Me.btnDD.Size = New System.Drawing.Size(96, 24)
    Me.btnDD.TabIndex = 0
    Me.btnDD.Text = "Direct Deposit..."
    '
    'btnCkAct
    '
    Me.btnCkAct.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCkAct.Location = New System.Drawing.Point(324, 12)
    Me.btnCkAct.Name = "btnCkAct"
    Me.btnCkAct.Size = New System.Drawing.Size(104, 24)
    Me.btnCkAct.TabIndex = 2
    Me.btnCkAct.Text = "Setup Account..."
    '
    'btnCheckOption
    '
    Me.btnCheckOption.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCheckOption.Location = New System.Drawing.Point(16, 88)
    Me.btnCheckOption.Name = "btnCheckOption"
    Me.btnCheckOption.Size = New System.Drawing.Size(96, 24)
    Me.btnCheckOption.TabIndex = 2
    Me.btnCheckOption.Text = "Options..."
    '
    'btnSummaryOption
    '
    Me.btnSummaryOption.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnSummaryOption.Location = New System.Drawing.Point(16, 120)
    Me.btnSummaryOption.Name = "btnSummaryOption"
    Me.btnSummaryOption.Size = New System.Drawing.Size(96, 24)
    Me.btnSummaryOption.TabIndex = 3
    Me.btnSummaryOption.Text = "Options..."
    '
    'grpCheck
    '
    Me.grpCheck.Controls.Add(Me.btnCheckDisplay)
    Me.grpCheck.Controls.Add(Me.btnCheckPrint)
    Me.grpCheck.Controls.Add(Me.btnCheckOption)
    Me.grpCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpCheck.Location = New System.Drawing.Point(560, 76)
    Me.grpCheck.Name = "grpCheck"
    Me.grpCheck.Size = New System.Drawing.Size(128, 128)
    Me.grpCheck.TabIndex = 23
    Me.grpCheck.TabStop = False
    Me.grpCheck.Text = "Checks"
    '
    'grpSummary
    '
    Me.grpSummary.Controls.Add(Me.btnSummaryEmail)
    Me.grpSummary.Controls.Add(Me.btnSummaryDisplay)
    Me.grpSummary.Controls.Add(Me.btnSummaryPrint)
    Me.grpSummary.Controls.Add(Me.btnSummaryOption)
    Me.grpSummary.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpSummary.Location = New System.Drawing.Point(560, 212)
    Me.grpSummary.Name = "grpSummary"
    Me.grpSummary.Size = New System.Drawing.Size(128, 160)
    Me.grpSummary.TabIndex = 24
    Me.grpSummary.TabStop = False
    Me.grpSummary.Text = "Summaries"
    '
    'btnSummaryEmail
    '
    Me.btnSummaryEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnSummaryEmail.Location = New System.Drawing.Point(16, 88)
    Me.btnSummaryEmail.Name = "btnSummaryEmail"
    Me.btnSummaryEmail.Size = New System.Drawing.Size(96, 24)
    Me.btnSummaryEmail.TabIndex = 2
    Me.btnSummaryEmail.Text = "Email"
    '
    'btnSummaryDisplay
    '
    Me.btnSummaryDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnSummaryDisplay.Location = New System.Drawing.Point(16, 24)
    Me.btnSummaryDisplay.Name = "btnSummaryDisplay"
    Me.btnSummaryDisplay.Size = New System.Drawing.Size(96, 24)
    Me.btnSummaryDisplay.TabIndex = 0
    Me.btnSummaryDisplay.Text = "Display"
    '
    'btnSummaryPrint
    '
    Me.btnSummaryPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnSummaryPrint.Location = New System.Drawing.Point(16, 56)
    Me.btnSummaryPrint.Name = "btnSummaryPrint"
    Me.btnSummaryPrint.Size = New System.Drawing.Size(96, 24)
    Me.btnSummaryPrint.TabIndex = 1
    Me.btnSummaryPrint.Text = "Print"
    '
    'lblNumber
    '
    Me.lblNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblNumber.Location = New System.Drawing.Point(464, 28)
    Me.lblNumber.Name = "lblNumber"
    Me.lblNumber.Size = New System.Drawing.Size(84, 16)
    Me.lblNumber.TabIndex = 7
    Me.lblNumber.Text = "Next Check No:"
    '
    'txtNumber
    '
    Me.txtNumber.Location = New System.Drawing.Point(460, 44)
    Me.txtNumber.Name = "txtNumber"
    Me.txtNumber.Size = New System.Drawing.Size(84, 20)
    Me.txtNumber.TabIndex = 8
    Me.txtNumber.Text = ""
    '
    'btnClose
    '
    Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClose.Location = New System.Drawing.Point(576, 12)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(96, 24)
    Me.btnClose.TabIndex = 21
    Me.btnClose.Text = "Close"
    '
    'grpDD
    '
    Me.grpDD.Controls.Add(Me.btnDD)
    Me.grpDD.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpDD.Location = New System.Drawing.Point(560, 384)
    Me.grpDD.Name = "grpDD"
    Me.grpDD.Size = New System.Drawing.Size(128, 60)
    Me.grpDD.TabIndex = 25
    Me.grpDD.TabStop = False
    Me.grpDD.Text = "Direct Deposit"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(576, 44)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 22
    Me.btnHelp.Text = "Help"
    '
    'lblShow
    '
    Me.lblShow.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblShow.Location = New System.Drawing.Point(20, 424)
    Me.lblShow.Name = "lblShow"
    Me.lblShow.Size = New System.Drawing.Size(36, 16)
    Me.lblShow.TabIndex = 10
    Me.lblShow.Text = "Show:"
    '
    'cboShow
    '
    Me.cboShow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboShow.Location = New System.Drawing.Point(60, 420)
    Me.cboShow.Name = "cboShow"
    Me.cboShow.Size = New System.Drawing.Size(180, 21)
    Me.cboShow.TabIndex = 11
    '
    'lblSort
    '
    Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblSort.Location = New System.Drawing.Point(20, 448)
    Me.lblSort.Name = "lblSort"
    Me.lblSort.Size = New System.Drawing.Size(28, 16)
    Me.lblSort.TabIndex = 13
    Me.lblSort.Text = "Sort:"
    '
    'cboSort
    '
    Me.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboSort.Location = New System.Drawing.Point(60, 444)
    Me.cboSort.Name = "cboSort"
    Me.cboSort.Size = New System.Drawing.Size(180, 21)
    Me.cboSort.TabIndex = 14
    '
    'chkLockSort
    '
    Me.chkLockSort.Appearance = System.Windows.Forms.Appearance.Button
    Me.chkLockSort.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkLockSort.ImageAlign = System.Drawing.ContentAlignment.BottomRight
    Me.chkLockSort.Location = New System.Drawing.Point(244, 444)
    Me.chkLockSort.Name = "chkLockSort"
    Me.chkLockSort.Size = New System.Drawing.Size(36, 20)
    Me.chkLockSort.TabIndex = 15
    Me.chkLockSort.Text = "Lock"
    Me.chkLockSort.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'chkLockShow
    '
    Me.chkLockShow.Appearance = System.Windows.Forms.Appearance.Button
    Me.chkLockShow.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkLockShow.ImageAlign = System.Drawing.ContentAlignment.BottomRight
    Me.chkLockShow.Location = New System.Drawing.Point(244, 421)
    Me.chkLockShow.Name = "chkLockShow"
    Me.chkLockShow.Size = New System.Drawing.Size(36, 20)
    Me.chkLockShow.TabIndex = 12
    Me.chkLockShow.Text = "Lock"
    Me.chkLockShow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtCount
    '
    Me.txtCount.Location = New System.Drawing.Point(392, 420)
    Me.txtCount.Name = "txtCount"
    Me.txtCount.ReadOnly = True
    Me.txtCount.Size = New System.Drawing.Size(56, 20)
    Me.txtCount.TabIndex = 17
    Me.txtCount.TabStop = False
    Me.txtCount.Text = ""
    Me.txtCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtSelected
    '
    Me.txtSelected.Location = New System.Drawing.Point(392, 444)
    Me.txtSelected.Name = "txtSelected"
    Me.txtSelected.ReadOnly = True
    Me.txtSelected.Size = New System.Drawing.Size(56, 20)
    Me.txtSelected.TabIndex = 19
    Me.txtSelected.TabStop = False
    Me.txtSelected.Text = ""
    Me.txtSelected.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'lblCount
    '
    Me.lblCount.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCount.Location = New System.Drawing.Point(316, 424)
    Me.lblCount.Name = "lblCount"
    Me.lblCount.Size = New System.Drawing.Size(72, 16)
    Me.lblCount.TabIndex = 16
    Me.lblCount.Text = "Total Checks:"
    '
    'lblSelected
    '
    Me.lblSelected.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblSelected.Location = New System.Drawing.Point(316, 448)
    Me.lblSelected.Name = "lblSelected"
    Me.lblSelected.Size = New System.Drawing.Size(72, 16)
    Me.lblSelected.TabIndex = 18
    Me.lblSelected.Text = "Selected:"
    '
    'frmCkSel
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnClose
    Me.ClientSize = New System.Drawing.Size(706, 472)
    Me.Controls.Add(Me.lblSelected)
    Me.Controls.Add(Me.lblCount)
    Me.Controls.Add(Me.txtSelected)
    Me.Controls.Add(Me.txtCount)
    Me.Controls.Add(Me.chkLockShow)
    Me.Controls.Add(Me.chkLockSort)
    Me.Controls.Add(Me.cboSort)
    Me.Controls.Add(Me.lblSort)
    Me.Controls.Add(Me.cboShow)
    Me.Controls.Add(Me.lblShow)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.grpDD)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.txtNumber)
    Me.Controls.Add(Me.lblNumber)
    Me.Controls.Add(Me.grpSummary)
    Me.Controls.Add(Me.grpCheck)
    Me.Controls.Add(Me.btnCkAct)
    Me.Controls.Add(Me.cboCkAct)
    Me.Controls.Add(Me.lblIncludeAccount)
    Me.Controls.Add(Me.lnkSelect)
    Me.Controls.Add(Me.lsv)
    Me.Controls.Add(Me.lblIncludeDates)
    Me.Controls.Add(Me.dtpTo)
    Me.Controls.Add(Me.lblDateTo)
    Me.Controls.Add(Me.dtpFrom)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmCkSel"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = " Print Checks"
    grpCheck.ResumeLayout(False)
    grpSummary.ResumeLayout(False)
    grpDD.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
