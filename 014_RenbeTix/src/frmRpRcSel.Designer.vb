Partial Class frmRpRcSel
    Inherits System.Windows.Forms.Form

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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents chkArchive As System.Windows.Forms.CheckBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lst = New System.Windows.Forms.ListBox
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.chkArchive = New System.Windows.Forms.CheckBox
        Me.lblCount = New System.Windows.Forms.Label
        Me.lnkSelect = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'btnDisplay
        '
        Me.btnDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisplay.Location = New System.Drawing.Point(284, 20)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnDisplay.TabIndex = 0
        Me.btnDisplay.Text = "Display"
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Location = New System.Drawing.Point(284, 52)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Print"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(284, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Location = New System.Drawing.Point(284, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(16, 20)
        Me.lst.Name = "lst"
        Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst.Size = New System.Drawing.Size(244, 316)
        Me.lst.TabIndex = 5
        '
        'chkInactive
        '
        Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkInactive.Location = New System.Drawing.Point(16, 340)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(160, 16)
        Me.chkInactive.TabIndex = 6
        Me.chkInactive.Text = "Include Inactive Recipients"
        '
        'chkArchive
        '
        Me.chkArchive.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkArchive.Location = New System.Drawing.Point(16, 360)
        Me.chkArchive.Name = "chkArchive"
        Me.chkArchive.Size = New System.Drawing.Size(160, 16)
        Me.chkArchive.TabIndex = 7
        Me.chkArchive.Text = "Include Archive Recipients"
        '
        'lblCount
        '
        Me.lblCount.ForeColor = System.Drawing.Color.Red
        Me.lblCount.Location = New System.Drawing.Point(200, 4)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(60, 16)
        Me.lblCount.TabIndex = 4
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCount.Visible = False
        '
        'lnkSelect
        '
        Me.lnkSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkSelect.Location = New System.Drawing.Point(220, 340)
        Me.lnkSelect.Name = "lnkSelect"
        Me.lnkSelect.Size = New System.Drawing.Size(36, 16)
        Me.lnkSelect.TabIndex = 8
        Me.lnkSelect.TabStop = True
        Me.lnkSelect.Text = "Select"
        '
        'frmRpRcSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(402, 396)
        Me.Controls.Add(Me.lnkSelect)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.chkArchive)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnDisplay)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpRcSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Select Recipient"
        Me.ResumeLayout(False)

    End Sub
End Class
