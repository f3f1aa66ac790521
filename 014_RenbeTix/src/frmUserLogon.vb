#Region " Imports "
Imports RenbeTix.Common
#End Region

''' <summary>
''' Sign-in of a user by logon name and password where every user signs in (AccessControl
''' Level3). Display shows the dialog and returns True once a user signed in; go_User is then that
''' user. Three wrong tries, or Cancel, return False.
''' </summary>
Public Class frmUserLogon
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Declarations "
    Private mi_AttemptsLeft As Int32 = 3
#End Region

    ''' <summary>
    ''' Shows the sign-in dialog; True when a user signed in.
    ''' </summary>
    Public Function Display() As Boolean
        Return Me.ShowDialog() = Windows.Forms.DialogResult.Yes
    End Function

#Region " Form Event Procedures "
    Private Sub btnOK_Click _
       (ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles btnOK.Click
        Dim lo_CMD As System.Data.OleDb.OleDbCommand
        Dim lo_DR As System.Data.OleDb.OleDbDataReader
        Dim li_Id As Integer
        Dim ls_Password As String = Nothing

        ' The common connection is kept closed between uses, as cUser expects.
        go_Program.Connection.Open()
        Try
            lo_CMD = New System.Data.OleDb.OleDbCommand("SELECT Id, ControlText FROM aUser WHERE LogonName = ? AND Status = ?", go_Program.Connection)
            lo_CMD.Parameters.AddWithValue("@LogonName", Trim(txtLogonName.Text))
            lo_CMD.Parameters.AddWithValue("@Status", CInt(Support.cEnum.Status.Active))
            lo_DR = lo_CMD.ExecuteReader()
            If lo_DR.Read() Then
                li_Id = CInt(lo_DR("Id"))
                ls_Password = lo_DR("ControlText").ToString
            End If
            lo_DR.Close()
        Finally
            go_Program.Connection.Close()
        End Try

        If li_Id <> 0 AndAlso Support.cGenB.EncryptString(txtPassword.Text) = ls_Password Then
            go_User = New cUser(li_Id, go_Program.Connection)
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
            Exit Sub
        End If

        mi_AttemptsLeft -= 1
        If mi_AttemptsLeft <= 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()
        Else
            MessageBox.Show("The logon name or password you entered is incorrect.", _
                            "Invalid Logon", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            txtPassword.Text = ""
            txtPassword.Focus()
        End If
    End Sub
    Private Sub txt_KeyPress _
       (ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtLogonName.KeyPress, txtPassword.KeyPress
        If Convert.ToInt32(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
            ' For the return key treat it is a Tab and set it to handled.
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
    Private Sub btnCancel_Click _
       (ByVal sender As Object, _
        ByVal e As System.EventArgs) _
    Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub
#End Region

End Class
