' Collects optional agent details for a 1099 transmitter and places itself offset from a point the
' caller passes in. The Include Agent checkbox switches all agent labels and inputs on or off
' together. OK and Cancel set the dialog result and close the form. A key press can turn Enter
' into Tab, and leaving the name, address or city box can fix its capitals, each only when the
' user's setting allows. The postal code is formatted and then checked before focus can leave it,
' and an error icon marks a bad code.
#Region " Imports Statements "

Imports System.ComponentModel
Imports System.Windows.Forms
Imports RenbeTix.Support

#End Region

Partial Public Class frmMM1099TransmitterAdv
    Inherits System.Windows.Forms.Form

#Region " General Declarations "

    ''' <summary>
    ''' Marks only the postal code box; a key press in any listed control clears it, and so does a
    ''' code that passes validation.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider()

#End Region

    Sub New(ByVal ao_Location As Point)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'place form
        With Me
            ' Opens offset from the given point; for example, point (100, 50) gives Left 340 and
            ' Top 210.
            .Top = ao_Location.Y + 160
            .Left = ao_Location.X + 240
        End With
    End Sub

#Region " Events "

    Private Sub chkIncludeAgent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeAgent.CheckedChanged

        'enabled
        lblName.Enabled = chkIncludeAgent.Checked
        ' Unchecking disables every agent field, so none of them can be edited.
        txtName.Enabled = chkIncludeAgent.Checked
        lblAddress.Enabled = chkIncludeAgent.Checked
        txtAddress.Enabled = chkIncludeAgent.Checked
        lblCity.Enabled = chkIncludeAgent.Checked
        txtCity.Enabled = chkIncludeAgent.Checked
        lblState.Enabled = chkIncludeAgent.Checked
        usrState.Enabled = chkIncludeAgent.Checked
        lblPostalCode.Enabled = chkIncludeAgent.Checked
        txtPostalCode.Enabled = chkIncludeAgent.Checked

    End Sub

#Region " Form Control Button Events "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Records which button ended the dialog before the form closes.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

#End Region

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marks the request handled so help is not processed further; F1 and the Help button both
        ' lead to the same topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

#End Region

#Region " Helper functions "

    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(modMain.fMain, "MM1099Transmitter")

    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        chkIncludeAgent.KeyPress, _
        txtName.KeyPress, _
        txtAddress.KeyPress, _
        txtCity.KeyPress, _
        usrState.KeyPress, _
        txtPostalCode.KeyPress


        ' Clears the postal code error on a keystroke in any of these controls, not only the
        ' postal code box.
        Me.erp.SetError(Me.txtPostalCode, "")

        'perform actions
        With modMain.go_User

            'Convert the Enter key press to a Tab where ever we need to
            If Convert.ToInt32(e.KeyChar) = 13 And .Setting_TabOnEnter Then
                ' Character 13 is Enter, and it is replaced by Tab only when the user's setting is
                ' on; setting Handled stops the original Enter from being processed.
                SendKeys.Send("{TAB}")
                e.Handled = True
            End If

        End With

    End Sub

    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
        txtName.Validating, _
        txtAddress.Validating, _
        txtCity.Validating

        With modMain.go_User
            If .Setting_AutoCapitals Then
                ' The cast assumes that only the three TextBoxes listed above raise this event.
                CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
            End If
        End With

    End Sub

#End Region

    Private Sub txtPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating

        'format (before validation)
        txtPostalCode.Text = cGen.FormatString(txtPostalCode.Text, Support.cEnum.ValidateDataType.ZipCodeBoth, False)

        ' validate
        If Not cGen.IsValid(txtPostalCode.Text, Support.cEnum.ValidateDataType.ZipCodeBoth, True) Then
            ' Formatting runs first, so the check sees normalized text; cancelling keeps focus in
            ' the box until the code is valid.
            e.Cancel = True
            Me.erp.SetError(Me.txtPostalCode, "Invalid Postal Code")
            MessageBox.Show("The postal code is invalid", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            e.Cancel = False
            ' A valid code clears any error icon left by an earlier failure.
            Me.erp.SetError(Me.txtPostalCode, "")
        End If

    End Sub
End Class
