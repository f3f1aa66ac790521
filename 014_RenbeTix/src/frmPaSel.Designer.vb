Partial Class frmPaSel
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.dtpPayDate = New RenbeTix.Controls.DatePicker
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.lnkSelect = New System.Windows.Forms.LinkLabel
        Me.lblWithRecords = New System.Windows.Forms.Label
        Me.lstWithRecords = New System.Windows.Forms.ListBox
        Me.lblToBePaid = New System.Windows.Forms.Label
        Me.lstToBePaid = New System.Windows.Forms.ListBox
        Me.btnWorksheet = New System.Windows.Forms.Button
        Me.btnBatch = New System.Windows.Forms.Button
        Me.btnClone = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.grp = New System.Windows.Forms.GroupBox
        Me.chkEndDate = New System.Windows.Forms.CheckBox
        Me.chkBeginDate = New System.Windows.Forms.CheckBox
        Me.dtpEndDate = New RenbeTix.Controls.DatePicker
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.dtpBeginDate = New RenbeTix.Controls.DatePicker
        Me.lblBeginDate = New System.Windows.Forms.Label
        Me.btnEnterData = New System.Windows.Forms.Button
        Me.chkPayDate = New System.Windows.Forms.CheckBox
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpPayDate
        '
        Me.dtpPayDate.Location = New System.Drawing.Point(100, 12)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.Size = New System.Drawing.Size(124, 20)
        Me.dtpPayDate.TabIndex = 1
        Me.dtpPayDate.Value = New Date(CType(0, Long))
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(20, 16)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(72, 16)
        Me.lblPayDate.TabIndex = 0
        Me.lblPayDate.Text = "Pay Date:"
        '
        'lnkSelect
        '
        Me.lnkSelect.Location = New System.Drawing.Point(224, 432)
        Me.lnkSelect.Name = "lnkSelect"
        Me.lnkSelect.Size = New System.Drawing.Size(44, 16)
        Me.lnkSelect.TabIndex = 5
        Me.lnkSelect.TabStop = True
        Me.lnkSelect.Text = "Select"
        '
        'lblWithRecords
        '
        Me.lblWithRecords.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWithRecords.Location = New System.Drawing.Point(288, 44)
        Me.lblWithRecords.Name = "lblWithRecords"
        Me.lblWithRecords.Size = New System.Drawing.Size(255, 16)
        Me.lblWithRecords.TabIndex = 6
        Me.lblWithRecords.Text = "Recipients with Payroll Records:"
        '
        'lstWithRecords
        '
        Me.lstWithRecords.Location = New System.Drawing.Point(284, 60)
        Me.lstWithRecords.Name = "lstWithRecords"
        Me.lstWithRecords.Size = New System.Drawing.Size(252, 368)
        Me.lstWithRecords.TabIndex = 7
        '
        'lblToBePaid
        '
        Me.lblToBePaid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblToBePaid.Location = New System.Drawing.Point(20, 44)
        Me.lblToBePaid.Name = "lblToBePaid"
        Me.lblToBePaid.Size = New System.Drawing.Size(256, 16)
        Me.lblToBePaid.TabIndex = 3
        Me.lblToBePaid.Text = "Recipients to Be Paid:"
        '
        'lstToBePaid
        '
        Me.lstToBePaid.Location = New System.Drawing.Point(20, 60)
        Me.lstToBePaid.Name = "lstToBePaid"
        Me.lstToBePaid.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstToBePaid.Size = New System.Drawing.Size(252, 368)
        Me.lstToBePaid.TabIndex = 4
        '
        'btnWorksheet
        '
        Me.btnWorksheet.CausesValidation = False
        Me.btnWorksheet.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnWorksheet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWorksheet.Location = New System.Drawing.Point(568, 268)
        Me.btnWorksheet.Name = "btnWorksheet"
        Me.btnWorksheet.Size = New System.Drawing.Size(148, 24)
        Me.btnWorksheet.TabIndex = 13
        Me.btnWorksheet.Text = "Print a Worksheet..."
        '
        'btnBatch
        '
        Me.btnBatch.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBatch.Location = New System.Drawing.Point(568, 80)
        Me.btnBatch.Name = "btnBatch"
        Me.btnBatch.Size = New System.Drawing.Size(148, 24)
        Me.btnBatch.TabIndex = 10
        Me.btnBatch.Text = "Use Batch Mode..."
        '
        'btnClone
        '
        Me.btnClone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClone.Location = New System.Drawing.Point(568, 48)
        Me.btnClone.Name = "btnClone"
        Me.btnClone.Size = New System.Drawing.Size(148, 24)
        Me.btnClone.TabIndex = 9
        Me.btnClone.Text = "Clone a Previous Payroll..."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(568, 144)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(148, 24)
        Me.btnHelp.TabIndex = 12
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.CausesValidation = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(568, 112)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(148, 24)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chkEndDate)
        Me.grp.Controls.Add(Me.chkBeginDate)
        Me.grp.Controls.Add(Me.dtpEndDate)
        Me.grp.Controls.Add(Me.lblEndDate)
        Me.grp.Controls.Add(Me.dtpBeginDate)
        Me.grp.Controls.Add(Me.lblBeginDate)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(552, 304)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(180, 124)
        Me.grp.TabIndex = 14
        Me.grp.TabStop = False
        Me.grp.Text = "Default Work Period"
        '
        'chkEndDate
        '
        Me.chkEndDate.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEndDate.Location = New System.Drawing.Point(128, 88)
        Me.chkEndDate.Name = "chkEndDate"
        Me.chkEndDate.Size = New System.Drawing.Size(44, 20)
        Me.chkEndDate.TabIndex = 5
        Me.chkEndDate.Text = "Lock"
        Me.chkEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkBeginDate
        '
        Me.chkBeginDate.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkBeginDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBeginDate.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkBeginDate.Location = New System.Drawing.Point(128, 44)
        Me.chkBeginDate.Name = "chkBeginDate"
        Me.chkBeginDate.Size = New System.Drawing.Size(44, 20)
        Me.chkBeginDate.TabIndex = 2
        Me.chkBeginDate.Text = "Lock"
        Me.chkBeginDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Location = New System.Drawing.Point(8, 88)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpEndDate.TabIndex = 4
        Me.dtpEndDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEndDate
        '
        Me.lblEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEndDate.Location = New System.Drawing.Point(8, 72)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(112, 16)
        Me.lblEndDate.TabIndex = 3
        Me.lblEndDate.Text = "Ending Date:"
        '
        'dtpBeginDate
        '
        Me.dtpBeginDate.Location = New System.Drawing.Point(8, 44)
        Me.dtpBeginDate.Name = "dtpBeginDate"
        Me.dtpBeginDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpBeginDate.TabIndex = 1
        Me.dtpBeginDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblBeginDate
        '
        Me.lblBeginDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBeginDate.Location = New System.Drawing.Point(8, 28)
        Me.lblBeginDate.Name = "lblBeginDate"
        Me.lblBeginDate.Size = New System.Drawing.Size(112, 16)
        Me.lblBeginDate.TabIndex = 0
        Me.lblBeginDate.Text = "Beginning Date:"
        '
        'btnEnterData
        '
        Me.btnEnterData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEnterData.Location = New System.Drawing.Point(568, 16)
        Me.btnEnterData.Name = "btnEnterData"
        Me.btnEnterData.Size = New System.Drawing.Size(148, 24)
        Me.btnEnterData.TabIndex = 8
        Me.btnEnterData.Text = "Enter Payroll Data..."
        '
        'chkPayDate
        '
        Me.chkPayDate.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPayDate.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkPayDate.Location = New System.Drawing.Point(228, 12)
        Me.chkPayDate.Name = "chkPayDate"
        Me.chkPayDate.Size = New System.Drawing.Size(44, 20)
        Me.chkPayDate.TabIndex = 2
        Me.chkPayDate.Text = "Lock"
        Me.chkPayDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPaSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(742, 460)
        Me.Controls.Add(Me.chkPayDate)
        Me.Controls.Add(Me.btnWorksheet)
        Me.Controls.Add(Me.btnBatch)
        Me.Controls.Add(Me.btnClone)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.btnEnterData)
        Me.Controls.Add(Me.lnkSelect)
        Me.Controls.Add(Me.lblWithRecords)
        Me.Controls.Add(Me.lstWithRecords)
        Me.Controls.Add(Me.lblToBePaid)
        Me.Controls.Add(Me.lstToBePaid)
        Me.Controls.Add(Me.dtpPayDate)
        Me.Controls.Add(Me.lblPayDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPaSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Select Form 1099 Recipients to Pay"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtpPayDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents lblWithRecords As System.Windows.Forms.Label
    Friend WithEvents lstWithRecords As System.Windows.Forms.ListBox
    Friend WithEvents lblToBePaid As System.Windows.Forms.Label
    Friend WithEvents lstToBePaid As System.Windows.Forms.ListBox
    Friend WithEvents btnWorksheet As System.Windows.Forms.Button
    Friend WithEvents btnBatch As System.Windows.Forms.Button
    Friend WithEvents btnClone As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents chkEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkBeginDate As System.Windows.Forms.CheckBox
    Friend WithEvents dtpEndDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents dtpBeginDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblBeginDate As System.Windows.Forms.Label
    Friend WithEvents btnEnterData As System.Windows.Forms.Button
    Friend WithEvents chkPayDate As System.Windows.Forms.CheckBox
#End Region
End Class
