' Edits the "Mag Media Submitter" settings section. On Load, stored values are read from
' go_Program into the text boxes and into private fields for the advanced options. Contact,
' telephone, email and fax fall back to go_Company's "Contact" values. The Advanced button edits
' those fields through a second dialog, and OK writes every value back under the same keys before
' closing. Validating handlers reformat the entries and reject a bad FEIN or postal code, while
' KeyPress clears those errors.
Option Explicit On 
Option Strict On

Imports RenbeTix.Controls
Imports RenbeTix.Support

Public Class frmMMSubmitter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared by the FEIN and postal code validators. Control_KeyPress clears both marks on any
    ''' keystroke in the listed fields.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider()

    Private Sub frmMMSubmitter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each key here must match its SaveSetting key in btnOK_Click exactly. A mismatch would
        ' save a value that is never read back.
        txtName.Text = go_Program.GetSetting("Mag Media Submitter", "Name", "")
        txtPIN.Text = go_Program.GetSetting("Mag Media Submitter", "PIN", "")
        txtFEIN.Text = go_Program.GetSetting("Mag Media Submitter", "FEIN", "")
        txtLocation.Text = go_Program.GetSetting("Mag Media Submitter", "Location", "")
        txtDelivery.Text = go_Program.GetSetting("Mag Media Submitter", "Delivery", "")
        txtCity.Text = go_Program.GetSetting("Mag Media Submitter", "City", "")
        usrState.Text = go_Program.GetSetting("Mag Media Submitter", "State", "")
        txtPostalCode.Text = go_Program.GetSetting("Mag Media Submitter", "Postal Code", "")
        ' The company contact name is passed only as the default. A value already saved under the
        ' submitter section takes precedence over it.
        Dim sContact As String = go_Company.GetSetting("Contact", "Name", "")
        txtContact.Text = go_Program.GetSetting("Mag Media Submitter", "Contact", sContact)
        Dim sTelephone As String = go_Company.GetSetting("Contact", "Telephone", "")
        txtTelephone.Text = go_Program.GetSetting("Mag Media Submitter", "Telephone", sTelephone)
        txtExtension.Text = go_Program.GetSetting("Mag Media Submitter", "Extension", "")
        Dim sEmail As String = go_Company.GetSetting("Contact", "Email", "")
        txtEmail.Text = go_Program.GetSetting("Mag Media Submitter", "Email", sEmail)
        Dim sFax As String = go_Company.GetSetting("Contact", "Fax", "")
        txtFAX.Text = go_Program.GetSetting("Mag Media Submitter", "FAX", sFax)

        ' CBool accepts both the "0" default and the "True"/"False" text that btnOK_Click writes
        ' with CStr, so either form loads.
        mb_IsForeign = CBool(go_Program.GetSetting("Mag Media Submitter", "Is Foreign", "0"))
        ms_Province = go_Program.GetSetting("Mag Media Submitter", "Province", "")
        ms_CountryCode = go_Program.GetSetting("Mag Media Submitter", "Country Code", "")
        ' Stored as integer text and cast back to the enum. With no saved value, the default "1"
        ' becomes MMNotification value 1; the preparer code below defaults to 2 the same way.
        me_Notification = CType(CInt(go_Program.GetSetting("Mag Media Submitter", "Notification", CStr(1))), cEnumB.MMNotification)
        me_PreparerCode = CType(CInt(go_Program.GetSetting("Mag Media Submitter", "Preparer Code", CStr(2))), cEnumB.MMPreparerCode)
        mb_IsResubmission = CBool(go_Program.GetSetting("Mag Media Submitter", "Is Resubmission", "0"))
        ms_WFID = go_Program.GetSetting("Mag Media Submitter", "WFID", "")

        ' Restores the normal cursor once every setting has been loaded.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Saves both the visible fields and the advanced fields held in memory. Nothing is persisted
    ''' until this point.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        go_Program.SaveSetting("Mag Media Submitter", "Name", txtName.Text)
        go_Program.SaveSetting("Mag Media Submitter", "PIN", txtPIN.Text)
        go_Program.SaveSetting("Mag Media Submitter", "FEIN", txtFEIN.Text)
        go_Program.SaveSetting("Mag Media Submitter", "Location", txtLocation.Text)
        go_Program.SaveSetting("Mag Media Submitter", "Delivery", txtDelivery.Text)
        go_Program.SaveSetting("Mag Media Submitter", "City", txtCity.Text)
        go_Program.SaveSetting("Mag Media Submitter", "State", usrState.Text)
        go_Program.SaveSetting("Mag Media Submitter", "Postal Code", txtPostalCode.Text)
        go_Program.SaveSetting("Mag Media Submitter", "Contact", txtContact.Text)
        go_Program.SaveSetting("Mag Media Submitter", "Telephone", txtTelephone.Text)
        go_Program.SaveSetting("Mag Media Submitter", "Extension", txtExtension.Text)
        go_Program.SaveSetting("Mag Media Submitter", "Email", txtEmail.Text)
        go_Program.SaveSetting("Mag Media Submitter", "FAX", txtFAX.Text)

        go_Program.SaveSetting("Mag Media Submitter", "Is Foreign", CStr(mb_IsForeign))
        go_Program.SaveSetting("Mag Media Submitter", "Province", ms_Province)
        go_Program.SaveSetting("Mag Media Submitter", "Country Code", ms_CountryCode)
        ' The enum is written as its integer text so the CInt in the Load handler can parse it
        ' back.
        go_Program.SaveSetting("Mag Media Submitter", "Notification", CInt(me_Notification).ToString)
        go_Program.SaveSetting("Mag Media Submitter", "Preparer Code", CInt(me_PreparerCode).ToString)
        go_Program.SaveSetting("Mag Media Submitter", "Is Resubmission", CStr(mb_IsResubmission))
        go_Program.SaveSetting("Mag Media Submitter", "WFID", ms_WFID)

        ' Setting DialogResult tells the caller that the settings were saved.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    ''' <summary>
    ''' Advanced options changed in this session live only in the private fields, so closing here
    ''' discards them.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'no changes so just close the dialog
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub
    ''' <summary>
    ''' Marking the event handled stops the default help processing, so only the program's own topic
    ''' is shown.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        hlpevent.Handled = True
        ShowHelp()

    End Sub
    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "MMSubmitter")

    End Sub

    ''' <summary>
    ''' Advanced options have no controls on this form. They are loaded in the Load handler, edited
    ''' by btnAdvanced_Click and saved by btnOK_Click.
    ''' </summary>
    Private mb_IsForeign As Boolean
    Private ms_Province As String
    Private ms_CountryCode As String
    Private me_Notification As cEnumB.MMNotification
    Private me_PreparerCode As cEnumB.MMPreparerCode
    Private mb_IsResubmission As Boolean
    Private ms_WFID As String
    ''' <summary>
    ''' Copies the advanced fields into the dialog and reads them back only if the user presses OK.
    ''' Each combo is scanned for the first cListItem whose Id equals the enum's integer value. For
    ''' example, a notification of 1 selects the first item with Id 1. If no item matches, the
    ''' dialog's own selection is left as it is.
    ''' </summary>
    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click

        Dim oAdv As New frmMMSubmitterAdv(Me.Location)
        With oAdv
            .chkForeign.Checked = mb_IsForeign
            .txtProvince.Text = ms_Province
            .txtCountryCode.Text = ms_CountryCode
            Dim iCount As Integer
            Dim d As cListItem
            For iCount = 0 To .cboNotification.Items.Count - 1
                d = CType(.cboNotification.Items.Item(iCount), cListItem)
                If d.Id = CInt(me_Notification) Then
                    .cboNotification.SelectedIndex = iCount
                    Exit For
                End If
            Next
            For iCount = 0 To .cboPreparerCode.Items.Count - 1
                d = CType(.cboPreparerCode.Items.Item(iCount), cListItem)
                If d.Id = CInt(me_PreparerCode) Then
                    .cboPreparerCode.SelectedIndex = iCount
                    Exit For
                End If
            Next
            .chkResubmission.Checked = mb_IsResubmission
            .txtResubmissionWFID.Text = ms_WFID
            If .ShowDialog = DialogResult.OK Then
                mb_IsForeign = .chkForeign.Checked
                ms_Province = .txtProvince.Text
                ms_CountryCode = .txtCountryCode.Text
                me_Notification = CType(CType(.cboNotification.SelectedItem, cListItem).Id, cEnumB.MMNotification)
                me_PreparerCode = CType(CType(.cboPreparerCode.SelectedItem, cListItem).Id, cEnumB.MMPreparerCode)
                mb_IsResubmission = .chkResubmission.Checked
                ms_WFID = .txtResubmissionWFID.Text
            End If
        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its values have been read.
        oAdv.Dispose()
        oAdv = Nothing

    End Sub

    ''' <summary>
    ''' Shows the state dialog without reading anything back from it. The state text box is not
    ''' changed by this call.
    ''' </summary>
    Private Sub btnState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnState.Click
        Dim oS As New frmMMSubmitterState(Me.Location)
        oS.ShowDialog()
        oS.Dispose()
    End Sub


#Region " Error Handlers "

    ''' <summary>
    ''' Any keystroke in these fields clears the FEIN and postal code error marks, so an earlier
    ''' rejection stops showing once the user types.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContact.KeyPress, txtDelivery.KeyPress, txtEmail.KeyPress, txtExtension.KeyPress, txtFAX.KeyPress, txtFEIN.KeyPress, txtLocation.KeyPress, txtName.KeyPress, txtPIN.KeyPress, txtTelephone.KeyPress, txtPostalCode.KeyPress, txtCity.KeyPress, usrState.KeyPress

        erp.SetError(txtFEIN, "")
        erp.SetError(txtPostalCode, "")

        ' The Enter key arrives as character code 13, which equals Keys.Return. When the user's
        ' TabOnEnter setting is on, it becomes a Tab and the key press is consumed.
        If Convert.ToInt32(e.KeyChar) = Keys.Return And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Applies cGenB.ProperNoun only when the user's AutoCapitals setting is on. The fields are
    ''' never rejected here.
    ''' </summary>
    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtContact.Validating, txtDelivery.Validating, txtName.Validating, txtLocation.Validating, txtCity.Validating

        If go_User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If

    End Sub
    ''' <summary>
    ''' The text is reformatted first and then checked. Setting e.Cancel keeps focus in the box
    ''' until a valid postal code is entered.
    ''' </summary>
    Private Sub txtPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating

        txtPostalCode.Text = cGen.FormatString(txtPostalCode.Text, cEnum.ValidateDataType.edPostalCode, False)
        If Not cGen.IsValid(txtPostalCode.Text, cEnum.ValidateDataType.edPostalCode, True) Then
            e.Cancel = True
            erp.SetError(txtPostalCode, "Invalid Postal Code")
            MessageBox.Show("The postal code is invalid", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            e.Cancel = False
            erp.SetError(txtPostalCode, "")
        End If

    End Sub
    ''' <summary>
    ''' Unlike the postal code check, there is no branch that clears the error mark on success. The
    ''' mark is cleared by the KeyPress handler instead.
    ''' </summary>
    Private Sub txtFEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFEIN.Validating

        txtFEIN.Text = cGen.FormatString(txtFEIN.Text, cEnum.ValidateDataType.edEIN_FEIN, False)
        If Not cGen.IsValid(txtFEIN.Text, cEnum.ValidateDataType.edEIN_FEIN, True) Then
            e.Cancel = True
            erp.SetError(txtFEIN, "Invalid Federal Employer Id")
            MessageBox.Show("The federal employer id is invalid", "Invalid Federal Employer Id", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub
    ''' <summary>
    ''' Telephone and fax are only reformatted, and only when AutoTelephone is on. They are never
    ''' rejected.
    ''' </summary>
    Private Sub Personal_PhoneValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTelephone.Validating, txtFAX.Validating

        If go_User.Setting_AutoTelephone Then
            CType(sender, TextBox).Text = cGen.FormatString(CType(sender, TextBox).Text, cEnum.ValidateDataType.edUSTelephone, False)
        End If

    End Sub

#End Region

End Class
