' Loads, tracks and saves the signatory, paid preparer, third party designee, general settings and
' federal sections of the company form. Values are read with go_Company.GetSetting, or with
' go_Program.GetSetting when a section's shared-values checkbox is on, and written back with
' go_Company.SaveSetting. Each Fill method runs once, guarded by its mb_Filled flag. Each one ends
' by clearing its mb_Dirty flag, because filling the controls raises the change handlers that set
' that flag. The preparer, third party and settings Save methods read the controls their Fill
' methods populate, so a section's Fill should run before its Save.
#Region "Imports directives"
Imports RenbeTix.Support
Imports RenbeTix.Forms
Imports RenbeTix.Company.Miscellaneous
Imports RenbeTix.Data.Setups
Imports RenbeTix.DB.DbData
Imports RenbeTix.Support.ProgObjects
#End Region

Partial Public Class frmCoMod
    Inherits System.Windows.Forms.Form

#Region "Signatory Methods"
    ''' <summary>
    ''' Reformats a signatory phone or fax box when it loses focus, but only while form-wide
    ''' validation is on and the user has automatic telephone formatting enabled. The text is
    ''' replaced by cGen.FormatString's phone form and e.Cancel is never set, so focus always moves
    ''' on.
    ''' </summary>
    Private Sub SignatoryPhoneValidating(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtSignTelephone.Validating, txtSignFAX.Validating
        If (mb_ValidationOn AndAlso go_User.Setting_AutoTelephone) Then
            CType(sender, TextBox).Text = cGen.FormatString( _
                        CType(sender, TextBox).Text, cEnum.ValidateDataType.String_Phone, False)
        End If
    End Sub

    ''' <summary>
    ''' Reformats the signatory SSAN box the same way, gated only by mb_ValidationOn, so it applies
    ''' regardless of the user's telephone setting.
    ''' </summary>
    Private Sub SignatorySSANValidating(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtSignSSAN.Validating
        If (mb_ValidationOn) Then
            CType(sender, TextBox).Text = cGen.FormatString( _
                        CType(sender, TextBox).Text, cEnum.ValidateDataType.String_SSAN, False)
        End If
    End Sub

    ''' <summary>
    ''' Writes all five signatory boxes to the company's "Signatory" section unconditionally, empty
    ''' text included, then clears the signatory dirty flag.
    ''' </summary>
    Private Sub SaveSignatory()
        go_Company.SaveSetting("Signatory", "Name", txtSignName.Text)
        go_Company.SaveSetting("Signatory", "Title", txtSignTitle.Text)
        go_Company.SaveSetting("Signatory", "Telephone", txtSignTelephone.Text)
        go_Company.SaveSetting("Signatory", "FAX", txtSignFAX.Text)
        go_Company.SaveSetting("Signatory", "SSAN", txtSignSSAN.Text)

        mb_DirtySignatory = False
    End Sub
#End Region

#Region "Paid Preparer Methods"
    ''' <summary>
    ''' Loads the paid preparer tab once. The "Use Common" flag is read only when the program has
    ''' the Paid_Preparer feature; otherwise the checkbox is hidden and forced off.
    ''' </summary>
    Private Sub FillPreparer()
        If (Not mb_FilledPreparer) Then
            If (go_Program.Feature(cEnumB.ProgramFeature.Paid_Preparer)) Then
                ' When the stored value differs from the current state, setting Checked raises
                ' both PreparerChanged and chkPrepUse_CheckedChanged, so RefillPreparer may
                ' already run once before the explicit call below. A stored "0" or "1" gives False
                ' or True.
                chkPrepUse.Checked = CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0"))
            Else
                chkPrepUse.Visible = False
                chkPrepUse.Checked = False
                ' Moving the panel to the checkbox's Top makes it take the space the hidden
                ' checkbox leaves.
                pnlPrep.Top = chkPrepUse.Top
            End If
            ' The explicit call covers the case where Checked did not change, for example a stored
            ' "0" with the box already unchecked, in which no CheckedChanged event fires.
            RefillPreparer()

            ' Must come after the refill, because the Text and Checked assignments in
            ' RefillPreparer fire PreparerChanged and would otherwise leave the tab marked dirty
            ' without any user edit.
            mb_DirtyPreparer = False
            mb_FilledPreparer = True
        End If
    End Sub

    ''' <summary>
    ''' Shows either the program-wide preparer values or the company's own values, depending on
    ''' chkPrepUse. Both branches fill the same fourteen controls from the same "Paid Preparer"
    ''' keys; only the settings source differs.
    ''' </summary>
    Private Sub RefillPreparer()
        ' Layout is suspended so the fourteen assignments cause a single relayout at ResumeLayout
        ' rather than one per control.
        pnlPrep.SuspendLayout()
        ' Disabling the panel while shared values are shown keeps the user from editing text that
        ' SavePreparer would not write anyway.
        pnlPrep.Enabled = Not chkPrepUse.Checked
        If (chkPrepUse.Checked) Then
            txtPrepName.Text = go_Program.GetSetting("Paid Preparer", "Name", "")
            txtPrepTitle.Text = go_Program.GetSetting("Paid Preparer", "Title", "")
            ' A missing key yields "0", which CBool reads as False.
            chkPrepSelfEmployed.Checked = CBool(go_Program.GetSetting("Paid Preparer", "Self Employed", "0"))
            txtPrepFirm.Text = go_Program.GetSetting("Paid Preparer", "Firm", "")
            txtPrepStreet1.Text = go_Program.GetSetting("Paid Preparer", "Street1", "")
            txtPrepStreet2.Text = go_Program.GetSetting("Paid Preparer", "Street2", "")
            txtPrepCity.Text = go_Program.GetSetting("Paid Preparer", "City", "")
            usrPrepState.Text = go_Program.GetSetting("Paid Preparer", "State", "")
            txtPrepPostalCode.Text = go_Program.GetSetting("Paid Preparer", "PostalCode", "")
            txtPrepEIN.Text = go_Program.GetSetting("Paid Preparer", "Preparer EIN", "")
            txtPrepSSN.Text = go_Program.GetSetting("Paid Preparer", "SSN", "")
            txtPrepFirmEIN.Text = go_Program.GetSetting("Paid Preparer", "Firm EIN", "")
            txtPrepTelephone.Text = go_Program.GetSetting("Paid Preparer", "Telephone", "")
            txtPrepFax.Text = go_Program.GetSetting("Paid Preparer", "Fax", "")
        Else
            txtPrepName.Text = go_Company.GetSetting("Paid Preparer", "Name", "")
            txtPrepTitle.Text = go_Company.GetSetting("Paid Preparer", "Title", "")
            chkPrepSelfEmployed.Checked = CBool(go_Company.GetSetting("Paid Preparer", "Self Employed", "0"))
            txtPrepFirm.Text = go_Company.GetSetting("Paid Preparer", "Firm", "")
            txtPrepStreet1.Text = go_Company.GetSetting("Paid Preparer", "Street1", "")
            txtPrepStreet2.Text = go_Company.GetSetting("Paid Preparer", "Street2", "")
            txtPrepCity.Text = go_Company.GetSetting("Paid Preparer", "City", "")
            usrPrepState.Text = go_Company.GetSetting("Paid Preparer", "State", "")
            txtPrepFax.Text = go_Company.GetSetting("Paid Preparer", "Fax", "")
            txtPrepEIN.Text = go_Company.GetSetting("Paid Preparer", "Preparer EIN", "")
            txtPrepSSN.Text = go_Company.GetSetting("Paid Preparer", "SSN", "")
            txtPrepFirmEIN.Text = go_Company.GetSetting("Paid Preparer", "Firm EIN", "")
            txtPrepPostalCode.Text = go_Company.GetSetting("Paid Preparer", "PostalCode", "")
            txtPrepTelephone.Text = go_Company.GetSetting("Paid Preparer", "Telephone", "")
        End If
        pnlPrep.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Turns Enter (character code 13) into a Tab keystroke when the user's TabOnEnter setting is
    ''' on, moving focus to the next control. Marking the key handled stops the control from also
    ''' acting on the Enter.
    ''' </summary>
    Private Sub PreparerKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles chkPrepUse.KeyPress, txtPrepName.KeyPress, txtPrepTitle.KeyPress, txtPrepFirm.KeyPress, _
                txtPrepStreet1.KeyPress, txtPrepStreet2.KeyPress, txtPrepCity.KeyPress, usrPrepState.KeyPress, _
                txtPrepPostalCode.KeyPress, txtPrepTelephone.KeyPress, txtPrepFax.KeyPress, txtPrepEIN.KeyPress, _
                txtPrepSSN.KeyPress, txtPrepFirmEIN.KeyPress, chkPrepSelfEmployed.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Any edit on the preparer tab, including toggling the shared checkbox, marks the tab as
    ''' needing a save. This also fires while the Fill and Refill methods assign values, which is
    ''' why FillPreparer clears the flag afterwards.
    ''' </summary>
    Private Sub PreparerChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles chkPrepUse.CheckedChanged, txtPrepName.TextChanged, txtPrepTitle.TextChanged, txtPrepFirm.TextChanged, _
                txtPrepStreet1.TextChanged, txtPrepStreet2.TextChanged, txtPrepCity.TextChanged, usrPrepState.TextChanged, _
                txtPrepPostalCode.TextChanged, txtPrepTelephone.TextChanged, txtPrepFax.TextChanged, txtPrepEIN.TextChanged, _
                txtPrepSSN.TextChanged, txtPrepFirmEIN.TextChanged, chkPrepSelfEmployed.CheckedChanged
        mb_DirtyPreparer = True
    End Sub

    ''' <summary>
    ''' On leaving a name, title, firm, street or city box, rewrites its text through
    ''' cGenB.ProperNoun when validation and the user's automatic capitals setting are both on.
    ''' </summary>
    Private Sub PreparerValidating(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtPrepName.Validating, txtPrepTitle.Validating, txtPrepFirm.Validating, _
                txtPrepStreet1.Validating, txtPrepStreet2.Validating, txtPrepCity.Validating
        If (mb_ValidationOn AndAlso go_User.Setting_AutoCapitals) Then
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    ''' <summary>
    ''' Same phone formatting rule as the signatory phone boxes, applied to the preparer telephone
    ''' and fax.
    ''' </summary>
    Private Sub PreparerPhoneValidating(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtPrepTelephone.Validating, txtPrepFax.Validating
        If (mb_ValidationOn AndAlso go_User.Setting_AutoTelephone) Then
            CType(sender, TextBox).Text = cGen.FormatString( _
                        CType(sender, TextBox).Text, cEnum.ValidateDataType.String_Phone, False)
        End If
    End Sub

    ''' <summary>
    ''' The preparer EIN and firm EIN boxes are both reformatted in EIN form whenever validation is
    ''' on, independent of any user preference.
    ''' </summary>
    Private Sub PreparerEIN_Validating(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtPrepEIN.Validating, txtPrepFirmEIN.Validating
        If (mb_ValidationOn) Then
            CType(sender, TextBox).Text = cGen.FormatString( _
                        CType(sender, TextBox).Text, cEnum.ValidateDataType.String_EIN, False)
        End If
    End Sub

    ''' <summary>
    ''' Reformats the postal code whenever validation is on; e.Cancel is never set, so the user can
    ''' always leave the box.
    ''' </summary>
    Private Sub PreparerPostalCode_Validating(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtPrepPostalCode.Validating
        If (mb_ValidationOn) Then
            CType(sender, TextBox).Text = cGen.FormatString( _
                        CType(sender, TextBox).Text, cEnum.ValidateDataType.String_PostalCode, False)
        End If
    End Sub

    ''' <summary>
    ''' Saves the shared-values choice and, only when it is off, the company's own preparer fields.
    ''' </summary>
    Private Sub SavePreparer()
        ' Without the Paid_Preparer feature the flag is always stored as "0", matching
        ' FillPreparer, which forces the hidden checkbox off in that case.
        If (go_Program.Feature(cEnumB.ProgramFeature.Paid_Preparer)) Then
            If (chkPrepUse.Checked) Then
                go_Company.SaveSetting("Paid Preparer", "Use Common", "1")
            Else
                go_Company.SaveSetting("Paid Preparer", "Use Common", "0")
            End If
        Else
            go_Company.SaveSetting("Paid Preparer", "Use Common", "0")
        End If

        ' When shared values are in use, the boxes hold program-wide values loaded by
        ' RefillPreparer. Skipping the writes keeps the company's own stored values intact, so
        ' they reappear if the user later unchecks the box.
        If (chkPrepUse.Checked = False) Then
            go_Company.SaveSetting("Paid Preparer", "Name", txtPrepName.Text)
            go_Company.SaveSetting("Paid Preparer", "Title", txtPrepTitle.Text)
            If (chkPrepSelfEmployed.Checked) Then
                go_Company.SaveSetting("Paid Preparer", "Self Employed", "1")
            Else
                go_Company.SaveSetting("Paid Preparer", "Self Employed", "0")
            End If
            go_Company.SaveSetting("Paid Preparer", "Firm", txtPrepFirm.Text)
            go_Company.SaveSetting("Paid Preparer", "Street1", txtPrepStreet1.Text)
            go_Company.SaveSetting("Paid Preparer", "Street2", txtPrepStreet2.Text)
            go_Company.SaveSetting("Paid Preparer", "City", txtPrepCity.Text)
            go_Company.SaveSetting("Paid Preparer", "State", usrPrepState.Text)
            go_Company.SaveSetting("Paid Preparer", "Fax", txtPrepFax.Text)
            go_Company.SaveSetting("Paid Preparer", "Preparer EIN", txtPrepEIN.Text)
            go_Company.SaveSetting("Paid Preparer", "SSN", txtPrepSSN.Text)
            go_Company.SaveSetting("Paid Preparer", "Firm EIN", txtPrepFirmEIN.Text)
            go_Company.SaveSetting("Paid Preparer", "PostalCode", txtPrepPostalCode.Text)
            go_Company.SaveSetting("Paid Preparer", "Telephone", txtPrepTelephone.Text)
        End If

        mb_DirtyPreparer = False
    End Sub

    ''' <summary>
    ''' Runs alongside PreparerChanged on the same event. Swapping the source refills every field,
    ''' and dirty is set again explicitly because the shared-values choice itself must be saved.
    ''' </summary>
    Private Sub chkPrepUse_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles chkPrepUse.CheckedChanged
        RefillPreparer()
        mb_DirtyPreparer = True
    End Sub
#End Region

#Region "Third Party Designee Methods"
    ''' <summary>
    ''' Uses the same once-only fill pattern as FillPreparer, for the third party designee tab and
    ''' the Third_Party_Designee feature. Without the feature, the checkbox is hidden and forced off
    ''' and the panel takes its position.
    ''' </summary>
    Private Sub Fill3rdParty()
        If (Not mb_Filled3rdParty) Then
            If (go_Program.Feature(cEnumB.ProgramFeature.Third_Party_Designee)) Then
                chk3rdPartyUse.Checked = CBool(go_Company.GetSetting("3rd Party Designee", "Use Common", "0"))
            Else
                chk3rdPartyUse.Visible = False
                chk3rdPartyUse.Checked = False
                pnl3rdParty.Top = chk3rdPartyUse.Top
            End If
            Refill3rdParty()

            ' Cleared after Refill3rdParty, because the text assignments there fire
            ' ThirdPartyChanged.
            mb_Dirty3rdParty = False
            mb_Filled3rdParty = True
        End If
    End Sub

    ''' <summary>
    ''' Loads name, telephone and PIN from program-wide settings when chk3rdPartyUse is on,
    ''' otherwise from the company's own "3rd Party Designee" section. Missing keys come back as
    ''' empty text.
    ''' </summary>
    Private Sub Refill3rdParty()
        pnl3rdParty.SuspendLayout()
        ' The panel is disabled while shared values are shown, as on the preparer tab, since
        ' Save3rdParty would not write them.
        pnl3rdParty.Enabled = Not chk3rdPartyUse.Checked
        If (chk3rdPartyUse.Checked) Then
            txt3rdPartyName.Text = go_Program.GetSetting("3rd Party Designee", "Name", "")
            txt3rdPartyTelephone.Text = go_Program.GetSetting("3rd Party Designee", "Telephone", "")
            txt3rdPartyPIN.Text = go_Program.GetSetting("3rd Party Designee", "PIN", "")
        Else
            txt3rdPartyName.Text = go_Company.GetSetting("3rd Party Designee", "Name", "")
            txt3rdPartyTelephone.Text = go_Company.GetSetting("3rd Party Designee", "Telephone", "")
            txt3rdPartyPIN.Text = go_Company.GetSetting("3rd Party Designee", "PIN", "")
        End If
        pnl3rdParty.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Applies the same Enter-to-Tab rule as PreparerKeyPress to the third party controls.
    ''' </summary>
    Private Sub ThirdPartyKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txt3rdPartyName.KeyPress, txt3rdPartyTelephone.KeyPress, txt3rdPartyPIN.KeyPress, chk3rdPartyUse.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Marks the designee tab dirty on any edit or on toggling the shared checkbox, including
    ''' changes made during filling.
    ''' </summary>
    Private Sub ThirdPartyChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txt3rdPartyName.TextChanged, txt3rdPartyTelephone.TextChanged, txt3rdPartyPIN.TextChanged, chk3rdPartyUse.CheckedChanged
        mb_Dirty3rdParty = True
    End Sub

    ''' <summary>
    ''' Only the designee name gets proper-noun capitalisation; the PIN and telephone are not passed
    ''' through cGenB.ProperNoun.
    ''' </summary>
    Private Sub ThirdPartyValidating(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txt3rdPartyName.Validating
        If (mb_ValidationOn AndAlso go_User.Setting_AutoCapitals) Then
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    ''' <summary>
    ''' Formats the designee telephone with the same gate as the other phone boxes: validation on
    ''' and automatic telephone formatting enabled.
    ''' </summary>
    Private Sub ThirdPartyPhoneValidating(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txt3rdPartyTelephone.Validating
        If (mb_ValidationOn AndAlso go_User.Setting_AutoTelephone) Then
            CType(sender, TextBox).Text = cGen.FormatString( _
                        CType(sender, TextBox).Text, cEnum.ValidateDataType.String_Phone, False)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rule as SavePreparer. "Use Common" is "1" only when the feature exists and
    ''' the box is checked, and the company's name, telephone and PIN are written only when shared
    ''' values are not shown.
    ''' </summary>
    Private Sub Save3rdParty()
        If (go_Program.Feature(cEnumB.ProgramFeature.Third_Party_Designee)) Then
            If (chk3rdPartyUse.Checked) Then
                go_Company.SaveSetting("3rd Party Designee", "Use Common", "1")
            Else
                go_Company.SaveSetting("3rd Party Designee", "Use Common", "0")
            End If
        Else
            go_Company.SaveSetting("3rd Party Designee", "Use Common", "0")
        End If

        If (chk3rdPartyUse.Checked = False) Then
            go_Company.SaveSetting("3rd Party Designee", "Name", txt3rdPartyName.Text)
            go_Company.SaveSetting("3rd Party Designee", "Telephone", txt3rdPartyTelephone.Text)
            go_Company.SaveSetting("3rd Party Designee", "PIN", txt3rdPartyPIN.Text)
        End If

        mb_Dirty3rdParty = False
    End Sub

    ''' <summary>
    ''' Switches the designee fields to the newly chosen source and marks the tab dirty so the
    ''' choice is saved.
    ''' </summary>
    Private Sub chk3rdpartyUse_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles chk3rdPartyUse.CheckedChanged
        Refill3rdParty()
        mb_Dirty3rdParty = True
    End Sub
#End Region

#Region "Settings Methods"
    ''' <summary>
    ''' Fills the general settings tab once. It builds the name and date format lists, selects the
    ''' company's current choices, then loads each checkbox, the minimum wage and the email address
    ''' from the company's "Settings" section.
    ''' </summary>
    Private Sub FillSettings()
        Dim li_Item As Integer
        Dim ls_Date As String
        Dim ls_Temp As String
        Dim ldec_Temp As Decimal

        If (Not mb_FilledSettings) Then
            ' Populate the name formats.
            cboSettingsNameFormat.DisplayMember = "Display"
            ' Each item pairs the text from cGenB.FormatNameAsString with the enum value as its
            ' Id. Selection and saving therefore work with the enum, while the list shows the
            ' "Display" member.
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First_Middle_Last), cEnum.FormatName.First_Middle_Last))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First_Middle_Last_Jr_Sr), cEnum.FormatName.First_Middle_Last_Jr_Sr))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First_Last), cEnum.FormatName.First_Last))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Last_First_Middle), cEnum.FormatName.Last_First_Middle))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Last_First_Middle_Jr_Sr), cEnum.FormatName.Last_First_Middle_Jr_Sr))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Last_First), cEnum.FormatName.Last_First))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Last_First_Minimal_Comma), cEnum.FormatName.Last_First_Minimal_Comma))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First_M_Last), cEnum.FormatName.First_M_Last))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First_M_LastJrSr), cEnum.FormatName.First_M_LastJrSr))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First_Last_Jr_Sr), cEnum.FormatName.First_Last_Jr_Sr))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First_ML_JrSr), cEnum.FormatName.First_ML_JrSr))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First_MI_Last), cEnum.FormatName.First_MI_Last))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First_MI_Last_Jr_Sr), cEnum.FormatName.First_MI_Last_Jr_Sr))
            cboSettingsNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First_MI_L), cEnum.FormatName.First_MI_L))

            ' Get the current setting for name format.
            For li_Item = 0 To cboSettingsNameFormat.Items.Count - 1
                ' Selects the first item whose Id equals the company's NameFormat; if none
                ' matches, the list is left with no selection.
                If CType(cboSettingsNameFormat.Items(li_Item), cListItem).Id = go_Company.NameFormat Then
                    cboSettingsNameFormat.SelectedIndex = li_Item
                    Exit For
                End If
            Next

            ' Populate the date formats.
            cboSettingsDateFormat.Items.Add("M/d/yy")
            cboSettingsDateFormat.Items.Add("M/d/yyyy")
            cboSettingsDateFormat.Items.Add("MM/dd/yy")
            cboSettingsDateFormat.Items.Add("MM/dd/yyyy")
            cboSettingsDateFormat.Items.Add("yyyy-MM-dd")
            cboSettingsDateFormat.Items.Add("dd-MMM-yy")

            ' Get the current setting for date format.
            For li_Item = 0 To cboSettingsDateFormat.Items.Count - 1
                ' The list holds the format strings themselves, so the company's DateFormat is
                ' matched by exact text. For example, "MM/dd/yyyy" selects index 3, the fourth
                ' entry added.
                If CStr(cboSettingsDateFormat.Items(li_Item)) = go_Company.DateFormat Then
                    cboSettingsDateFormat.SelectedIndex = li_Item
                    Exit For
                End If
            Next

            ' Get the current setting for After the Fact.
            ls_Date = go_Company.GetSetting("Settings", "After the Fact", "False")
            ' SaveSettings stores these flags as "True" or "False", and CBool accepts those as
            ' well as "0" and "1". An empty stored value is replaced first because CBool("")
            ' throws an InvalidCastException.
            If ls_Date = "" Then
                ls_Date = "0"
            End If
            chkSettingsAfterTheFact.Checked = CBool(ls_Date)

            ' Get the current setting for adding incomes.
            ls_Date = go_Company.GetSetting("Settings", "Add Incomes", "False")
            If ls_Date = "" Then
                ls_Date = "0"
            End If
            chkSettingsAddIncomes.Checked = CBool(ls_Date)

            ' Get the current setting for adding taxes.
            ls_Date = go_Company.GetSetting("Settings", "Add Taxes", "False")
            If ls_Date = "" Then
                ls_Date = "0"
            End If
            chkSettingsAddTaxes.Checked = CBool(ls_Date)

            ' Get the current setting for adding deductions.
            ls_Date = go_Company.GetSetting("Settings", "Add Deductions", "False")
            If ls_Date = "" Then
                ls_Date = "0"
            End If
            chkSettingsAddDeductions.Checked = CBool(ls_Date)

            ' Get the current setting for Leave Checking.
            ls_Date = go_Company.GetSetting("Settings", "Check Leave", "False")
            If ls_Date = "" Then
                ls_Date = "0"
            End If
            chkSettingsLeaveCheck.Checked = CBool(ls_Date)

            ' Get the current setting for Min Wage Warning.
            ls_Date = go_Company.GetSetting("Settings", "Min Wage Warning", "True")
            ' Unlike the preceding flags, this one defaults to on: both the missing-key default
            ' "True" and the empty-value substitute "1" give True.
            If (ls_Date = "") Then
                ls_Date = "1"
            End If
            chkSettingsMinWage.Checked = CBool(ls_Date)

            ' Get the current setting for Min Wage.
            ldec_Temp = CDec(go_Company.GetSetting("Settings", "Min Wage", Format(5.15D, "0.00")))
            txtSettingsMinWage.Text = Format(ldec_Temp, "0.00")

            ' Get the current setting for Zero Net Pay.
            ls_Date = go_Company.GetSetting("Settings", "Zero Net Pay", "True")
            ' Zero Net Pay also defaults to on when the key is missing or empty.
            If ls_Date = "" Then
                ls_Date = "1"
            End If
            chkSettingsZeroNetPay.Checked = CBool(ls_Date)

            ' Get the current setting for Negative Net Pay.
            ls_Date = go_Company.GetSetting("Settings", "Negative Net Pay", "False")
            If ls_Date = "" Then
                ls_Date = "0"
            End If
            chkSettingsNegativeNetPay.Checked = CBool(ls_Date)

            ' Get the current setting for Backup.
            ls_Date = go_Company.GetSetting("Settings", "Backup", "False")
            If ls_Date = "" Then
                ls_Date = "0"
            End If
            chkSettingsBackup.Checked = CBool(ls_Date)

            ' Get the current setting for Automatic Overtime.
            ls_Temp = go_Company.GetSetting("Settings", "Automatic Overtime", "True")
            ' Automatic Overtime defaults to on, like Min Wage Warning and Zero Net Pay; the
            ' remaining flags default to off.
            If ls_Temp = "" Then
                ls_Temp = "1"
            End If
            chkSettingsOvertime.Checked = CBool(ls_Temp)

            ' Get the current setting for Automatic Last Raise.
            ls_Temp = go_Company.GetSetting("Settings", "Automatic Last Raise", "False")
            If ls_Temp = "" Then
                ls_Temp = "0"
            End If
            chkSettingsLastRaise.Checked = CBool(ls_Temp)

            ' Get the current setting for email from address.
            txtSettingsEmail.Text = go_Company.GetSetting("Settings", "Email From Address", "")

            ' Cleared last, because every Checked, SelectedIndex and Text assignment above can
            ' fire a handler that sets it.
            mb_DirtySettings = False
            ' Set only after all loads, so chkSettingsLastRaise_Changed, which tests this flag,
            ' does not show its warning while the stored value is being applied.
            mb_FilledSettings = True
        End If
    End Sub

    ''' <summary>
    ''' Marks settings dirty for both list selections and most checkboxes. The last raise and
    ''' minimum wage checkboxes have their own handlers, which also set the flag.
    ''' </summary>
    Private Sub cboSettings_Changed(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cboSettingsNameFormat.SelectedIndexChanged, cboSettingsDateFormat.SelectedIndexChanged, _
                chkSettingsAfterTheFact.CheckedChanged, chkSettingsZeroNetPay.CheckedChanged, _
                chkSettingsNegativeNetPay.CheckedChanged, chkSettingsBackup.CheckedChanged, _
                chkSettingsAddIncomes.CheckedChanged, chkSettingsAddTaxes.CheckedChanged, chkSettingsAddDeductions.CheckedChanged, _
                chkSettingsOvertime.CheckedChanged, chkSettingsLeaveCheck.CheckedChanged
        mb_DirtySettings = True
    End Sub

    Private Sub chkSettingsLastRaise_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSettingsLastRaise.CheckedChanged
        ' The warning appears only when the option is turned on after the tab has been filled;
        ' turning it off shows nothing.
        If (mb_FilledSettings And chkSettingsLastRaise.Checked) Then
            MessageBox.Show("With this option checked, the default last raise date will always be set to today's date whenever changes are made to and employee's income setup.", "Default Last Raise Date", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        mb_DirtySettings = True
    End Sub

    ''' <summary>
    ''' Enables the minimum wage label and box only while the warning checkbox is checked. This runs
    ''' during filling too, so the loaded state sets the enabled state.
    ''' </summary>
    Private Sub chkSettingsMinWage_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSettingsMinWage.CheckedChanged
        mb_DirtySettings = True
        lblSettingsMinWage.Enabled = chkSettingsMinWage.Checked
        txtSettingsMinWage.Enabled = chkSettingsMinWage.Checked
    End Sub

    Private Sub Settings_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txtSettingsMinWage.TextChanged, txtSettingsEmail.TextChanged
        mb_DirtySettings = True
        ' Any edit to either the minimum wage box or the email box clears the error icon that
        ' txtSettingsMinWage_Validating sets on the minimum wage box.
        erp.SetError(txtSettingsMinWage, "")
    End Sub

    ''' <summary>
    ''' Applies the same Enter-to-Tab rule as the other tabs to every settings control.
    ''' </summary>
    Private Sub cboSettingsNameFormat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSettingsNameFormat.KeyPress, cboSettingsDateFormat.KeyPress, _
        chkSettingsAfterTheFact.KeyPress, chkSettingsZeroNetPay.KeyPress, chkSettingsMinWage.KeyPress, txtSettingsMinWage.KeyPress, _
        chkSettingsNegativeNetPay.KeyPress, chkSettingsBackup.KeyPress, chkSettingsAddIncomes.KeyPress, chkSettingsAddTaxes.KeyPress, chkSettingsAddDeductions.KeyPress, txtSettingsEmail.KeyPress, chkSettingsOvertime.KeyPress, chkSettingsLastRaise.KeyPress, chkSettingsLeaveCheck.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Normalises the minimum wage box on leaving it, regardless of mb_ValidationOn. Blank text
    ''' becomes "0", which then formats to "0.00", and an entry such as "7.5" becomes "7.50".
    ''' </summary>
    Private Sub txtSettingsMinWage_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtSettingsMinWage.Validating
        Dim ldec_Temp As Decimal

        If (txtSettingsMinWage.Text.Trim() = "") Then
            txtSettingsMinWage.Text = "0"
        End If

        If IsNumeric(txtSettingsMinWage.Text) Then
            ldec_Temp = CDec(txtSettingsMinWage.Text)
            txtSettingsMinWage.Text = Format(ldec_Temp, "0.00")
        Else
            ' Anything IsNumeric rejects cancels the focus change, so focus stays in the box until
            ' a valid amount is entered or the text is cleared.
            e.Cancel = True
            erp.SetError(txtSettingsMinWage, "Invalid Minimum Wage")
            MessageBox.Show("You must enter a valid minimum wage amount or leave it empty.", "Invalid Minimum Wage", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Writes every settings control back to the company's "Settings" section. Checkbox states are
    ''' stored through CStr as "True" or "False", which FillSettings reads back with CBool.
    ''' </summary>
    Private Sub SaveSettings()
        ' Save the name format.
        go_Company.NameFormat = CType(CType(cboSettingsNameFormat.SelectedItem, cListItem).Id, cEnum.FormatName)
        gu_Core.Co.NameFormat = go_Company.NameFormat
        go_Company.SaveSetting("Settings", "Name Format", CStr(CInt(go_Company.NameFormat)))

        ' Save the After the Fact setting.
        go_Company.SaveSetting("Settings", "After the Fact", CStr(chkSettingsAfterTheFact.Checked))

        ' Save the Payroll Add Incomes.
        go_Company.SaveSetting("Settings", "Add Incomes", CStr(chkSettingsAddIncomes.Checked))

        ' Save the Payroll Add Taxes.
        go_Company.SaveSetting("Settings", "Add Taxes", CStr(chkSettingsAddTaxes.Checked))

        ' Save the Payroll Add Deductions.
        go_Company.SaveSetting("Settings", "Add Deductions", CStr(chkSettingsAddDeductions.Checked))

        ' Save the Leave Checking setting.
        go_Company.SaveSetting("Settings", "Check Leave", CStr(chkSettingsLeaveCheck.Checked))

        ' Save the Min Wage Warning setting.
        go_Company.SaveSetting("Settings", "Min Wage Warning", CStr(chkSettingsMinWage.Checked))

        ' Save the Min Wage setting.
        go_Company.SaveSetting("Settings", "Min Wage", txtSettingsMinWage.Text)

        ' Save the date format.
        go_Company.DateFormat = cboSettingsDateFormat.Text
        ' The date format is the list's text, the format string itself, and it is copied to
        ' gu_Core.Co as well as stored, so both objects hold the same value.
        gu_Core.Co.DateFormat = go_Company.DateFormat
        go_Company.SaveSetting("Settings", "Date Format", go_Company.DateFormat)

        ' Save the Zero Net Pay setting.
        go_Company.SaveSetting("Settings", "Zero Net Pay", CStr(chkSettingsZeroNetPay.Checked))

        ' Save the Negative Net Pay setting.
        go_Company.SaveSetting("Settings", "Negative Net Pay", CStr(chkSettingsNegativeNetPay.Checked))

        ' Save the Backup setting.
        go_Company.SaveSetting("Settings", "Backup", CStr(chkSettingsBackup.Checked))

        ' Save the Automatic Overtime setting.
        go_Company.SaveSetting("Settings", "Automatic Overtime", CStr(chkSettingsOvertime.Checked))

        ' Save the Automatic Last Raise setting.
        go_Company.SaveSetting("Settings", "Automatic Last Raise", CStr(chkSettingsLastRaise.Checked))

        ' Save the email from address setting.
        go_Company.SaveSetting("Settings", "Email From Address", txtSettingsEmail.Text)
        ' Cleared only after every value has been written.
        mb_DirtySettings = False
    End Sub
#End Region

#Region "Federal Methods"
    ''' <summary>
    ''' Loads the federal tab once. It rebuilds the company type list and selects the stored type,
    ''' then loads the EIN, the rounding flag, the who-pays choice and the SSAN flag. Finally it
    ''' lets ReFillFederal label and format the EIN box.
    ''' </summary>
    Private Sub FillFederal()
        Dim li_Item As Integer
        Dim lt_Type As cEnumB.CoType
        Dim ls_Temp As String

        If (Not mb_FilledFederal) Then
            ' Populate the federal types.
            cboFederalType.Items.Clear()
            cboFederalType.DisplayMember = "Display"
            cboFederalType.Items.Add(New cListItem(cGenB.CoTypeAsString(cEnumB.CoType.Company), cEnumB.CoType.Company))
            cboFederalType.Items.Add(New cListItem(cGenB.CoTypeAsString(cEnumB.CoType.Household), cEnumB.CoType.Household))
            cboFederalType.Items.Add(New cListItem(cGenB.CoTypeAsString(cEnumB.CoType.Farm), cEnumB.CoType.Farm))
            cboFederalType.Items.Add(New cListItem(cGenB.CoTypeAsString(cEnumB.CoType.Agent), cEnumB.CoType.Agent))

            ' Get the current setting for federal type.
            lt_Type = CType(CInt(go_Company.GetSetting("Federal", "Company Type", CStr(CInt(cEnumB.CoType.Company)))), cEnumB.CoType)
            For li_Item = 0 To cboFederalType.Items.Count - 1
                If CType(cboFederalType.Items(li_Item), cListItem).Id = lt_Type Then
                    cboFederalType.SelectedIndex = li_Item
                    Exit For
                End If
            Next

            ' Get the federal ein.
            txtFederalEIN.Text = go_Company.GetSetting("Federal", "EIN", "")

            ' Get the current setting for Round Federal.
            ls_Temp = go_Company.GetSetting("Federal", "Round", "0")
            ' Empty stored text is treated as "0" so CBool does not throw on it.
            If (ls_Temp.Length = 0) Then
                ls_Temp = "0"
            End If
            chkFederalRound.Checked = CBool(ls_Temp)

            ' Get the current setting for EIN holder.
            If (CInt(go_Company.GetSetting("Federal", "Household Payer", CStr(1))) = 1) Then
                rdoFederalEmPays.Checked = True
            Else
                rdoFederalCoPays.Checked = True
            End If

            ' Get the Advanced Setting
            mb_FederalAdvUseSSAN = CBool(go_Company.GetSetting("Federal", "Use SSAN", "0"))

            ' Must run after the EIN text is loaded, because ReFillFederal reformats whatever the
            ' box currently holds.
            ReFillFederal()

            mb_DirtyFederal = False
            mb_FilledFederal = True
        End If
    End Sub

    ''' <summary>
    ''' Switches the identifier box between SSAN and EIN modes. The label text changes, and the
    ''' box's current text is reformatted with cGen.FormatString in the matching form rather than
    ''' cleared.
    ''' </summary>
    Private Sub ReFillFederal()
        Dim ls_Temp As String

        ls_Temp = txtFederalEIN.Text
        If (mb_FederalAdvUseSSAN) Then
            lblFederalEIN.Text = "Social Security Number:"
            txtFederalEIN.Text = cGen.FormatString(ls_Temp, cEnum.ValidateDataType.String_SSAN, False)
        Else
            lblFederalEIN.Text = "Federal Employer Identification Number:"
            txtFederalEIN.Text = cGen.FormatString(ls_Temp, cEnum.ValidateDataType.String_EIN, False)
        End If
    End Sub

    Private Sub btnFederalAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnFederalAdvanced.Click
        ' The dialog receives mb_CanModify in its constructor and is seeded with the current SSAN
        ' flag before it is shown.
        Dim lfrm_Adv As New frmCoModAdvFederal(mb_CanModify)

        lfrm_Adv.chkSSAN.Checked = mb_FederalAdvUseSSAN
        ' Only an OK result applies the dialog's choice, reformats the box and marks the federal
        ' tab dirty; any other result leaves everything unchanged.
        If (lfrm_Adv.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            mb_FederalAdvUseSSAN = lfrm_Adv.chkSSAN.Checked
            ReFillFederal()

            mb_DirtyFederal = True
        End If
    End Sub
#End Region

End Class
