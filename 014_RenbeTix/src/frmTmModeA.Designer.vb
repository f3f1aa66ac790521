Partial Class frmTmModeA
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
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtp As RenbeTix.Controls.DatePicker
    Friend WithEvents txtDayOfWeek As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grd As RenbeTix.Controls.Grid
    Friend WithEvents btnSaveClose As System.Windows.Forms.Button
    Friend WithEvents btnSaveNext As System.Windows.Forms.Button
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTmModeA))
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtp = New RenbeTix.Controls.DatePicker
        Me.txtDayOfWeek = New System.Windows.Forms.TextBox
        Me.grd = New RenbeTix.Controls.Grid
        Me.btnSaveClose = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnSaveNext = New System.Windows.Forms.Button
        Me.btnRight = New System.Windows.Forms.Button
        Me.btnLeft = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(20, 24)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(32, 16)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date:"
        '
        'dtp
        '
        Me.dtp.Location = New System.Drawing.Point(56, 20)
        Me.dtp.Name = "dtp"
        Me.dtp.Size = New System.Drawing.Size(116, 20)
        Me.dtp.TabIndex = 1
        Me.dtp.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'txtDayOfWeek
        '
        Me.txtDayOfWeek.Location = New System.Drawing.Point(176, 20)
        Me.txtDayOfWeek.Name = "txtDayOfWeek"
        Me.txtDayOfWeek.ReadOnly = True
        Me.txtDayOfWeek.Size = New System.Drawing.Size(96, 20)
        Me.txtDayOfWeek.TabIndex = 2
        Me.txtDayOfWeek.TabStop = False
        Me.txtDayOfWeek.Text = ""
        Me.txtDayOfWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grd
        '
        Me.grd.CalculatorOn = False
        Me.grd.Columns = 6
        Me.grd.IsDoubleHeading = False
        Me.grd.Location = New System.Drawing.Point(20, 56)
        Me.grd.Name = "grd"
        Me.grd.Rows = 0
        Me.grd.RowsVisible = 22
        Me.grd.Size = New System.Drawing.Size(340, 374)
        Me.grd.TabIndex = 5
        '
        'btnSaveClose
        '
        Me.btnSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveClose.Location = New System.Drawing.Point(380, 52)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Size = New System.Drawing.Size(104, 24)
        Me.btnSaveClose.TabIndex = 7
        Me.btnSaveClose.Text = "&Save && Close"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(380, 84)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(380, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnSaveNext
        '
        Me.btnSaveNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveNext.Location = New System.Drawing.Point(380, 20)
        Me.btnSaveNext.Name = "btnSaveNext"
        Me.btnSaveNext.Size = New System.Drawing.Size(104, 24)
        Me.btnSaveNext.TabIndex = 6
        Me.btnSaveNext.Text = "Save && Next Date"
        '
        'btnRight
        '
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
        Me.btnRight.Location = New System.Drawing.Point(300, 20)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(20, 20)
        Me.btnRight.TabIndex = 4
        Me.btnRight.TabStop = False
        '
        'btnLeft
        '
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
        Me.btnLeft.Location = New System.Drawing.Point(276, 20)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(20, 20)
        Me.btnLeft.TabIndex = 3
        Me.btnLeft.TabStop = False
        '
        'frmTmModeA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(502, 452)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.btnSaveNext)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSaveClose)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.txtDayOfWeek)
        Me.Controls.Add(Me.dtp)
        Me.Controls.Add(Me.lblDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmModeA"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Enter Hours"
        Me.ResumeLayout(False)

    End Sub

End Class
