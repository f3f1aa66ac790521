Partial Class frmTmModeE
#Region "Windows Form Designer generated code "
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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTmModeE))
        Me.dtp = New RenbeTix.Controls.DatePicker()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.btnSaveNext = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSaveClose = New System.Windows.Forms.Button()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.txtEmployee = New System.Windows.Forms.TextBox()
        Me.grd = New RenbeTix.Controls.Grid()
        Me.btnRight = New System.Windows.Forms.Button()
        Me.btnLeft = New System.Windows.Forms.Button()
        Me.lblIndex = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'dtp
        '
        Me.dtp.Location = New System.Drawing.Point(96, 20)
        Me.dtp.Name = "dtp"
        Me.dtp.Size = New System.Drawing.Size(116, 20)
        Me.dtp.TabIndex = 1
        Me.dtp.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(20, 24)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(72, 16)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Starting Date:"
        '
        'btnSaveNext
        '
        Me.btnSaveNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveNext.Location = New System.Drawing.Point(384, 20)
        Me.btnSaveNext.Name = "btnSaveNext"
        Me.btnSaveNext.Size = New System.Drawing.Size(128, 24)
        Me.btnSaveNext.TabIndex = 7
        Me.btnSaveNext.Text = "Save && Next Employee"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(384, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(128, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(384, 84)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(128, 24)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveClose.Location = New System.Drawing.Point(384, 52)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Size = New System.Drawing.Size(128, 24)
        Me.btnSaveClose.TabIndex = 8
        Me.btnSaveClose.Text = "&Save && Close"
        '
        'lblEmployee
        '
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(20, 48)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(72, 16)
        Me.lblEmployee.TabIndex = 2
        Me.lblEmployee.Text = "Employee:"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(96, 44)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(216, 20)
        Me.txtEmployee.TabIndex = 3
        Me.txtEmployee.Text = ""
        '
        'grd
        '
        Me.grd.CalculatorOn = False
        Me.grd.Columns = 6
        Me.grd.IsDoubleHeading = False
        Me.grd.Location = New System.Drawing.Point(20, 80)
        Me.grd.Name = "grd"
        Me.grd.Rows = 0
        Me.grd.RowsVisible = 0
        Me.grd.Size = New System.Drawing.Size(340, 116)
        Me.grd.TabIndex = 6
        '
        'btnRight
        '
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
        Me.btnRight.Location = New System.Drawing.Point(340, 44)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(20, 20)
        Me.btnRight.TabIndex = 5
        Me.btnRight.TabStop = False
        '
        'btnLeft
        '
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
        Me.btnLeft.Location = New System.Drawing.Point(316, 44)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(20, 20)
        Me.btnLeft.TabIndex = 4
        Me.btnLeft.TabStop = False
        '
        'lblIndex
        '
        Me.lblIndex.Location = New System.Drawing.Point(232, 24)
        Me.lblIndex.Name = "lblIndex"
        Me.lblIndex.Size = New System.Drawing.Size(128, 16)
        Me.lblIndex.TabIndex = 11
        Me.lblIndex.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmTmModeE
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(534, 224)
        Me.Controls.Add(Me.lblIndex)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.btnSaveNext)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSaveClose)
        Me.Controls.Add(Me.dtp)
        Me.Controls.Add(Me.lblDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmModeE"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Enter Hours"
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents dtp As RenbeTix.Controls.DatePicker
	Friend WithEvents lblDate As System.Windows.Forms.Label
	Friend WithEvents btnSaveNext As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnSaveClose As System.Windows.Forms.Button
	Friend WithEvents lblEmployee As System.Windows.Forms.Label
	Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
	Friend WithEvents grd As RenbeTix.Controls.Grid
	Friend WithEvents btnRight As System.Windows.Forms.Button
	Friend WithEvents btnLeft As System.Windows.Forms.Button
	Friend WithEvents lblIndex As System.Windows.Forms.Label
#End Region
End Class
