' A modal setup dialog for the TX_FormW3 report: on load it fills a checkbox and four text boxes
' from the stored settings, and OK writes all five back under "Report:TX_FormW3" before closing.
' The checkbox gates the control-number fields, Enter can act as Tab, and the other EIN is
' reformatted and checked whenever its box loses focus.
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon
Imports RenbeTix.Support

Public Class frmRpTX_FormW3_Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows an error icon beside txtOtherEIN; the Validating handler sets it and TextChanged
    ''' clears it.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider()

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        btnCancel.CausesValidation = False

    End Sub

#End Region

    ''' <summary>
    ''' Lets the user edit the control number only while the checkbox is ticked.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        lblControlNumber.Enabled = chk.Checked
        txtControlNumber.Enabled = chk.Checked
    End Sub

    Private Sub frmRpTX_FormW3_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any stored value other than exactly "Yes", including an empty one, leaves the box
        ' unchecked.
        If clsRpTX_FormW3.GetSetting("Print Control Number") = "Yes" Then
            chk.Checked = True
        Else
            chk.Checked = False
        End If

        txtControlNumber.Text = clsRpTX_FormW3.GetSetting("Control Number")
        txtEstablishmentNumber.Text = clsRpTX_FormW3.GetSetting("Establishment Number")
        txtOtherEIN.Text = clsRpTX_FormW3.GetSetting("Other EIN")
        txtThirdParty.Text = clsRpTX_FormW3.GetSetting("For Use by Third-Party")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sTemp As String

        If chk.Checked Then
            sTemp = "Yes"
        Else
            sTemp = "No"
        End If
        ' All four text values are saved even when the checkbox is off, so a control number typed
        ' earlier is kept.
        go_Company.SaveSetting("Report:TX_FormW3", "Print Control Number", sTemp)
        sTemp = txtControlNumber.Text
        go_Company.SaveSetting("Report:TX_FormW3", "Control Number", sTemp)
        sTemp = txtEstablishmentNumber.Text
        go_Company.SaveSetting("Report:TX_FormW3", "Establishment Number", sTemp)
        sTemp = txtOtherEIN.Text
        go_Company.SaveSetting("Report:TX_FormW3", "Other EIN", sTemp)
        sTemp = txtThirdParty.Text
        go_Company.SaveSetting("Report:TX_FormW3", "For Use by Third-Party", sTemp)
        ' Setting DialogResult before Close lets a ShowDialog caller see OK.
        DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Control_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chk.KeyPress, txtControlNumber.KeyPress, txtEstablishmentNumber.KeyPress, txtOtherEIN.KeyPress, txtThirdParty.KeyPress
        ' With the user's tab-on-enter option on, Enter moves focus to the next control, and
        ' Handled stops the Enter key from being processed further.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops it from passing on to a parent control.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Call cGenB.ShowHelpTopic(fMain, "RpTX_FormW3_Setup")
    End Sub

    Private Sub txtOtherEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOtherEIN.Validating
        ' Formatting runs before the check, so an EIN is judged in its formatted layout; this
        ' assignment also raises TextChanged, which clears the icon before SetError below sets it
        ' again.
        txtOtherEIN.Text = cGen.FormatString(txtOtherEIN.Text, cEnum.ValidateDataType.EIN, False)
        If Not cGen.IsValid(txtOtherEIN.Text, cEnum.ValidateDataType.EIN, True) Then
            ' Cancelling keeps focus in this box until the EIN passes; Help and Cancel have
            ' CausesValidation off so they still work meanwhile.
            e.Cancel = True
            erp.SetError(txtOtherEIN, "Invalid Federal EIN")
            MessageBox.Show("The other employer identification number is not valid.", "Invalid EIN", OK, Exclamation)
            Exit Sub
        End If
    End Sub

    Private Sub txtOtherEIN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherEIN.TextChanged
        ' Clears the icon as soon as the user edits, without waiting for the next validation.
        erp.SetError(txtOtherEIN, "")
    End Sub
End Class
