' Loads, edits and saves a company's invoice options held in mo_CoInOptions. On Load, Display
' fills the sort and state lists and then Fill copies the stored options into the controls and
' sets which controls are enabled; Save copies the controls back and persists them through
' go_Company.Connection. Most CheckedChanged handlers set mb_frmDirty, the closing handler uses it
' to decide whether to prompt, and handlers for the paired plain and A-prefixed checkboxes raise
' each other to keep the pairs in step. OK, Cancel and a confirmed close all end the same way:
' they close this form and, if clsCMain.ClearAllForms succeeds, push it on go_FormStack and open
' either the invoice list or the setup form, chosen by mi_RtnForm.
Imports RenbeTix.Support
Imports RenbeTix.DataObjects
Imports RenbeTix.Biz
Imports RenbeTix.DA

Partial Public Class frmCoInvOpt
    Inherits System.Windows.Forms.Form

    ' Common Form Events

#Region " Form Level Events "

    ''' <summary>
    ''' Handles the checkboxes, radio buttons and some text boxes. When the user's TabOnEnter
    ''' setting is on, Enter (character code 13) is turned into a TAB keystroke, so focus moves to
    ''' the next control, and the Enter itself is marked handled so it does nothing else.
    ''' </summary>
    Private Sub FormKeyPress(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                             Handles txtCoNum.KeyPress, chkIncCoNum.KeyPress, txtTerms.KeyPress, _
                                     txtMemo.KeyPress, chkPntTerm.KeyPress, chkPntMemo.KeyPress, _
                                     chkBasicInfo.KeyPress, chkPntClnt.KeyPress, cmbSort.KeyPress, chkAIncNum.KeyPress, _
                                     rbUseCoInvNum.KeyPress, chkTermsMemoRO.KeyPress, chkOntheFly.KeyPress, _
                                     chkInvGridRO.KeyPress, chkInvNumRO.KeyPress, chkModInvRO.KeyPress, _
                                     chkInvDateRO.KeyPress, chkPreQtyRO.KeyPress, chkUseSerBur.KeyPress, _
                                     rbUseGlbInvNum.KeyPress, rbNoInvNum.KeyPress, rbNumDate.KeyPress, rbMsgNumDate.KeyPress, rbMsg.KeyPress, _
                                     chkEHFile.KeyPress, chkUseLSuffix.KeyPress, chkABasicInfo.KeyPress, chkIncCoEmail.KeyPress, _
                                     rbMsgNum.KeyPress, rbMsgDate.KeyPress, chkUseDPD.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And modMain.go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Has the same body as FormKeyPress but handles a different list of controls, so a change to
    ''' the Enter behaviour must be made in both handlers.
    ''' </summary>
    Private Sub RemainderKeyPress(ByVal sender As Object, ByVal e As _
                                  System.Windows.Forms.KeyPressEventArgs) _
                                  Handles txtClntNum.KeyPress, txtName.KeyPress, _
                                          txtCity.KeyPress, _
                                          txtStreet2.KeyPress, _
                                          txtStreet1.KeyPress, _
                                          txtPostal.KeyPress, txtACoId.KeyPress, txtSubMsg.KeyPress, _
                                          txtSymbol.KeyPress, txtEHFile.KeyPress, txtState.KeyPress, txtEMail2.KeyPress, txtEmail1.KeyPress, txtDPDNote.KeyPress, _
                                          txtDPDSymbol.KeyPress

        If Convert.ToInt32(e.KeyChar) = 13 And modMain.go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Never sets e.Cancel, so focus always leaves. The text is rewritten through cGenB.ProperNoun
    ''' only when mb_ValidationOn and the user's AutoCapitals setting are both on.
    ''' </summary>
    Private Sub FormTextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCoNum.Validating, txtTerms.Validating, txtMemo.Validating, txtName.Validating, txtCity.Validating, txtStreet2.Validating, _
                                                                                                                     txtStreet1.Validating, txtSubMsg.Validating
        If mb_ValidationOn Then
            If modMain.go_User.Setting_AutoCapitals Then
                CType(sender, TextBox).Text = RenbeTix.Support.cGenB.ProperNoun(CType(sender, TextBox).Text)
            End If
        End If
    End Sub

    Private Sub txtPostal_Validating(ByVal sender As Object, ByVal e As _
                                   System.ComponentModel.CancelEventArgs) Handles txtPostal.Validating
        ' The text is reformatted before the validation check and even when validation is off, so
        ' the validator always tests the formatted text.
        txtPostal.Text = FormatString(txtPostal.Text, 1, False) 'Format Postal Code
        If mb_ValidationOn Then
            AddressPostalCode_Validator(e)
        End If
    End Sub

    ''' <summary>
    ''' A failed check sets e.Cancel, which keeps focus in txtPostal, shows the error icon and
    ''' displays a warning box. A passing check clears the error icon that an earlier failure left.
    ''' </summary>
    Private Sub AddressPostalCode_Validator(ByVal e As System.ComponentModel.CancelEventArgs)
        If IsValid(txtPostal.Text, cEnum.ValidateDataType.PostalCode, True) = True Then
            e.Cancel = False
            erp.SetError(txtPostal, "")
            Return
        Else
            e.Cancel = True
            erp.SetError(txtPostal, "Invalid Postal Code")
            MessageBox.Show("Enter a valid postal code.", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

#End Region

    Private Sub frmCoInvOpt_Load(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fill sets many Checked properties, which raise CheckedChanged handlers that set
        ' mb_frmDirty, so the flag is cleared after loading or the form would ask to save without
        ' any user edit.
        Display()
        mb_frmDirty = False
    End Sub

    Private Sub frm_Closing(ByVal sender As Object, _
                            ByVal e As System.ComponentModel.CancelEventArgs) _
                            Handles Me.Closing
        ' Prompts only when there are unsaved edits; a clean close does nothing here and opens no
        ' other form.
        If mb_frmDirty Then
            ' Cleared before the prompt because the Me.Close calls below raise Closing again, and
            ' the nested call must skip the prompt.
            mb_frmDirty = False
            Dim ao_Result As MsgBoxResult
            ao_Result = MsgBox("Would you like to save changes?", MsgBoxStyle.YesNoCancel, "Save")
            If ao_Result = MsgBoxResult.Yes Then
                ' Yes saves first; No closes without saving. Both then run the same navigation as
                ' btnOK_Click.
                Save()
                Me.Close()
                If mi_RtnForm = cEnumB.InvFrmRtn.InvoiceForm Then
                    If clsCMain.ClearAllForms() Then
                        Dim ao_InvList As New frmInvList(0, 0)
                        go_FormStack.Push(Me)
                        ao_InvList.Show()
                    End If
                Else
                    If clsCMain.ClearAllForms() Then
                        Dim ao_Setup As New frmCoInvSetup(cEnumB.InvFrmRtn.SetupForm)
                        go_FormStack.Push(Me)
                        ao_Setup.Show()
                    End If
                End If
            ElseIf ao_Result = MsgBoxResult.No Then
                Me.Close()
                If mi_RtnForm = cEnumB.InvFrmRtn.InvoiceForm Then
                    If clsCMain.ClearAllForms() Then
                        Dim ao_InvList As New frmInvList(0, 0)
                        go_FormStack.Push(Me)
                        ao_InvList.Show()
                    End If
                Else
                    If clsCMain.ClearAllForms() Then
                        Dim ao_Setup As New frmCoInvSetup(cEnumB.InvFrmRtn.SetupForm)
                        go_FormStack.Push(Me)
                        ao_Setup.Show()
                    End If
                End If
            Else
                ' Cancel restores the dirty flag, so a later close prompts again, and stops the
                ' form from closing.
                mb_frmDirty = True
                e.Cancel = True
            End If
        End If
    End Sub

    ' Toolbar Events
    Private Sub btnOK_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnOK.Click
        ' Save clears mb_frmDirty, so the Closing handler raised by Me.Close does not prompt. A
        ' return value equal to InvoiceForm opens frmInvList(0, 0); any other value opens
        ' frmCoInvSetup for the setup form. Either form is shown only when ClearAllForms returns
        ' True, and this form is pushed on go_FormStack first.
        Save()
        Me.Close()
        If mi_RtnForm = cEnumB.InvFrmRtn.InvoiceForm Then
            If clsCMain.ClearAllForms() Then
                Dim ao_InvList As New frmInvList(0, 0)
                go_FormStack.Push(Me)
                ao_InvList.Show()
            End If
        Else
            If clsCMain.ClearAllForms() Then
                Dim ao_Setup As New frmCoInvSetup(cEnumB.InvFrmRtn.SetupForm)
                go_FormStack.Push(Me)
                ao_Setup.Show()
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the flag before Close stops the save prompt. Edits live only in the controls
        ' until Save runs, so mo_CoInOptions keeps its stored values.
        mb_frmDirty = False
        Me.Close()
        If mi_RtnForm = cEnumB.InvFrmRtn.InvoiceForm Then
            If clsCMain.ClearAllForms() Then
                Dim ao_InvList As New frmInvList(0, 0)
                go_FormStack.Push(Me)
                ao_InvList.Show()
            End If
        Else
            If clsCMain.ClearAllForms() Then
                Dim ao_Setup As New frmCoInvSetup(cEnumB.InvFrmRtn.SetupForm)
                go_FormStack.Push(Me)
                ao_Setup.Show()
            End If
        End If
    End Sub

    ' Display Function
    Private Sub Display()

        ' The caption gets the company name only when a company is open; otherwise it keeps its
        ' designer text.
        If go_Company.IsOpen Then
            Me.Text = go_Company.Name & " " & "Invoice Options"
        End If

        ' Each entry is a cListItem whose Id is the stored sort code. Fill searches these Ids to
        ' select the entry for InvSort, and Save writes the selected entry's Id back, so Ids must
        ' not be changed or duplicated.
        With cmbSort
            .DisplayMember = "Display"
            .ValueMember = "Id"
            .Items.Add(New cListItem("Actual Order, Ascending", 30))
            .Items.Add(New cListItem("Actual Order, Decending", 31))
            .Items.Add(New cListItem("Amount, Ascending", 28))
            .Items.Add(New cListItem("Amount, Decending", 29))
            .Items.Add(New cListItem("Date Then Invoice Id (Alphanumeric), Ascending", 24))
            .Items.Add(New cListItem("Date Then Invoice Id (Alphanumeric), Decending", 25))
            .Items.Add(New cListItem("Date Then Invoice Id (Numeric), Ascending", 26))
            .Items.Add(New cListItem("Date Then Invoice Id (Numeric), Decending", 27))
            .Items.Add(New cListItem("Invoice Id (Alphanumeric), Ascending", 20))
            .Items.Add(New cListItem("Invoice Id (Alphanumeric), Decending", 21))
            .Items.Add(New cListItem("Invoice Id (Numeric), Ascending", 22))
            .Items.Add(New cListItem("Invoice Id (Numeric), Decending", 23))
        End With

        ' Both lists must exist before Fill, because Fill selects the cmbSort entry and then sets
        ' mb_Flag, which turns on the cmbState handler.
        FillStates(cEnumB.StateSet.UnitedStates)
        Fill()
    End Sub

    ' Fill Form
    Private Sub Fill()

        ' For a company still in the SetActvAcctNo status, Fill_UseDefault runs before any field
        ' is copied, so the copies below see whatever it changes on mo_CoInOptions. Save later
        ' sets the status to Complete, so this branch does not run again after a save.
        If mo_CoInOptions.CoStatus = cEnum.Status.SetActvAcctNo Then
            mb_KeepAccountNo = False
            Fill_UseDefault()
        End If

        ' A sender address that is empty or only whitespace shows "Left Blank"; any other value is
        ' shown untrimmed.
        If go_Company.GetSetting("Settings", "Email From Address", "").Trim <> "" Then
            lblCoEmailAddress.Text = go_Company.GetSetting("Settings", "Email From Address", "")
        Else
            lblCoEmailAddress.Text = "Left Blank"
        End If

        chkPntMemo.Checked = mo_CoInOptions.IncludeMemo
        txtMemo.Text = mo_CoInOptions.InvMemo
        chkPntTerm.Checked = mo_CoInOptions.IncludeTerms
        txtTerms.Text = mo_CoInOptions.InvTerms
        txtEmail1.Text = mo_CoInOptions.EMail1
        txtEMail2.Text = mo_CoInOptions.EMail2
        chkIncCoEmail.Checked = mo_CoInOptions.IncCoEmail
        txtSubMsg.Text = mo_CoInOptions.ESubMsg
        txtDPDSymbol.Text = mo_CoInOptions.DPDSymbol
        txtName.Text = mo_CoInOptions.ClientName
        txtClntNum.Text = mo_CoInOptions.ClientNo
        txtStreet1.Text = mo_CoInOptions.Street1
        txtStreet2.Text = mo_CoInOptions.Street2
        txtCity.Text = mo_CoInOptions.City
        txtState.Text = mo_CoInOptions.State
        txtPostal.Text = mo_CoInOptions.Postal
        ' The plain controls (txtCoNum, chkBasicInfo, chkIncCoNum) and their A-prefixed twins
        ' inside grpACoInfo load from the same stored fields. Save reads only the plain ones.
        txtCoNum.Text = mo_CoInOptions.CoNum
        txtACoId.Text = mo_CoInOptions.CoNum
        ' When the value changes, this raises chkPntClnt_CheckedChanged, which can force the
        ' basic-info and include-number boxes. The assignments that follow overwrite those forced
        ' values with the stored ones.
        chkPntClnt.Checked = mo_CoInOptions.AlterInfo
        chkBasicInfo.Checked = mo_CoInOptions.BasicInfo
        chkABasicInfo.Checked = mo_CoInOptions.BasicInfo
        ' Comes after the BasicInfo lines on purpose: checking basic info makes its handlers check
        ' both include-number boxes, and these two lines put back the stored IncludeCoNum.
        chkIncCoNum.Checked = mo_CoInOptions.IncludeCoNum
        chkAIncNum.Checked = mo_CoInOptions.IncludeCoNum
        chkUseLSuffix.Checked = mo_CoInOptions.UseLSuffix
        chkEHFile.Checked = mo_CoInOptions.UseEHFile
        chkUseSerBur.Checked = mo_CoInOptions.UseSerBur
        chkInvDateRO.Checked = mo_CoInOptions.ROInvDate
        chkInvGridRO.Checked = mo_CoInOptions.ROInvGrid
        chkInvNumRO.Checked = mo_CoInOptions.ROInvNum
        chkModInvRO.Checked = mo_CoInOptions.ROModInv
        chkOntheFly.Checked = mo_CoInOptions.OntheFly
        chkPreQtyRO.Checked = mo_CoInOptions.ROPreQty
        chkTermsMemoRO.Checked = mo_CoInOptions.ROTermsMemo
        chkUseDPD.Checked = mo_CoInOptions.UseDPD
        chkRFCount.Checked = mo_CoInOptions.RFCount
        chkUseMasterOnly.Checked = mo_CoInOptions.UseMasterOnly
        dpkTrnNote.Value = mo_CoInOptions.TrnNoteDate
        txtEHFile.Text = mo_CoInOptions.EHFile
        txtSubMsg.Text = mo_CoInOptions.ESubMsg
        txtSymbol.Text = mo_CoInOptions.SurSymbol
        txtDPDNote.Text = mo_CoInOptions.DPDNote
        ' From here on, picking a state in cmbState copies its code into txtState. It stays off
        ' while the form is loading.
        mb_Flag = True

        'Checking rbMsg option buttons.
        If mo_CoInOptions.ESubject = 1 Then
            ' ESubject 1 selects rbMsg, 2 rbMsgDate, 3 rbMsgNum and 5 rbNumDate; any other value
            ' selects rbMsgNumDate, which Save writes back as 4. The two mappings must be changed
            ' together.
            rbMsg.Checked = True
        ElseIf mo_CoInOptions.ESubject = 2 Then
            rbMsgDate.Checked = True
        ElseIf mo_CoInOptions.ESubject = 3 Then
            rbMsgNum.Checked = True
        ElseIf mo_CoInOptions.ESubject = 5 Then
            rbNumDate.Checked = True
        Else
            rbMsgNumDate.Checked = True
        End If

        If mo_CoInOptions.GlbNumUse = 101 Then
            ' GlbNumUse 101 selects rbUseCoInvNum and 100 selects rbUseGlbInvNum. Any other value
            ' selects rbNoInvNum, which Save writes as 102.
            rbUseCoInvNum.Checked = True
        ElseIf mo_CoInOptions.GlbNumUse = 100 Then
            rbUseGlbInvNum.Checked = True
        Else
            rbNoInvNum.Checked = True
        End If

        ' Linear search; the first entry with a matching Id is selected. For example, InvSort 26
        ' selects index 6, "Date Then Invoice Id (Numeric), Ascending". If no Id matches, nothing
        ' is selected.
        For i As Integer = 0 To cmbSort.Items.Count - 1
            If CType(cmbSort.Items.Item(i), cListItem).Id = mo_CoInOptions.InvSort Then
                cmbSort.SelectedIndex = i
                Exit For
            End If
        Next i

        ' The export file path, browse button and symbol can be used only while chkEHFile is
        ' checked.
        If chkEHFile.Checked Then
            txtEHFile.ReadOnly = False
            txtEHFile.Enabled = True
            btnBrowse.Enabled = True
            lblSymbol.Enabled = True
            txtSymbol.Enabled = True
        Else
            txtEHFile.ReadOnly = True
            txtEHFile.Enabled = False
            btnBrowse.Enabled = False
            lblSymbol.Enabled = False
            txtSymbol.Enabled = False
        End If

        ' The DPD note and symbol fields can be used only while chkUseDPD is checked.
        If chkUseDPD.Checked Then
            txtDPDNote.ReadOnly = False
            lblDPDNote.Enabled = True
            txtDPDNote.Enabled = True
            lblDPDSymbol.Enabled = True
            txtDPDSymbol.Enabled = True
        Else
            txtDPDNote.ReadOnly = True
            lblDPDNote.Enabled = False
            txtDPDNote.Enabled = False
            lblDPDSymbol.Enabled = False
            txtDPDSymbol.Enabled = False
        End If

        ' Uses the same enabling rule as the chkPntMemo handler below: the terms and memo text can
        ' be edited only while their print boxes are checked.
        If chkPntTerm.Checked Then
            lblTerms.Enabled = True
            txtTerms.Enabled = True
        Else
            lblTerms.Enabled = False
            txtTerms.Enabled = False
        End If

        If chkPntMemo.Checked Then
            lblMemo.Enabled = True
            txtMemo.Enabled = True
        Else
            lblMemo.Enabled = False
            txtMemo.Enabled = False
        End If

        ' Follows chkPntClnt_CheckedChanged but keeps the loaded basic-info state instead of
        ' clearing it. When alternative client info is on, the plain company-number controls are
        ' disabled and take their values from the A-prefixed ones, so Save stores what the user
        ' sees in grpACoInfo.
        If chkPntClnt.Checked Then
            grpACoInfo.Enabled = True
            lblName.Enabled = True
            lblStreet1.Enabled = True
            lblStreet2.Enabled = True
            lblCity.Enabled = True
            lblState.Enabled = True
            lblPostal.Enabled = True
            lblClntNum.Enabled = True
            txtName.Enabled = True
            txtStreet1.Enabled = True
            txtStreet2.Enabled = True
            txtCity.Enabled = True
            cmbState.Enabled = True
            txtState.Enabled = True
            txtPostal.Enabled = True
            txtClntNum.Enabled = True
            chkIncCoNum.Enabled = False
            chkABasicInfo.Enabled = True
            chkBasicInfo.Enabled = False
            chkBasicInfo.Checked = chkABasicInfo.Checked
            chkIncCoNum.Enabled = False
            txtCoNum.Enabled = False
            chkAIncNum.Enabled = True
            chkIncCoNum.Checked = chkAIncNum.Checked
            txtCoNum.Text = txtACoId.Text

            lblAlternative.Visible = True
            grpACoInfo.Enabled = True
            lblCoId.Enabled = False

            ' txtACoId can be edited only when both alternative basic info and its include-number
            ' box are checked.
            If chkABasicInfo.Checked = True Then
                chkAIncNum.Enabled = True
                If chkAIncNum.Checked Then
                    lblACoId.Enabled = True
                    txtACoId.Enabled = True
                Else
                    lblACoId.Enabled = False
                    txtACoId.Enabled = False
                End If
            Else
                chkAIncNum.Enabled = False
                lblACoId.Enabled = False
                txtACoId.Enabled = False
            End If
        Else
            grpACoInfo.Enabled = False
            lblName.Enabled = False
            lblStreet1.Enabled = False
            lblStreet2.Enabled = False
            lblCity.Enabled = False
            lblState.Enabled = False
            lblPostal.Enabled = False
            lblClntNum.Enabled = False
            txtName.Enabled = False
            txtStreet1.Enabled = False
            txtStreet2.Enabled = False
            txtCity.Enabled = False
            cmbState.Enabled = False
            txtState.Enabled = False
            txtPostal.Enabled = False
            txtClntNum.Enabled = False
            chkIncCoNum.Enabled = False
            txtCoNum.Enabled = False
            lblCoId.Enabled = False
            chkABasicInfo.Enabled = False
            chkBasicInfo.Enabled = True
            chkABasicInfo.Checked = chkBasicInfo.Checked
            ' In this mode the plain company-number box and text can be used only while basic info
            ' is checked.
            If chkBasicInfo.Checked Then
                chkIncCoNum.Enabled = True
                txtCoNum.Enabled = True
                lblCoId.Enabled = True
            Else
                chkIncCoNum.Enabled = False
                txtCoNum.Enabled = False
                lblCoId.Enabled = False
            End If
            chkAIncNum.Enabled = False
            ' Copies the plain values into the A-prefixed twins, so turning alternative info on
            ' later starts from the same number and settings.
            chkAIncNum.Checked = chkIncCoNum.Checked
            lblACoId.Enabled = False
            txtACoId.Enabled = False
            txtACoId.Text = txtCoNum.Text

            lblAlternative.Visible = False
            grpACoInfo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the list first so that repeated calls do not add duplicates. The loop starts at index
    ''' 1, so element 0 of the array from cGenB.StateNames is never added; an array with only
    ''' element 0 leaves the list empty.
    ''' </summary>
    Private Sub FillStates(ByVal ao_State As cEnumB.StateSet)
        Dim as_States As String()
        as_States = cGenB.StateNames(ao_State)
        cmbState.Items.Clear()
        For li_x As Integer = 1 To as_States.GetUpperBound(0)
            cmbState.Items.Add(as_States(li_x))
        Next
    End Sub

    ' Fill Form for a State
    Private Sub cmbState_SelectedIndexChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles cmbState.SelectedIndexChanged
        ' The combo works only as a picker: the first two characters of the chosen entry become
        ' the state code in txtState, which is what Save stores. The combo text is then cleared
        ' and focus moves to txtState.
        If mb_Flag = True Then
            txtState.Text = cmbState.Text.Substring(0, 2)
            cmbState.Text = ""
            txtState.Focus()
        End If
    End Sub

    ' Save Form Data
    Private Sub Save()
        ' Copies every control back into mo_CoInOptions. Only the two e-mail addresses are
        ' trimmed; other text is stored as typed.
        mo_CoInOptions.IncludeMemo = chkPntMemo.Checked
        mo_CoInOptions.InvMemo = txtMemo.Text
        mo_CoInOptions.IncludeTerms = chkPntTerm.Checked
        mo_CoInOptions.InvTerms = txtTerms.Text
        mo_CoInOptions.EMail1 = txtEmail1.Text.Trim
        mo_CoInOptions.EMail2 = txtEMail2.Text.Trim
        mo_CoInOptions.IncCoEmail = chkIncCoEmail.Checked
        mo_CoInOptions.ESubMsg = txtSubMsg.Text
        mo_CoInOptions.ClientName = txtName.Text
        mo_CoInOptions.ClientNo = txtClntNum.Text
        mo_CoInOptions.Street1 = txtStreet1.Text
        mo_CoInOptions.Street2 = txtStreet2.Text
        mo_CoInOptions.City = txtCity.Text
        mo_CoInOptions.State = txtState.Text
        mo_CoInOptions.Postal = txtPostal.Text
        mo_CoInOptions.DPDNote = txtDPDNote.Text
        mo_CoInOptions.TrnNoteDate = dpkTrnNote.Value
        mo_CoInOptions.CoNum = txtCoNum.Text
        mo_CoInOptions.SurSymbol = txtSymbol.Text
        mo_CoInOptions.IncludeCoNum = chkIncCoNum.Checked
        mo_CoInOptions.AlterInfo = chkPntClnt.Checked
        mo_CoInOptions.BasicInfo = chkBasicInfo.Checked
        mo_CoInOptions.UseLSuffix = chkUseLSuffix.Checked
        mo_CoInOptions.UseEHFile = chkEHFile.Checked
        mo_CoInOptions.EHFile = txtEHFile.Text
        mo_CoInOptions.UseSerBur = chkUseSerBur.Checked
        mo_CoInOptions.UseDPD = chkUseDPD.Checked
        mo_CoInOptions.ROInvDate = chkInvDateRO.Checked
        mo_CoInOptions.ROInvGrid = chkInvGridRO.Checked
        mo_CoInOptions.ROInvNum = chkInvNumRO.Checked
        mo_CoInOptions.ROModInv = chkModInvRO.Checked
        mo_CoInOptions.OntheFly = chkOntheFly.Checked
        mo_CoInOptions.ROPreQty = chkPreQtyRO.Checked
        mo_CoInOptions.ROTermsMemo = chkTermsMemoRO.Checked
        mo_CoInOptions.RFCount = chkRFCount.Checked
        ' Marking the options Complete means the next Fill skips the SetActvAcctNo default path.
        mo_CoInOptions.CoStatus = cEnum.Status.Complete
        mo_CoInOptions.DPDSymbol = txtDPDSymbol.Text
        ' Both option codes are always written as 1; no control on this form sets them.
        mo_CoInOptions.InvMemoOpt = 1
        mo_CoInOptions.InvTermsOpt = 1
        mo_CoInOptions.UseMasterOnly = chkUseMasterOnly.Checked

        ' The reverse of Fill's ESubject mapping; the fallback radio button is stored as 4.
        If rbMsg.Checked = True Then
            mo_CoInOptions.ESubject = 1
        ElseIf rbMsgDate.Checked = True Then
            mo_CoInOptions.ESubject = 2
        ElseIf rbMsgNum.Checked = True Then
            mo_CoInOptions.ESubject = 3
        ElseIf rbNumDate.Checked = True Then
            mo_CoInOptions.ESubject = 5
        Else
            mo_CoInOptions.ESubject = 4
        End If

        ' The reverse of Fill's GlbNumUse mapping: 101, 100, or 102 for no invoice number.
        If rbUseCoInvNum.Checked Then
            mo_CoInOptions.GlbNumUse = 101
        ElseIf rbUseGlbInvNum.Checked Then
            mo_CoInOptions.GlbNumUse = 100
        Else
            mo_CoInOptions.GlbNumUse = 102
        End If

        ' Fill selects an item only when InvSort matched an Id; with none selected the stored
        ' InvSort is kept.
        If cmbSort.SelectedItem IsNot Nothing Then
            mo_CoInOptions.InvSort = CType(cmbSort.SelectedItem, cListItem).Id
        End If

        ' mb_frmDirty is cleared only after this call returns, so if the save throws, the form
        ' stays dirty and closing will prompt again.
        mo_CoInOptions.Save(go_Company.Connection)
        mb_frmDirty = False
    End Sub

    ' Included Memo CheckBox Checked
    Private Sub chkPntMemo_CheckedChanged(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) Handles chkPntMemo.CheckedChanged
        ' Every change marks the form dirty, including the one Fill causes, which is why Load
        ' clears the flag afterwards.
        If chkPntMemo.Checked = True Then
            lblMemo.Enabled = True
            txtMemo.Enabled = True
        Else
            lblMemo.Enabled = False
            txtMemo.Enabled = False
        End If
        mb_frmDirty = True
    End Sub

    ' Alternative Client Information Included Check Box Checked
    Private Sub chkPntClnt_CheckedChanged(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) Handles chkPntClnt.CheckedChanged
        ' Turning alternative info on unchecks chkABasicInfo. Its handler then unchecks
        ' chkBasicInfo, both include-number boxes and disables chkAIncNum, so the alternative
        ' section starts with basic info off. txtCoNum then takes txtACoId's text.
        If chkPntClnt.Checked = True Then
            grpACoInfo.Enabled = True
            lblName.Enabled = True
            lblStreet1.Enabled = True
            lblStreet2.Enabled = True
            lblCity.Enabled = True
            lblState.Enabled = True
            lblPostal.Enabled = True
            lblClntNum.Enabled = True
            txtName.Enabled = True
            txtStreet1.Enabled = True
            txtStreet2.Enabled = True
            txtCity.Enabled = True
            cmbState.Enabled = True
            txtState.Enabled = True
            txtPostal.Enabled = True
            txtClntNum.Enabled = True
            chkIncCoNum.Enabled = False
            chkABasicInfo.Enabled = True
            chkBasicInfo.Enabled = False
            chkABasicInfo.Checked = False
            chkBasicInfo.Checked = chkABasicInfo.Checked
            chkIncCoNum.Enabled = False
            chkAIncNum.Enabled = True
            chkIncCoNum.Checked = chkAIncNum.Checked
            lblACoId.Enabled = False
            txtACoId.Enabled = False
            txtCoNum.Enabled = False
            txtCoNum.Text = txtACoId.Text

            lblAlternative.Visible = True
            grpACoInfo.Enabled = True
            lblCoId.Enabled = False
            ' After the uncheck above this is always False, so chkAIncNum ends disabled until the
            ' user checks alternative basic info.
            If chkABasicInfo.Checked = True Then
                chkAIncNum.Enabled = True
            Else
                chkAIncNum.Enabled = False
            End If
        Else
            ' Turning alternative info off copies the plain basic-info state into the A-prefixed
            ' box. The plain company-number controls are enabled only if basic info is checked.
            grpACoInfo.Enabled = False
            lblName.Enabled = False
            lblStreet1.Enabled = False
            lblStreet2.Enabled = False
            lblCity.Enabled = False
            lblState.Enabled = False
            lblPostal.Enabled = False
            lblClntNum.Enabled = False
            txtName.Enabled = False
            txtStreet1.Enabled = False
            txtStreet2.Enabled = False
            txtCity.Enabled = False
            cmbState.Enabled = False
            txtState.Enabled = False
            txtPostal.Enabled = False
            txtClntNum.Enabled = False
            chkIncCoNum.Enabled = False
            chkABasicInfo.Enabled = False
            chkBasicInfo.Enabled = True
            chkABasicInfo.Checked = chkBasicInfo.Checked
            If chkBasicInfo.Checked Then
                chkIncCoNum.Enabled = True
                txtCoNum.Enabled = True
                lblCoId.Enabled = True
            Else
                chkIncCoNum.Enabled = False
                txtCoNum.Enabled = False
                lblCoId.Enabled = False
            End If
            chkAIncNum.Enabled = False
            chkAIncNum.Checked = chkIncCoNum.Checked
            lblACoId.Enabled = False
            txtACoId.Enabled = False
            txtACoId.Text = txtCoNum.Text

            lblAlternative.Visible = False
            grpACoInfo.Enabled = False
            lblCoId.Enabled = True
        End If

        ' Basic info is never left fully off once alternative info is off. Checking chkBasicInfo
        ' cascades through both basic-info handlers, which check both include-number boxes. The
        ' include boxes then stay checked only when txtCoNum holds non-blank text: "A12" keeps
        ' them checked, while "  " unchecks them.
        If Not chkPntClnt.Checked And Not chkABasicInfo.Checked And Not chkBasicInfo.Checked Then
            chkBasicInfo.Checked = True
            chkABasicInfo.Checked = True
            If txtCoNum.Text.Trim = "" Then
                chkAIncNum.Checked = False
                chkIncCoNum.Checked = False
            Else
                chkAIncNum.Checked = True
                chkIncCoNum.Checked = True
            End If
        End If
        mb_frmDirty = True
    End Sub

    Private Sub chkABasicInfo_CheckedChanged(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) Handles chkABasicInfo.CheckedChanged
        ' The two basic-info handlers set each other. The loop ends because assigning Checked its
        ' current value raises no event. Checking this box checks both include-number boxes, and
        ' chkAIncNum becomes usable only while alternative info is on. Unchecking clears both
        ' include boxes and disables chkAIncNum.
        chkBasicInfo.Checked = chkABasicInfo.Checked
        If chkABasicInfo.Checked = True Then
            If chkPntClnt.Checked Then
                chkAIncNum.Enabled = True
            End If
            chkAIncNum.Checked = True
            chkIncCoNum.Checked = True
        Else
            chkIncCoNum.Checked = False
            chkAIncNum.Enabled = False
            chkAIncNum.Checked = False
        End If
        mb_frmDirty = True
    End Sub

    Private Sub txtPostal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPostal.TextChanged
    End Sub

    Private Sub chkBasicInfo_CheckedChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles chkBasicInfo.CheckedChanged
        ' Mirrors the A-prefixed box, which raises that box's handler in turn. Checking this box
        ' turns on the include-number box, and enables the plain number controls only when
        ' alternative info is off, because in that mode they are driven from the A-prefixed set.
        ' Unchecking clears the include box and disables both plain number controls.
        chkABasicInfo.Checked = chkBasicInfo.Checked
        If chkBasicInfo.Checked = True Then
            chkIncCoNum.Checked = True
            If (Not chkPntClnt.Checked) Then
                chkIncCoNum.Enabled = True
                txtCoNum.Enabled = True
            End If
        Else
            chkIncCoNum.Checked = False
            chkIncCoNum.Enabled = False
            txtCoNum.Enabled = False
        End If
        mb_frmDirty = True
    End Sub

End Class
