' Edits the transmitter, contact and optional agent details for Form 1099 magnetic media filing,
' all stored as program settings under the "Form 1099 Mag Media Xmitter" section. On load each
' field takes its saved setting and falls back to company data, such as the name, EIN, contact
' settings and address, when nothing has been saved yet. The agent values have no controls on this
' form. They live in private fields, which the Advanced dialog reads and replaces only when
' confirmed with OK. OK writes every value back under the same keys it was read from and closes;
' Cancel closes without writing anything. Validating handlers reformat entries and keep focus on
' an invalid TIN or postal code.
Imports RenbeTix.Support

Public Class frmMM1099Transmitter

    'DECLARATIONS-----------------------------------------------------------------------------
    Private WithEvents erp As New ErrorProvider
    ''' <summary>
    ''' Filled from a setting string whose default is "0" and saved back as a Boolean, so this
    ''' relies on VB's implicit string-to-Boolean conversion; "0" becomes False.
    ''' </summary>
    Private mb_IncludeAgent As Boolean
    ''' <summary>
    ''' These agent fields carry values between the Advanced dialog and the save in btnOK_Click,
    ''' because no control on this form displays them.
    ''' </summary>
    Private ms_AgentName As String
    Private ms_AgentAddress As String
    Private ms_AgentCity As String
    Private ms_AgentState As String
    Private ms_AgentPostalCode As String
    '-----------------------------------------------------------------------------------------

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    '-----------------------------------------------------------------------------------------
    'Form Load
    '-----------------------------------------------------------------------------------------
    Private Sub frmMM1099Transmitter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reused as the company-derived fallback passed to each program setting lookup.
        Dim s_Temp As String

        'Setup the form components
        txtTransmitterName.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Name", go_Company.Name)
        txtTransmitterCode.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Control Code", "")
        s_Temp = go_Company.GetSetting("Federal", "EIN", "")
        txtTransmitterTIN.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "TIN", s_Temp)
        txtContactCompany.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Company", go_Company.Name)
        s_Temp = go_Company.GetSetting("Contact", "Name", "")
        txtContactName.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Name", s_Temp)
        ' Only the first element of the company address lines is offered as the fallback street
        ' address.
        s_Temp = go_Company.Address.Lines2(0)
        txtContactAddress.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Address", s_Temp)
        s_Temp = go_Company.Address.City
        txtContactCity.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact City", s_Temp)
        s_Temp = go_Company.Address.State
        usrState.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact State", s_Temp)
        s_Temp = go_Company.Address.PostalCode
        txtContactPostalCode.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Postal Code", s_Temp)
        s_Temp = go_Company.GetSetting("Contact", "Telephone", "")
        txtContactTelephone.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Telephone", s_Temp)
        s_Temp = go_Company.GetSetting("Contact", "Email", "")
        txtContactEmail.Text = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Email", s_Temp)

        ' Agent settings default to empty strings, and the flag defaults to "0", so with nothing
        ' saved the agent block is off and blank.
        mb_IncludeAgent = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Include Agent", "0")
        ms_AgentName = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Name", "")
        ms_AgentAddress = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Address", "")
        ms_AgentCity = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent City", "")
        ms_AgentState = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent State", "")
        ms_AgentPostalCode = go_Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Postal Code", "")
    End Sub

    '-----------------------------------------------------------------------------------------
    'Save the form and close
    '-----------------------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Each key here matches the key read in the Load handler, so the next load shows exactly
        ' what is written now. Renaming a key on one side only would drop the saved value.
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Name", txtTransmitterName.Text)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Control Code", txtTransmitterCode.Text)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "TIN", txtTransmitterTIN.Text)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Company", txtContactCompany.Text)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Name", txtContactName.Text)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Address", txtContactAddress.Text)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact City", txtContactCity.Text)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact State", usrState.Text)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Postal Code", txtContactPostalCode.Text)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Telephone", txtContactTelephone.Text)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Email", txtContactEmail.Text)

        ' Writes the fields as the Load handler read them, or as the last OK in the Advanced
        ' dialog left them.
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Include Agent", mb_IncludeAgent)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Agent Name", ms_AgentName)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Agent Address", ms_AgentAddress)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Agent City", ms_AgentCity)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Agent State", ms_AgentState)
        go_Program.SaveSetting("Form 1099 Mag Media Xmitter", "Agent Postal Code", ms_AgentPostalCode)

        ' Closing only follows the saves; nothing here checks whether the saves succeeded.
        Me.Close()

    End Sub

    '-----------------------------------------------------------------------------------------
    'Close the form
    '-----------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Nothing is written, so edits on this form and any agent changes confirmed in Advanced
        ' are not kept.
        Me.Close()

    End Sub

    '-----------------------------------------------------------------------------------------
    'Control Key Press
    '-----------------------------------------------------------------------------------------
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtTransmitterTIN.KeyPress, txtContactPostalCode.KeyPress, usrState.KeyPress, _
    txtTransmitterName.KeyPress, txtTransmitterCode.KeyPress, txtContactCompany.KeyPress, txtContactName.KeyPress, _
    txtContactAddress.KeyPress, txtContactCity.KeyPress, txtContactTelephone.KeyPress, txtContactEmail.KeyPress

        ' Any key press in any listed control clears the error icons on the TIN and postal code
        ' boxes. This is also the only place the TIN error icon is cleared after a failed
        ' validation.
        erp.SetError(txtTransmitterTIN, "")
        erp.SetError(txtContactPostalCode, "")
        'Tab on Enter
        If Convert.ToInt32(e.KeyChar) = Keys.Return And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If 'Keys.Return and Setting

    End Sub

    '-----------------------------------------------------------------------------------------
    'Control Validating
    '-----------------------------------------------------------------------------------------
    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtTransmitterName.Validating, txtContactCompany.Validating, txtContactName.Validating, txtContactAddress.Validating, txtContactCity.Validating

        ' Runs only for the listed name and address boxes, when focus leaves them and the
        ' auto-capitals setting is on. The sender is cast to TextBox, so only TextBoxes may be
        ' attached to this handler.
        If go_User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If 'Setting

    End Sub

    '-----------------------------------------------------------------------------------------
    'Validate the Postal Code TextBox
    '-----------------------------------------------------------------------------------------
    Private Sub txtContactPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtContactPostalCode.Validating

        ' The text is reformatted first so that IsValid checks the normalized value that will also
        ' be saved.
        txtContactPostalCode.Text = cGen.FormatString(txtContactPostalCode.Text, cEnum.ValidateDataType.PostalCode, False)
        If Not cGen.IsValid(txtContactPostalCode.Text, cEnum.ValidateDataType.PostalCode, True) Then
            ' Cancelling the Validating event keeps focus in the postal code box until the value
            ' passes. The user sees both the error icon and a message box.
            e.Cancel = True
            erp.SetError(txtContactPostalCode, "Invalid Postal Code")
            MessageBox.Show("The postal code is invalid", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' On success any earlier error icon is removed here, as well as by Control_KeyPress.
            e.Cancel = False
            erp.SetError(txtContactPostalCode, "")
        End If 'Valid

    End Sub

    '-----------------------------------------------------------------------------------------
    'Transmitter TIN validating
    '-----------------------------------------------------------------------------------------
    Private Sub txtTransmitterTIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtTransmitterTIN.Validating

        ' Same pattern as the postal code: format, then validate, then cancel to hold focus on
        ' failure. There is no success branch, so a stale error icon stays until the next key
        ' press clears it.
        txtTransmitterTIN.Text = cGen.FormatString(txtTransmitterTIN.Text, cEnum.ValidateDataType.TIN, False)
        If Not cGen.IsValid(txtTransmitterTIN.Text, cEnum.ValidateDataType.TIN, True) Then
            e.Cancel = True
            erp.SetError(txtTransmitterTIN, "Invalid Tax Id Number")
            MessageBox.Show("The transmitter tax Id number is invalid", "Invalid Tax Id Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    '-----------------------------------------------------------------------------------------
    'Telephone validating
    '-----------------------------------------------------------------------------------------
    Private Sub txtContactTelephone_PhoneValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtContactTelephone.Validating

        ' This only formats the number, and only when the user's auto-telephone setting is on. It
        ' never validates or cancels, so any text is accepted and saved.
        If go_User.Setting_AutoTelephone Then CType(sender, TextBox).Text = cGen.FormatString(CType(sender, TextBox).Text, cEnum.ValidateDataType.Phone, False)

    End Sub

    '-----------------------------------------------------------------------------------------
    'Advanced button- Agent information
    '-----------------------------------------------------------------------------------------
    Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        ' The dialog receives this form's location, and its controls are preloaded from the
        ' private agent fields below.
        Dim f As New frmMM1099TransmitterAdv(Me.Location)

        f.chkIncludeAgent.Checked = mb_IncludeAgent
        f.txtName.Text = ms_AgentName
        f.txtAddress.Text = ms_AgentAddress
        f.txtCity.Text = ms_AgentCity
        f.usrState.Text = ms_AgentState
        f.txtPostalCode.Text = ms_AgentPostalCode

        ' The fields are overwritten only on OK. Any other result leaves the previous agent values
        ' in place for the next save.
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            mb_IncludeAgent = f.chkIncludeAgent.Checked
            ms_AgentName = f.txtName.Text
            ms_AgentAddress = f.txtAddress.Text
            ms_AgentCity = f.txtCity.Text
            ms_AgentState = f.usrState.Text
            ms_AgentPostalCode = f.txtPostalCode.Text
        End If
        ' Forms shown with ShowDialog are not disposed when they close, so the dialog's resources
        ' are released here after its values have been read.
        f.Dispose()
        f = Nothing
    End Sub

    '-----------------------------------------------------------------------------------------
    'Show Help button
    '-----------------------------------------------------------------------------------------
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    '-----------------------------------------------------------------------------------------
    'Form Help requested
    '-----------------------------------------------------------------------------------------
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
    Handles MyBase.HelpRequested
        ' Marking the event handled stops the F1 help request from going on to the default
        ' handling. The same topic as the Help button is shown instead.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    '-----------------------------------------------------------------------------------------
    'Open Help File and show this topic
    '-----------------------------------------------------------------------------------------
    Private Sub ShowHelp()
        ' The F1 path and the Help button both call this, so both open the same
        ' "MM1099Transmitter" topic, using fMain as the parent.
        cGenB.ShowHelpTopic(fMain, "MM1099Transmitter")
    End Sub


End Class
