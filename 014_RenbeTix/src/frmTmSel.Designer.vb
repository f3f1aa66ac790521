Partial Class frmTmSel
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents lblEmployees As System.Windows.Forms.Label
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents btnMode As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lst = New System.Windows.Forms.ListBox()
        Me.lnkSelect = New System.Windows.Forms.LinkLabel()
        Me.lblEmployees = New System.Windows.Forms.Label()
        Me.btnEnter = New System.Windows.Forms.Button()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.btnMode = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(16, 32)
        Me.lst.Name = "lst"
        Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst.Size = New System.Drawing.Size(252, 381)
        Me.lst.TabIndex = 1
        '
        'lnkSelect
        '
        Me.lnkSelect.Location = New System.Drawing.Point(224, 420)
        Me.lnkSelect.Name = "lnkSelect"
        Me.lnkSelect.Size = New System.Drawing.Size(44, 16)
        Me.lnkSelect.TabIndex = 2
        Me.lnkSelect.TabStop = True
        Me.lnkSelect.Text = "Select"
        '
        'lblEmployees
        '
        Me.lblEmployees.Location = New System.Drawing.Point(20, 16)
        Me.lblEmployees.Name = "lblEmployees"
        Me.lblEmployees.Size = New System.Drawing.Size(244, 16)
        Me.lblEmployees.TabIndex = 0
        Me.lblEmployees.Text = "Employees:"
        '
        'btnEnter
        '
        Me.btnEnter.Enabled = False
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEnter.Location = New System.Drawing.Point(288, 16)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(152, 24)
        Me.btnEnter.TabIndex = 3
        Me.btnEnter.Text = "Enter Timesheet Data..."
        '
        'btnProcess
        '
        Me.btnProcess.Enabled = False
        Me.btnProcess.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnProcess.Location = New System.Drawing.Point(288, 48)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(152, 24)
        Me.btnProcess.TabIndex = 4
        Me.btnProcess.Text = "Process Timesheet Data..."
        '
        'btnMode
        '
        Me.btnMode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMode.Location = New System.Drawing.Point(288, 80)
        Me.btnMode.Name = "btnMode"
        Me.btnMode.Size = New System.Drawing.Size(152, 24)
        Me.btnMode.TabIndex = 5
        Me.btnMode.Text = "Setup Data Entry Mode..."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(288, 112)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(152, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(288, 144)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(152, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'frmTmSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(462, 456)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMode)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.btnEnter)
        Me.Controls.Add(Me.lblEmployees)
        Me.Controls.Add(Me.lnkSelect)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Timesheet Data"
        Me.ResumeLayout(False)

    End Sub

End Class
