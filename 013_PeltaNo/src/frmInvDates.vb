Option Strict Off
Option Explicit On

Imports RenbeTix.Support

''' <summary>
''' Asks for the period a new invoice bills: its counts of pay records, checks and deposits are taken
''' from the pays dated in it. The dates go to go_RpController.DateStart and DateEnd; the dialog ends
''' with OK or Cancel. Both dates start at the company's last pay date. The list's sort (ai_InvSort) is
''' not needed here.
''' </summary>
Public Class frmInvDates
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New(ByVal ai_InvSort As Integer)
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblEnd = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblStart.Location = New System.Drawing.Point(12, 15)
        Me.lblStart.Size = New System.Drawing.Size(110, 20)
        Me.lblStart.Text = "Pay Dates From:"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStart.Location = New System.Drawing.Point(125, 12)
        Me.dtpStart.Size = New System.Drawing.Size(110, 20)
        Me.lblEnd.Location = New System.Drawing.Point(12, 45)
        Me.lblEnd.Size = New System.Drawing.Size(110, 20)
        Me.lblEnd.Text = "Through:"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEnd.Location = New System.Drawing.Point(125, 42)
        Me.dtpEnd.Size = New System.Drawing.Size(110, 20)
        Me.btnOK.Location = New System.Drawing.Point(40, 80)
        Me.btnOK.Size = New System.Drawing.Size(80, 25)
        Me.btnOK.Text = "&OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(135, 80)
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.Text = "&Cancel"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(255, 120)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblStart, Me.dtpStart, Me.lblEnd, Me.dtpEnd, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Invoice Period"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmInvDates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Cmd As New System.Data.OleDb.OleDbCommand("SELECT MAX(PayDate) FROM aPy WHERE Status = ?", go_Company.Connection)
        Dim lo_Last As Object
        lo_Cmd.Parameters.AddWithValue("Status", CInt(cEnum.Status.Active))
        lo_Last = lo_Cmd.ExecuteScalar()
        If lo_Last Is Nothing OrElse IsDBNull(lo_Last) Then lo_Last = Date.Today
        dtpStart.Value = CDate(lo_Last).Date
        dtpEnd.Value = CDate(lo_Last).Date
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If dtpEnd.Value.Date < dtpStart.Value.Date Then
            MessageBox.Show("The period ends before it starts.", "Invoice Period", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        go_RpController.DateStart = dtpStart.Value.Date
        go_RpController.DateEnd = dtpEnd.Value.Date
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
