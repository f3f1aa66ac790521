' Edits the paid preparer and payroll service details kept in the program settings, under the
' sections "Paid Preparer" and "Payroll Service". The Load handler copies each stored value into
' its control, and OK writes every control back under the same section and key before closing,
' while Cancel closes without writing. Between the two, Validating handlers reformat names,
' phones, postal code and EINs as focus leaves a box. The postal code and EIN boxes cancel
' validation when the formatted text fails the check, which keeps focus there.
Imports RenbeTix.Support.cEnum

Public Class frmMainPaidPreparer

#Region " Windows Form  "
    ''' <summary>
    ''' Shared by the postal code and EIN validators, which set the error icons, and by
    ''' txt_TextChanged, which clears them.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmMainPaidPreparer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.txtName.Text = go_Program.GetSetting("Paid Preparer", "Name", "")
        Me.txtTitle.Text = go_Program.GetSetting("Paid Preparer", "Title", "")
        ' An empty stored value is treated as unchecked. OK saves "1" or "0", and CType turns "1"
        ' into True and "0" into False. Stored text that is neither numeric nor "True"/"False"
        ' makes the conversion throw.
        If go_Program.GetSetting("Paid Preparer", "Self Employed", "0") = "" Then
            Me.chkSelfEmployed.Checked = False
        Else
            Me.chkSelfEmployed.Checked = CType(go_Program.GetSetting("Paid Preparer", "Self Employed", "0"), Boolean)
        End If
        Me.txtFirm.Text = go_Program.GetSetting("Paid Preparer", "Firm", "")
        Me.txtStreet1.Text = go_Program.GetSetting("Paid Preparer", "Street1", "")
        Me.txtStreet2.Text = go_Program.GetSetting("Paid Preparer", "Street2", "")
        Me.txtCity.Text = go_Program.GetSetting("Paid Preparer", "City", "")
        Me.usrState.Text = go_Program.GetSetting("Paid Preparer", "State", "")
        Me.txtPostalCode.Text = go_Program.GetSetting("Paid Preparer", "PostalCode", "")
        Me.txtEIN.Text = go_Program.GetSetting("Paid Preparer", "Preparer EIN", "")
        Me.txtSSN.Text = go_Program.GetSetting("Paid Preparer", "SSN", "")
        Me.txtFirmEIN.Text = go_Program.GetSetting("Paid Preparer", "Firm EIN", "")
        Me.txtTelephone.Text = go_Program.GetSetting("Paid Preparer", "Telephone", "")
        Me.txtFax.Text = go_Program.GetSetting("Paid Preparer", "Fax", "")
        Me.txtServiceName.Text = go_Program.GetSetting("Payroll Service", "Name", "")
        Me.txtServiceEIN.Text = go_Program.GetSetting("Payroll Service", "EIN", "")

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Each key here must match the key read in the Load handler, or the value will not reload
        ' the next time the form opens.
        go_Program.SaveSetting("Paid Preparer", "Name", Me.txtName.Text)
        go_Program.SaveSetting("Paid Preparer", "Title", Me.txtTitle.Text)
        ' Written as "1"/"0" so the CType conversion in the Load handler can read it back.
        go_Program.SaveSetting("Paid Preparer", "Self Employed", If(Me.chkSelfEmployed.Checked, "1", "0"))
        go_Program.SaveSetting("Paid Preparer", "Firm", Me.txtFirm.Text)
        go_Program.SaveSetting("Paid Preparer", "Street1", Me.txtStreet1.Text)
        go_Program.SaveSetting("Paid Preparer", "Street2", Me.txtStreet2.Text)
        go_Program.SaveSetting("Paid Preparer", "City", Me.txtCity.Text)
        go_Program.SaveSetting("Paid Preparer", "State", Me.usrState.Text)
        go_Program.SaveSetting("Paid Preparer", "PostalCode", Me.txtPostalCode.Text)
        go_Program.SaveSetting("Paid Preparer", "Preparer EIN", Me.txtEIN.Text)
        go_Program.SaveSetting("Paid Preparer", "SSN", Me.txtSSN.Text)
        go_Program.SaveSetting("Paid Preparer", "Firm EIN", Me.txtFirmEIN.Text)
        go_Program.SaveSetting("Paid Preparer", "Telephone", Me.txtTelephone.Text)
        go_Program.SaveSetting("Paid Preparer", "Fax", Me.txtFax.Text)
        go_Program.SaveSetting("Payroll Service", "Name", Me.txtServiceName.Text)
        go_Program.SaveSetting("Payroll Service", "EIN", Me.txtServiceEIN.Text)

        ' Reached only if the click happens, so a box left invalid blocks saving as long as its
        ' Validating handler keeps focus.
        MyBase.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        MyBase.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops WinForms from passing the F1 request on to the parent
        ' controls, so only this form's topic opens.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        Support.cGenB.ShowHelpTopic(fMain, "RpTX_Preparer")

    End Sub

    Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
      txtName.Validating, _
      txtTitle.Validating, _
      txtFirm.Validating, _
      txtStreet1.Validating, _
      txtStreet2.Validating, _
      txtCity.Validating, _
      txtServiceName.Validating

        ' Every control in this Handles list is a TextBox, so the cast is valid. Capitalisation
        ' applies only when the user's AutoCapitals setting is on.
        If go_User.Setting_AutoCapitals Then CType(sender, TextBox).Text = Support.cGenB.ProperNoun(CType(sender, TextBox).Text)

    End Sub

    Private Sub txtTelephone_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTelephone.Validating, txtFax.Validating

        ' Telephone and fax are only reformatted and never rejected, so any text is accepted and
        ' saved.
        If go_User.Setting_AutoTelephone Then CType(sender, TextBox).Text = Support.cGen.FormatString(CType(sender, TextBox).Text, ValidateDataType.Telephone, False)

    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
      chkSelfEmployed.KeyPress, _
      txtName.KeyPress, _
      txtTitle.KeyPress, _
      txtFirm.KeyPress, _
      txtStreet1.KeyPress, _
      txtStreet2.KeyPress, _
      txtCity.KeyPress, _
      usrState.KeyPress, _
      txtPostalCode.KeyPress, _
      txtSSN.KeyPress, _
      txtEIN.KeyPress, _
      txtFirmEIN.KeyPress, _
      txtTelephone.KeyPress, _
      txtServiceName.KeyPress, _
      txtServiceEIN.KeyPress, _
      txtFax.KeyPress

        ' Character 13 is Enter. Sending Tab moves focus to the next control in tab order, which
        ' also raises the current box's Validating event. Setting Handled stops the Enter key from
        ' being processed further.
        If AscW(e.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

    Private Sub txtPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating

        ' The text is formatted first, so IsValid checks the formatted value, and the user sees
        ' the reformatted text even when it is rejected.
        Me.txtPostalCode.Text = Support.cGen.FormatString(Me.txtPostalCode.Text, ValidateDataType.PostalCode, False)
        If Not Support.cGen.IsValid(Me.txtPostalCode.Text, ValidateDataType.PostalCode, True) Then
            ' Cancelling keeps focus in the box, so the user can't leave the postal code until it
            ' passes.
            e.Cancel = True
            erp.SetError(Me.txtPostalCode, "Invalid Postal Code")
            MessageBox.Show("The postal code is invalid", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            e.Cancel = False
            ' A passing value clears any earlier icon here. The EIN handlers instead rely on
            ' txt_TextChanged to clear theirs.
            erp.SetError(Me.txtPostalCode, "")
        End If

    End Sub

    Private Sub txtEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEIN.Validating

        ' Same format-then-check pattern as the postal code. A failing EIN keeps focus and shows
        ' both the icon and a message box.
        Me.txtEIN.Text = Support.cGen.FormatString(Me.txtEIN.Text, ValidateDataType.EIN, False)
        If Not Support.cGen.IsValid(Me.txtEIN.Text, ValidateDataType.EIN, True) Then
            e.Cancel = True
            erp.SetError(Me.txtEIN, "Invalid Federal EIN")
            MessageBox.Show("The employer identification number is not valid.", "Invalid EIN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub txtFirmEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFirmEIN.Validating

        ' Identical to txtEIN_Validating but for the firm's EIN box.
        Me.txtFirmEIN.Text = Support.cGen.FormatString(Me.txtFirmEIN.Text, ValidateDataType.EIN, False)
        If Not Support.cGen.IsValid(Me.txtFirmEIN.Text, ValidateDataType.EIN, True) Then
            e.Cancel = True
            erp.SetError(Me.txtFirmEIN, "Invalid Federal EIN")
            MessageBox.Show("The employer identification number is not valid.", "Invalid EIN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub txtServiceEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtServiceEIN.Validating

        ' Identical to txtEIN_Validating but for the payroll service EIN box.
        Me.txtServiceEIN.Text = Support.cGen.FormatString(Me.txtServiceEIN.Text, ValidateDataType.EIN, False)
        If Not Support.cGen.IsValid(Me.txtServiceEIN.Text, ValidateDataType.EIN, True) Then
            e.Cancel = True
            erp.SetError(Me.txtServiceEIN, "Invalid Federal EIN")
            MessageBox.Show("The employer identification number is not valid.", "Invalid EIN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEIN.TextChanged, _
        txtFirmEIN.TextChanged, txtServiceEIN.TextChanged, txtSSN.TextChanged, txtPostalCode.TextChanged

        ' A change in any one of these boxes clears the icons on all five, including the SSN box.
        ' A box that is still invalid gets its icon back only when its own Validating handler runs
        ' again.
        erp.SetError(Me.txtEIN, "")
        erp.SetError(Me.txtFirmEIN, "")
        erp.SetError(Me.txtSSN, "")
        erp.SetError(Me.txtPostalCode, "")
        erp.SetError(Me.txtServiceEIN, "")

    End Sub

#End Region

End Class
