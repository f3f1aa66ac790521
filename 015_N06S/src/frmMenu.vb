''' <summary>
''' The button menu shown inside the main window (fMenu): Transfer and Run do what the main menu's
''' items of the same name do. frmMain.SetButtons enables them.
''' </summary>
Public Class frmMenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()

        Me.btnTransfer = New System.Windows.Forms.Button
        Me.btnRun = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnTransfer
        '
        Me.btnTransfer.Enabled = False
        Me.btnTransfer.Location = New System.Drawing.Point(16, 16)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(160, 32)
        Me.btnTransfer.Text = "Transfer Data..."
        '
        'btnRun
        '
        Me.btnRun.Enabled = False
        Me.btnRun.Location = New System.Drawing.Point(16, 56)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(160, 32)
        Me.btnRun.Text = "Run Program"
        '
        'frmMenu
        '
        Me.ClientSize = New System.Drawing.Size(192, 104)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.btnRun)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMenu"
        Me.Text = "Setup"
        Me.ResumeLayout(False)

    End Sub

    Private Sub btnTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        fMain.mnuTransfer.PerformClick()
    End Sub

    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
        fMain.mnuRun.PerformClick()
    End Sub

End Class
