Partial Class frmCkEdit_BlockEdit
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

    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents lstPrime As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblPrime As System.Windows.Forms.Label
    Friend WithEvents txtSelected As System.Windows.Forms.TextBox
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents nudX As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudY As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMICR As System.Windows.Forms.Label
    Friend WithEvents lstMICR As System.Windows.Forms.ListBox
    Friend WithEvents pnlPaper As System.Windows.Forms.Panel
    Friend WithEvents pnlMICR As System.Windows.Forms.Panel
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnl = New System.Windows.Forms.Panel
        Me.pnlMICR = New System.Windows.Forms.Panel
        Me.lstPrime = New System.Windows.Forms.ListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblPrime = New System.Windows.Forms.Label
        Me.txtSelected = New System.Windows.Forms.TextBox
        Me.lblX = New System.Windows.Forms.Label
        Me.lblY = New System.Windows.Forms.Label
        Me.grp = New System.Windows.Forms.GroupBox
        Me.nudY = New System.Windows.Forms.NumericUpDown
        Me.nudX = New System.Windows.Forms.NumericUpDown
        Me.btnDelete = New System.Windows.Forms.Button
        Me.lblMICR = New System.Windows.Forms.Label
        Me.lstMICR = New System.Windows.Forms.ListBox
        Me.pnlPaper = New System.Windows.Forms.Panel
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.pnl.SuspendLayout()
        Me.grp.SuspendLayout()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPaper.SuspendLayout()
        Me.pnlControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl
        '
        Me.pnl.AllowDrop = True
        Me.pnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl.Controls.Add(Me.pnlMICR)
        Me.pnl.Location = New System.Drawing.Point(112, 40)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(448, 192)
        Me.pnl.TabIndex = 0
        '
        'pnlMICR
        '
        Me.pnlMICR.BackColor = System.Drawing.Color.White
        Me.pnlMICR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMICR.Location = New System.Drawing.Point(4, 168)
        Me.pnlMICR.Name = "pnlMICR"
        Me.pnlMICR.Size = New System.Drawing.Size(436, 20)
        Me.pnlMICR.TabIndex = 1
        Me.pnlMICR.Visible = False
        '
        'lstPrime
        '
        Me.lstPrime.Location = New System.Drawing.Point(4, 28)
        Me.lstPrime.Name = "lstPrime"
        Me.lstPrime.Size = New System.Drawing.Size(228, 121)
        Me.lstPrime.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(400, 164)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(504, 164)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(608, 164)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'lblPrime
        '
        Me.lblPrime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrime.Location = New System.Drawing.Point(8, 12)
        Me.lblPrime.Name = "lblPrime"
        Me.lblPrime.Size = New System.Drawing.Size(220, 16)
        Me.lblPrime.TabIndex = 5
        Me.lblPrime.Text = "Available Elements:"
        '
        'txtSelected
        '
        Me.txtSelected.Location = New System.Drawing.Point(16, 24)
        Me.txtSelected.Name = "txtSelected"
        Me.txtSelected.ReadOnly = True
        Me.txtSelected.Size = New System.Drawing.Size(160, 20)
        Me.txtSelected.TabIndex = 9
        Me.txtSelected.Text = ""
        '
        'lblX
        '
        Me.lblX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblX.Location = New System.Drawing.Point(16, 50)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(88, 16)
        Me.lblX.TabIndex = 10
        Me.lblX.Text = "X Coordinate:"
        '
        'lblY
        '
        Me.lblY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblY.Location = New System.Drawing.Point(16, 74)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(88, 16)
        Me.lblY.TabIndex = 11
        Me.lblY.Text = "Y Coordinate:"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.nudY)
        Me.grp.Controls.Add(Me.nudX)
        Me.grp.Controls.Add(Me.btnDelete)
        Me.grp.Controls.Add(Me.txtSelected)
        Me.grp.Controls.Add(Me.lblX)
        Me.grp.Controls.Add(Me.lblY)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(512, 12)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(192, 140)
        Me.grp.TabIndex = 12
        Me.grp.TabStop = False
        Me.grp.Text = "Selected Element"
        '
        'nudY
        '
        Me.nudY.Location = New System.Drawing.Point(108, 72)
        Me.nudY.Maximum = New Decimal(New Integer() {325, 0, 0, 0})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(68, 20)
        Me.nudY.TabIndex = 14
        '
        'nudX
        '
        Me.nudX.Location = New System.Drawing.Point(108, 48)
        Me.nudX.Maximum = New Decimal(New Integer() {800, 0, 0, 0})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(68, 20)
        Me.nudX.TabIndex = 13
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(78, 100)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 12
        Me.btnDelete.Text = "Delete"
        '
        'lblMICR
        '
        Me.lblMICR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMICR.Location = New System.Drawing.Point(260, 12)
        Me.lblMICR.Name = "lblMICR"
        Me.lblMICR.Size = New System.Drawing.Size(220, 16)
        Me.lblMICR.TabIndex = 14
        Me.lblMICR.Text = "Available MICR Elements:"
        '
        'lstMICR
        '
        Me.lstMICR.Location = New System.Drawing.Point(260, 28)
        Me.lstMICR.Name = "lstMICR"
        Me.lstMICR.Size = New System.Drawing.Size(228, 121)
        Me.lstMICR.TabIndex = 13
        '
        'pnlPaper
        '
        Me.pnlPaper.BackColor = System.Drawing.Color.White
        Me.pnlPaper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPaper.Controls.Add(Me.pnl)
        Me.pnlPaper.Location = New System.Drawing.Point(16, 16)
        Me.pnlPaper.Name = "pnlPaper"
        Me.pnlPaper.Size = New System.Drawing.Size(708, 305)
        Me.pnlPaper.TabIndex = 15
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.lstPrime)
        Me.pnlControl.Controls.Add(Me.lstMICR)
        Me.pnlControl.Controls.Add(Me.lblMICR)
        Me.pnlControl.Controls.Add(Me.lblPrime)
        Me.pnlControl.Controls.Add(Me.btnCancel)
        Me.pnlControl.Controls.Add(Me.btnHelp)
        Me.pnlControl.Controls.Add(Me.grp)
        Me.pnlControl.Controls.Add(Me.btnOK)
        Me.pnlControl.Location = New System.Drawing.Point(16, 324)
        Me.pnlControl.Name = "pnlControl"
        Me.pnlControl.Size = New System.Drawing.Size(708, 196)
        Me.pnlControl.TabIndex = 16
        '
        'frmCkEdit_BlockEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(742, 528)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.pnlPaper)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmBlockEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Modify a Check Block"
        Me.pnl.ResumeLayout(False)
        Me.grp.ResumeLayout(False)
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPaper.ResumeLayout(False)
        Me.pnlControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
