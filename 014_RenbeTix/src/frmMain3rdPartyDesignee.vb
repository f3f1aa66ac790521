''' <summary>
''' The program's third party designee, printed on the federal tax forms (settings
''' "3rd Party Designee" Name, Telephone and PIN). OK saves the three fields.
''' </summary>
Public Class frmMain3rdPartyDesignee

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmMain3rdPartyDesignee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtName.Text = go_Program.GetSetting("3rd Party Designee", "Name", "")
        Me.txtTelephone.Text = go_Program.GetSetting("3rd Party Designee", "Telephone", "")
        Me.txtPIN.Text = go_Program.GetSetting("3rd Party Designee", "PIN", "")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        go_Program.SaveSetting("3rd Party Designee", "Name", Me.txtName.Text)
        go_Program.SaveSetting("3rd Party Designee", "Telephone", Me.txtTelephone.Text)
        go_Program.SaveSetting("3rd Party Designee", "PIN", Me.txtPIN.Text)

        MyBase.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        MyBase.Close()

    End Sub

End Class
