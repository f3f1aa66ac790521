' Modal dialog for editing the country and email of a clsCoDpo handed in by the caller, and for
' showing its title. Load copies the object's values into the controls. OK writes the country
' flag, country and email back and closes with DialogResult OK. Cancel closes without writing
' anything, and the title is never written back.
Option Explicit On 

Imports RenbeTix.CommonCode
Imports RenbeTix.Support

Public Class frmCoDpoModAdv
    Inherits System.Windows.Forms.Form

#Region " Local Variables "

    Private mo_CoDpo As clsCoDpo

#End Region

#Region " Form Events "


    Friend Sub New(ByVal ao_CoDpo As clsCoDpo)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_CoDpo = ao_CoDpo

    End Sub

    Private Sub frmCoDpoModAdv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Opens the dialog 200 pixels down and right of the main form's top-left corner.
        Me.Top = fMain.Top + 200
        Me.Left = fMain.Left + 200

        txtTitle.Text = mo_CoDpo.Title

        chkCountry.Checked = mo_CoDpo.Address.IncludeCountry
        txtCountry.Text = mo_CoDpo.Address.Country

        txtEmail.Text = mo_CoDpo.EmailAddress

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        mo_CoDpo.Address.IncludeCountry = chkCountry.Checked
        ' An unchecked box stores an empty country, so any text left in the disabled box is
        ' dropped.
        If chkCountry.Checked Then
            mo_CoDpo.Address.Country = txtCountry.Text
        Else
            mo_CoDpo.Address.Country = ""
        End If

        mo_CoDpo.EmailAddress = txtEmail.Text

        ' The caller reads this result from ShowDialog to tell OK from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub frmCoSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the request handled keeps the F1 request from passing on, so help opens once.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "CoDpoMod_Payee")

    End Sub

    Private Sub chkCountry_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCountry.CheckStateChanged

        lblCountry.Enabled = chkCountry.Checked
        txtCountry.Enabled = chkCountry.Checked

    End Sub

    Private Sub My_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountry.KeyPress, chkCountry.KeyPress, txtEmail.KeyPress

        ' Character 13 is Enter; when the user setting is on, Enter moves focus on like Tab
        ' instead of reaching the control.
        If (Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter) Then

            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True

        End If

    End Sub

    Private Sub txtCountry_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCountry.Validating

        If go_User.Setting_AutoCapitals Then

            ' Runs as focus leaves the box, replacing its text with the ProperNoun result.
            CType(sender, System.Windows.Forms.TextBox).Text = cGenB.ProperNoun(CType(sender, System.Windows.Forms.TextBox).Text)

        End If

    End Sub

#End Region

End Class
