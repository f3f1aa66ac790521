' Shows the program's email-sending settings from the "Email" settings section, lets the user edit
' them, and writes them back when OK is pressed. Load fills both combo boxes with id-tagged list
' items and selects the one whose id matches the stored value. OK saves the selected item's id, so
' ids rather than list positions are what persist. Cancel closes without saving, and the Help
' button and F1 open the same help topic.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnumB

Public Class frmMainEmailSetup

    Private Sub frmMainEmailSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.txtServer.Text = go_Program.GetSetting("Email", "SMTP Server", "")
        Me.txtPort.Text = go_Program.GetSetting("Email", "Port", "25")

        cboAuthentication.DisplayMember = "Display"
        cboAuthentication.Items.Add(New cListItem("None", 0))
        cboAuthentication.Items.Add(New cListItem("Basic Authentication", 1))
        cboAuthentication.Items.Add(New cListItem("NTLM Authentication", 2))

        Dim authen As cEnumB.EmailAuthentication
        ' The stored number becomes the enum and is matched against item ids. A stored 2, for
        ' example, selects index 2, "NTLM Authentication".
        authen = CType(go_Program.GetSetting("Email", "Authentication", 0), cEnumB.EmailAuthentication)

        Dim i As Integer
        ' The upper bound 2 matches the three items added above, so adding an authentication item
        ' means changing both.
        For i = 0 To 2
            If DirectCast(cboAuthentication.Items(i), cListItem).Id = authen Then
                ' Setting SelectedIndex raises SelectedIndexChanged, which enables or disables the
                ' user name and password fields to suit the stored mode before the form shows.
                cboAuthentication.SelectedIndex = i
                Exit For
            End If
        Next

        Me.txtUserName.Text = go_Program.GetSetting("Email", "User Name", "")
        Me.txtPassword.Text = go_Program.GetSetting("Email", "Password", "")

        cboEncoding.DisplayMember = "Display"
        cboEncoding.Items.Add(New cListItem("Default", 0))
        cboEncoding.Items.Add(New cListItem("ASCII", 1))
        cboEncoding.Items.Add(New cListItem("Unicode", 2))
        cboEncoding.Items.Add(New cListItem("UTF-7", 3))
        cboEncoding.Items.Add(New cListItem("UTF-8", 4))

        Dim enc As cEnumB.Encoding
        enc = CType(go_Program.GetSetting("Email", "Encoding", 0), cEnumB.Encoding)

        ' The upper bound 4 matches the five encoding items added above.
        For i = 0 To 4
            If DirectCast(cboEncoding.Items(i), cListItem).Id = enc Then
                cboEncoding.SelectedIndex = i
                Exit For
            End If
        Next

        Me.nudDelay.Value = CInt(go_Program.GetSetting("Email", "Delay", "0"))
        ' The default "1" converts to True, so HTML formatting starts checked when nothing is
        ' stored.
        Me.chkFormat.Checked = CBool(go_Program.GetSetting("Email", "HTML Formatting", "1"))

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        go_Program.SaveSetting("Email", "SMTP Server", Me.txtServer.Text)
        go_Program.SaveSetting("Email", "Port", Me.txtPort.Text)
        ' The item's Id is saved, not its index, which is the value Load matches on.
        go_Program.SaveSetting("Email", "Authentication", DirectCast(cboAuthentication.SelectedItem, cListItem).Id)
        go_Program.SaveSetting("Email", "User Name", Me.txtUserName.Text)
        go_Program.SaveSetting("Email", "Password", Me.txtPassword.Text)
        go_Program.SaveSetting("Email", "Encoding", DirectCast(cboEncoding.SelectedItem, cListItem).Id)
        go_Program.SaveSetting("Email", "Delay", Me.nudDelay.Value)
        go_Program.SaveSetting("Email", "HTML Formatting", Me.chkFormat.Checked)

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtServer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                Handles txtServer.KeyPress, chkFormat.KeyPress, _
                        cboAuthentication.KeyPress, txtUserName.KeyPress, txtPassword.KeyPress, cboEncoding.KeyPress, _
                        nudDelay.KeyPress, txtPort.KeyPress
        ' Key char 13 is Enter. It becomes a Tab only when the user's TabOnEnter setting is on,
        ' and marking it handled stops the Enter itself from reaching the control.
        If (Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter) Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled keeps it from going on to parent controls after this form
        ' shows its help.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "SysEmail")
    End Sub

    Private Sub cboAuthentication_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAuthentication.SelectedIndexChanged

        ' Index 0 is the "None" item, so credentials are only editable for an authenticating mode.
        ' This relies on "None" staying first.
        If cboAuthentication.SelectedIndex = 0 Then

            lblUserName.Enabled = False
            txtUserName.Enabled = False
            lblPassword.Enabled = False
            txtPassword.Enabled = False
        Else

            lblUserName.Enabled = True
            txtUserName.Enabled = True
            lblPassword.Enabled = True
            txtPassword.Enabled = True
        End If

    End Sub
End Class
