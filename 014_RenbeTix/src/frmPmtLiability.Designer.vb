Partial Class frmPmtLiability
    Inherits System.Windows.Forms.Form

#Region " Dispose "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.cboSetup = New System.Windows.Forms.ComboBox
        Me.lblFrom = New System.Windows.Forms.Label
        Me.grd = New RenbeTix.Controls.Grid
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblTotal = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.dtpFrom = New RenbeTix.Controls.DatePicker
        Me.dtpTo = New RenbeTix.Controls.DatePicker
        Me.lblTo = New System.Windows.Forms.Label
        Me.chkSetup = New System.Windows.Forms.CheckBox
        Me.lblSetup = New System.Windows.Forms.Label
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.chk = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(24, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(60, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Type:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(88, 20)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(256, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.TabStop = False
        Me.txtTitle.Text = ""
        '
        'cboSetup
        '
        Me.cboSetup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSetup.Location = New System.Drawing.Point(164, 296)
        Me.cboSetup.Name = "cboSetup"
        Me.cboSetup.Size = New System.Drawing.Size(180, 21)
        Me.cboSetup.TabIndex = 10
        '
        'lblFrom
        '
        Me.lblFrom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFrom.Location = New System.Drawing.Point(24, 56)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(60, 16)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "Period from:"
        '
        'grd
        '
        Me.grd.CalculatorOn = False
        Me.grd.Columns = 5
        Me.grd.IsDoubleHeading = False
        Me.grd.Location = New System.Drawing.Point(24, 88)
        Me.grd.Name = "grd"
        Me.grd.Rows = 1
        Me.grd.RowsVisible = 9
        Me.grd.Size = New System.Drawing.Size(320, 164)
        Me.grd.TabIndex = 6
        '
        'btnApply
        '
        Me.btnApply.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApply.Location = New System.Drawing.Point(364, 20)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(96, 24)
        Me.btnApply.TabIndex = 12
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(364, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(364, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'lblTotal
        '
        Me.lblTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotal.Location = New System.Drawing.Point(198, 256)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(44, 16)
        Me.lblTotal.TabIndex = 7
        Me.lblTotal.Text = "Total:"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(246, 252)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(80, 20)
        Me.txtTotal.TabIndex = 8
        Me.txtTotal.TabStop = False
        Me.txtTotal.Text = ""
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(88, 52)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(112, 20)
        Me.dtpFrom.TabIndex = 3
        Me.dtpFrom.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(232, 52)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(112, 20)
        Me.dtpTo.TabIndex = 5
        Me.dtpTo.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblTo
        '
        Me.lblTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTo.Location = New System.Drawing.Point(212, 56)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(16, 16)
        Me.lblTo.TabIndex = 4
        Me.lblTo.Text = "To:"
        '
        'chkSetup
        '
        Me.chkSetup.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSetup.Location = New System.Drawing.Point(364, 224)
        Me.chkSetup.Name = "chkSetup"
        Me.chkSetup.Size = New System.Drawing.Size(96, 24)
        Me.chkSetup.TabIndex = 16
        Me.chkSetup.Text = "Setup >>"
        Me.chkSetup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSetup
        '
        Me.lblSetup.Location = New System.Drawing.Point(24, 300)
        Me.lblSetup.Name = "lblSetup"
        Me.lblSetup.Size = New System.Drawing.Size(132, 16)
        Me.lblSetup.TabIndex = 9
        Me.lblSetup.Text = "Set Initial Period to:"
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh.Location = New System.Drawing.Point(364, 52)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(96, 24)
        Me.btnRefresh.TabIndex = 13
        Me.btnRefresh.Text = "Refresh"
        '
        'chk
        '
        Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk.Location = New System.Drawing.Point(24, 324)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(320, 16)
        Me.chk.TabIndex = 11
        Me.chk.Text = "Automatically refresh when window is opened."
        '
        'frmPmtLiability
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(482, 364)
        Me.Controls.Add(Me.chk)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblSetup)
        Me.Controls.Add(Me.chkSetup)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.cboSetup)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPmtLiability"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Check Liability "
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents grd As RenbeTix.Controls.Grid
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents chkSetup As System.Windows.Forms.CheckBox
    Friend WithEvents cboSetup As System.Windows.Forms.ComboBox
    Friend WithEvents lblSetup As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As RenbeTix.Controls.DatePicker
    Friend WithEvents dtpTo As RenbeTix.Controls.DatePicker
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents chk As System.Windows.Forms.CheckBox
#End Region

End Class
