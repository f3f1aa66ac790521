''' <summary>
''' Shows and edits the notes of one employee (aEm.Notes). OK stores them; Cancel leaves them.
''' </summary>
Public Class frmEmNotes
    Inherits System.Windows.Forms.Form

    Private mi_Id As Integer

    Friend Sub New(ByVal ai_IdEm As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mi_Id = ai_IdEm
    End Sub

    Private Sub frmEmNotes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Notes FROM aEm WHERE Id = ?"
        lo_Cmd.Parameters.AddWithValue("@Id", mi_Id)
        txtNotes.Text = lo_Cmd.ExecuteScalar().ToString.Trim
        txtNotes.SelectionStart = txtNotes.Text.Length
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_Cmd As New OleDb.OleDbCommand

        ' Stored the way the employee record stores its notes, with one trailing space.
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "UPDATE aEm SET Notes = ? WHERE Id = ?"
        lo_Cmd.Parameters.AddWithValue("@Notes", txtNotes.Text & " ")
        lo_Cmd.Parameters.AddWithValue("@Id", mi_Id)
        lo_Cmd.ExecuteNonQuery()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
