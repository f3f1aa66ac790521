Option Strict Off
Option Explicit On

''' <summary>
''' Sets the next global invoice number (aInvOpt.GlbInvNum of the common database), which every company
''' using the global numbering system takes its next invoice number from.
''' </summary>
Public Class frmGlbNumMod
    Inherits System.Windows.Forms.Form

    Private mo_DefOptSerBur As New clsDefOptSerBur(go_Program.Connection)

    Friend WithEvents lblGlbNum As System.Windows.Forms.Label
    Friend WithEvents txtGlbNum As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblGlbNum = New System.Windows.Forms.Label
        Me.txtGlbNum = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblGlbNum.Location = New System.Drawing.Point(12, 15)
        Me.lblGlbNum.Size = New System.Drawing.Size(150, 20)
        Me.lblGlbNum.Text = "Next global invoice number:"
        Me.txtGlbNum.Location = New System.Drawing.Point(165, 12)
        Me.txtGlbNum.Size = New System.Drawing.Size(100, 20)
        Me.btnOK.Location = New System.Drawing.Point(60, 48)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "&OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(145, 48)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "&Cancel"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(280, 85)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblGlbNum, Me.txtGlbNum, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Global Invoice Number"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmGlbNumMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtGlbNum.Text = mo_DefOptSerBur.GlbInvNum
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not IsNumeric(txtGlbNum.Text) OrElse CDbl(txtGlbNum.Text) < 1 OrElse CDbl(txtGlbNum.Text) <> Int(CDbl(txtGlbNum.Text)) Then
            MessageBox.Show("The global invoice number must be a whole number of 1 or more.", "Global Invoice Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        mo_DefOptSerBur.GlbInvNum = CStr(CInt(txtGlbNum.Text))
        mo_DefOptSerBur.Save(go_Program.Connection)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
