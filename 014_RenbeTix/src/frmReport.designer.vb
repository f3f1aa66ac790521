Partial Class frmReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents ppv As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnMM As System.Windows.Forms.Button
    Friend WithEvents btnEFile As System.Windows.Forms.Button
    'Form がコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnl = New System.Windows.Forms.Panel
        Me.btnEFile = New System.Windows.Forms.Button
        Me.btnSetup = New System.Windows.Forms.Button
        Me.btnMM = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnEmail = New System.Windows.Forms.Button
        Me.btnFile = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.ppv = New System.Windows.Forms.PrintPreviewControl
        Me.pnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(4, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'pnl
        '
        Me.pnl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl.Controls.Add(Me.btnEFile)
        Me.pnl.Controls.Add(Me.btnSetup)
        Me.pnl.Controls.Add(Me.btnMM)
        Me.pnl.Controls.Add(Me.btnHelp)
        Me.pnl.Controls.Add(Me.btnEmail)
        Me.pnl.Controls.Add(Me.btnFile)
        Me.pnl.Controls.Add(Me.btnNext)
        Me.pnl.Controls.Add(Me.btnPrevious)
        Me.pnl.Controls.Add(Me.btnPrint)
        Me.pnl.Controls.Add(Me.btnClose)
        Me.pnl.Location = New System.Drawing.Point(0, 440)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(1118, 32)
        Me.pnl.TabIndex = 3
        '
        'btnEFile
        '
        Me.btnEFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnEFile.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEFile.Location = New System.Drawing.Point(904, 2)
        Me.btnEFile.Name = "btnEFile"
        Me.btnEFile.Size = New System.Drawing.Size(96, 24)
        Me.btnEFile.TabIndex = 15
        Me.btnEFile.Text = "EFile..."
        '
        'btnSetup
        '
        Me.btnSetup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSetup.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetup.Location = New System.Drawing.Point(704, 2)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnSetup.TabIndex = 11
        Me.btnSetup.Text = "Setup"
        '
        'btnMM
        '
        Me.btnMM.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnMM.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnMM.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMM.Location = New System.Drawing.Point(604, 2)
        Me.btnMM.Name = "btnMM"
        Me.btnMM.Size = New System.Drawing.Size(96, 24)
        Me.btnMM.TabIndex = 13
        Me.btnMM.Text = "Mag Media..."
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(1016, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 12
        Me.btnHelp.Text = "Help"
        '
        'btnEmail
        '
        Me.btnEmail.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnEmail.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEmail.Location = New System.Drawing.Point(504, 2)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(96, 24)
        Me.btnEmail.TabIndex = 10
        Me.btnEmail.Text = "Email"
        '
        'btnFile
        '
        Me.btnFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnFile.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFile.Location = New System.Drawing.Point(404, 2)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(96, 24)
        Me.btnFile.TabIndex = 9
        Me.btnFile.Text = "File..."
        '
        'btnNext
        '
        Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNext.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(304, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 5
        Me.btnNext.Text = "Next"
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPrevious.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrevious.Location = New System.Drawing.Point(204, 2)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(96, 24)
        Me.btnPrevious.TabIndex = 4
        Me.btnPrevious.Text = "Previous"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(104, 2)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "Print"
        '
        'ppv
        '
        Me.ppv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ppv.AutoZoom = False
        Me.ppv.Location = New System.Drawing.Point(0, 0)
        Me.ppv.Name = "ppv"
        Me.ppv.Size = New System.Drawing.Size(1118, 440)
        Me.ppv.TabIndex = 4
        Me.ppv.Zoom = 1
        '
        'frmReport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1118, 470)
        Me.Controls.Add(Me.ppv)
        Me.Controls.Add(Me.pnl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Report"
        Me.pnl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
