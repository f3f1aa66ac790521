' Lets the user edit five Texas UI rate components as percentage text and shows the effective rate
' and UI rate derived from them. The inputs are loaded from company settings under the "Texas UI
' Calc" section and saved back under the same keys. Each input box is normalised when it loses
' focus, and then Calculate re-derives the output boxes. Calculate reads the normalised text back
' from the boxes, so the boxes themselves carry the values between the handlers.
Option Explicit On 

Imports RenbeTix.Common
Imports RenbeTix.Support

Public Class frmCoModState_TX_UICalc

    '******************************************************************************************************
    'Purpose:   Initialized text boxes.
    '******************************************************************************************************
    Private Sub frmCoModState_TX_UICalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each stored value is the display text as saved by Save, percent sign included, so it is
        ' placed in the box as it is.
        txtGeneralRate.Text = go_Company.GetSetting("Texas UI Calc", "General Rate", "0.00%")
        txtObligationRate.Text = go_Company.GetSetting("Texas UI Calc", "Obligation Rate", "0.00%")
        txtDeficitRate.Text = go_Company.GetSetting("Texas UI Calc", "Deficit Rate", "0.00%")
        ' The training default goes through the same format as user input, so 0.1 appears as
        ' "0.10%" rather than as a fraction.
        txtTrainingRate.Text = go_Company.GetSetting("Texas UI Calc", "Training Rate", Format(0.1D, "#0.00####\%"))
        txtReplenishmentRate.Text = go_Company.GetSetting("Texas UI Calc", "Replenishment Rate", "0.00%")
        ' Fills the output boxes from the loaded values before the form is first shown.
        Calculate()
    End Sub

#Region " Event handlers."

    '******************************************************************************************************
    'Purpose:   Reformats the entered rate and recalculates the totals.
    '******************************************************************************************************
    Private Sub txtGeneralRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDeficitRate.Validating, txtGeneralRate.Validating, txtReplenishmentRate.Validating, txtTrainingRate.Validating, txtObligationRate.Validating
        Dim sTemp As String
        Dim mdAmount As Decimal

        sTemp = CType(sender, TextBox).Text
        ' The percent sign is removed so that IsNumeric and the Decimal conversion see only the
        ' number; "1.5%" becomes "1.5".
        sTemp = sTemp.Replace("%", "")
        ' Any text that is not numeric, including an empty box, becomes 0 rather than keeping
        ' focus in the box.
        If IsNumeric(sTemp) Then
            mdAmount = CType(sTemp, Decimal)
        Else
            mdAmount = 0
        End If

        ' The backslash makes % a literal character, so the value is not multiplied by 100. The
        ' format keeps at least two and at most six decimals: 1.5 becomes "1.50%", and 2.123456789
        ' becomes "2.123457%".
        CType(sender, TextBox).Text = Format(mdAmount, "#0.00####\%")

        ' Recalculates on every validation, so the outputs follow each edited rate.
        Calculate()
    End Sub

    '******************************************************************************************************
    'Purpose:   Allows checking the "Tab On Enter" setting.
    '******************************************************************************************************
    Private Sub txtGeneralRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDeficitRate.KeyPress, txtGeneralRate.KeyPress, txtReplenishmentRate.KeyPress, txtTrainingRate.KeyPress, txtObligationRate.KeyPress
        ' Character 13 is Enter. When the user's Tab On Enter setting is on, Enter moves focus
        ' like Tab, which also raises Validating on the box being left.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            ' Marks the key as handled so the Enter character is not processed further by the text
            ' box.
            e.Handled = True
        End If
    End Sub

    '******************************************************************************************************
    'Purpose:   Calculates the effective and UI rates.
    '******************************************************************************************************
    Private Sub Calculate()
        Dim mdGeneral As Decimal
        Dim mdEffect As Decimal
        Dim mdUI As Decimal

        ' Calculate relies on each box holding numeric text once the percent sign is stripped.
        mdGeneral = CType(txtGeneralRate.Text.Replace("%", ""), Decimal)
        mdEffect = mdGeneral
        mdEffect += CType(txtObligationRate.Text.Replace("%", ""), Decimal)
        mdEffect += CType(txtDeficitRate.Text.Replace("%", ""), Decimal)
        ' The UI rate sums only general, deficit and replenishment. With general 1.00, obligation
        ' 0.20, deficit 0.30, training 0.10 and replenishment 0.40, the effective rate is 2.00%
        ' and the UI rate is 1.70%.
        mdUI = mdGeneral + CType(txtDeficitRate.Text.Replace("%", ""), Decimal)
        mdEffect += CType(txtTrainingRate.Text.Replace("%", ""), Decimal)
        mdEffect += CType(txtReplenishmentRate.Text.Replace("%", ""), Decimal)
        mdUI += CType(txtReplenishmentRate.Text.Replace("%", ""), Decimal)

        txtEffectiveRate.Text = Format(mdEffect, "#0.00####\%")
        txtUIRate.Text = Format(mdUI, "#0.00####\%")
        ' The training and obligation rates are shown again as they are entered, with no
        ' arithmetic.
        txtETARate.Text = txtTrainingRate.Text
        txtUIORate.Text = txtObligationRate.Text
    End Sub

    '******************************************************************************************************
    'Purpose:   Saves the setting.
    '******************************************************************************************************
    Private Sub Save()
        ' Saves the formatted text, percent sign included, which Load later reads back directly.
        go_Company.SaveSetting("Texas UI Calc", "General Rate", txtGeneralRate.Text)
        go_Company.SaveSetting("Texas UI Calc", "Obligation Rate", txtObligationRate.Text)
        go_Company.SaveSetting("Texas UI Calc", "Deficit Rate", txtDeficitRate.Text)
        go_Company.SaveSetting("Texas UI Calc", "Training Rate", txtTrainingRate.Text)
        go_Company.SaveSetting("Texas UI Calc", "Replenishment Rate", txtReplenishmentRate.Text)
    End Sub

    '******************************************************************************************************
    'Purpose:   This makes sure to save the entered value in any way possible before we move on.
    '******************************************************************************************************
    Private Sub frmCoModState_TX_UICalc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs for every close, whichever button or action closed the form.
        Save()
    End Sub

    '******************************************************************************************************
    'Purpose:   Sets the return code and closes the form.
    '******************************************************************************************************
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult tells the caller which button was used; Close then raises Closing.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '******************************************************************************************************
    'Purpose:   Sets the return code and closes the form.
    '******************************************************************************************************
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    '******************************************************************************************************
    'Purpose:   Displays the help.
    '******************************************************************************************************
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    '******************************************************************************************************
    'Purpose:   Shows the help.
    '******************************************************************************************************
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the help request from being passed on to the parent
        ' control.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

#End Region

    '******************************************************************************************************
    'Purpose:   Shows the help.
    '******************************************************************************************************
    Private Sub ShowHelp()
        ' Opens the help topic for this form, using fMain as the parent window.
        cGenB.ShowHelpTopic(fMain, "CoMod_State_TX_UICalc")
    End Sub

End Class
