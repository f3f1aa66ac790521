<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtPaChangePaydate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents cal As System.Windows.Forms.MonthCalendar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkBeginning As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnding As System.Windows.Forms.CheckBox
    Friend WithEvents lblDates As System.Windows.Forms.Label
    Friend WithEvents lblChange As System.Windows.Forms.Label
    Friend WithEvents pnlDates As System.Windows.Forms.Panel
    Friend WithEvents dtpBeginning As RenbeTix.Controls.DatePicker
    Friend WithEvents dtpEnding As RenbeTix.Controls.DatePicker
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lst = New System.Windows.Forms.ListBox
        Me.cal = New System.Windows.Forms.MonthCalendar
        Me.dtpBeginning = New RenbeTix.Controls.DatePicker
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkBeginning = New System.Windows.Forms.CheckBox
        Me.chkEnding = New System.Windows.Forms.CheckBox
        Me.dtpEnding = New RenbeTix.Controls.DatePicker
        Me.lblDates = New System.Windows.Forms.Label
        Me.lblChange = New System.Windows.Forms.Label
        Me.pnlDates = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.pnlDates.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(400, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(400, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(400, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(20, 32)
        Me.lst.Name = "lst"
        Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst.Size = New System.Drawing.Size(128, 316)
        Me.lst.TabIndex = 1
        '
        'cal
        '
        Me.cal.Location = New System.Drawing.Point(-1, -1)
        Me.cal.MaxSelectionCount = 1
        Me.cal.Name = "cal"
        Me.cal.ShowToday = False
        Me.cal.TabIndex = 0
        '
        'dtpBeginning
        '
        Me.dtpBeginning.Enabled = False
        Me.dtpBeginning.Location = New System.Drawing.Point(36, 40)
        Me.dtpBeginning.Name = "dtpBeginning"
        Me.dtpBeginning.Size = New System.Drawing.Size(140, 20)
        Me.dtpBeginning.TabIndex = 1
        Me.dtpBeginning.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.cal)
        Me.Panel1.Location = New System.Drawing.Point(172, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(204, 160)
        Me.Panel1.TabIndex = 3
        '
        'chkBeginning
        '
        Me.chkBeginning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBeginning.Location = New System.Drawing.Point(16, 16)
        Me.chkBeginning.Name = "chkBeginning"
        Me.chkBeginning.Size = New System.Drawing.Size(168, 20)
        Me.chkBeginning.TabIndex = 0
        Me.chkBeginning.Text = "Set the period beginning date:"
        '
        'chkEnding
        '
        Me.chkEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEnding.Location = New System.Drawing.Point(16, 72)
        Me.chkEnding.Name = "chkEnding"
        Me.chkEnding.Size = New System.Drawing.Size(168, 20)
        Me.chkEnding.TabIndex = 2
        Me.chkEnding.Text = "Set the period ending date:"
        '
        'dtpEnding
        '
        Me.dtpEnding.Enabled = False
        Me.dtpEnding.Location = New System.Drawing.Point(36, 96)
        Me.dtpEnding.Name = "dtpEnding"
        Me.dtpEnding.Size = New System.Drawing.Size(140, 20)
        Me.dtpEnding.TabIndex = 3
        Me.dtpEnding.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblDates
        '
        Me.lblDates.Location = New System.Drawing.Point(24, 16)
        Me.lblDates.Name = "lblDates"
        Me.lblDates.Size = New System.Drawing.Size(120, 16)
        Me.lblDates.TabIndex = 0
        Me.lblDates.Text = "Select a Pay Date:"
        '
        'lblChange
        '
        Me.lblChange.Location = New System.Drawing.Point(176, 16)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.Size = New System.Drawing.Size(120, 16)
        Me.lblChange.TabIndex = 2
        Me.lblChange.Text = "Change It to:"
        '
        'pnlDates
        '
        Me.pnlDates.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDates.Controls.Add(Me.dtpBeginning)
        Me.pnlDates.Controls.Add(Me.chkEnding)
        Me.pnlDates.Controls.Add(Me.dtpEnding)
        Me.pnlDates.Controls.Add(Me.chkBeginning)
        Me.pnlDates.Location = New System.Drawing.Point(172, 208)
        Me.pnlDates.Name = "pnlDates"
        Me.pnlDates.Size = New System.Drawing.Size(200, 140)
        Me.pnlDates.TabIndex = 4
        '
        'frmUtPaChangePaydate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(518, 372)
        Me.Controls.Add(Me.pnlDates)
        Me.Controls.Add(Me.lblChange)
        Me.Controls.Add(Me.lblDates)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUtPaChangePaydate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Change a Pay Date"
        Me.Panel1.ResumeLayout(False)
        Me.pnlDates.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
