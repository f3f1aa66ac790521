' Loads the global default invoice options held in mo_DefOptSerBur into this form, keeps dependent
' controls enabled, disabled or mirrored while the user edits, and writes the controls back to
' mo_DefOptSerBur before persisting them over go_Program.Connection. The Load handler calls
' Display, which fills the sort and state lists, copies each stored value into a control and sets
' enabled states; Save reads the same controls back in the other direction. The basic and
' alternative client panels hold paired controls (chkBasicInfo and chkABasicInfo, chkIncCoNum and
' chkAIncNum, txtCoNum and txtACoId) whose change handlers copy values across. mb_frmDirty is
' raised by the check handlers and cleared by Display and Save, and it decides whether closing
' asks to save. After OK, or after closing through the save prompt, a new frmDefaultInvSetup is
' shown when clsCMain.ClearAllForms is true.
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGenB

Partial Public Class frmDefaultInvOpt
    Inherits System.Windows.Forms.Form

#Region " Event Handlers"

    ''' <summary>
    ''' Turns Enter (character code 13) into a Tab keystroke for the listed check boxes, radio
    ''' buttons, combo and text boxes when Setting_TabOnEnter is on, so Enter moves focus to the
    ''' next control instead of reaching the control itself.
    ''' </summary>
    Private Sub AddressKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtCoNum.KeyPress, chkIncCoNum.KeyPress, txtTerms.KeyPress, txtMemo.KeyPress, _
        chkPntTerm.KeyPress, chkPntMemo.KeyPress, chkBasicInfo.KeyPress, chkPntClnt.KeyPress, _
        cmbSort.KeyPress, rbUseCoInvNum.KeyPress, chkTermsMemoRO.KeyPress, chkOntheFly.KeyPress, _
        chkInvGridRO.KeyPress, chkInvNumRO.KeyPress, chkModInvRO.KeyPress, chkInvDateRO.KeyPress, _
        chkPreQtyRO.KeyPress, chkUseSerBur.KeyPress, rbUseGlbInvNum.KeyPress, rbNoInvNum.KeyPress, _
        chkEHFile.KeyPress, chkUseLSuffix.KeyPress, chkIncCoEmail.KeyPress, chkUseDPD.KeyPress, _
        rbMsgDate.KeyPress, rbMsgNum.KeyPress, rbNumDate.KeyPress, rbMsgNumDate.KeyPress, _
        rbMsg.KeyPress, chkAIncNum.KeyPress, chkABasicInfo.KeyPress

        ' And does not short-circuit, so Setting_TabOnEnter is read on every key press, not only
        ' on Enter; e.Handled is set only when the keystroke was replaced, so other keys pass
        ' through unchanged.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter() = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same Enter-to-Tab behaviour as AddressKeyPress, for the client address, e-mail, symbol,
    ''' note, subject and file text boxes.
    ''' </summary>
    Private Sub RemainderKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClntNum.KeyPress, _
        txtName.KeyPress, txtCity.KeyPress, txtStreet2.KeyPress, txtStreet1.KeyPress, txtPostal.KeyPress, txtSymbol.KeyPress, _
        txtEHFile.KeyPress, txtState.KeyPress, txtEMail2.KeyPress, txtEmail1.KeyPress, txtDPDSymbol.KeyPress, txtDPDNote.KeyPress, _
        txtSubMsg.KeyPress, txtACoId.KeyPress

        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter() = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' While mb_ValidationOn is set and the user has Setting_AutoCapitals on, rewrites the text
    ''' through ProperNoun when focus leaves the box; the cast to TextBox holds because every
    ''' control in the Handles list is a text box.
    ''' </summary>
    Private Sub AddressTextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCity.Validating, txtStreet1.Validating, txtStreet2.Validating, txtCoNum.Validating, txtTerms.Validating, txtMemo.Validating, txtSubMsg.Validating
        If mb_ValidationOn Then
            If go_User.Setting_AutoCapitals Then
                CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prompts to save only when mb_frmDirty is set; a clean form closes without a question and
    ''' without opening the setup form from here.
    ''' </summary>
    Private Sub frm_closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim lo_Dialog As DialogResult
        Dim lo_StartOver As frmDefaultInvSetup
        If mb_frmDirty Then
            lo_Dialog = MessageBox.Show("Would you like to save changes?", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' The flag is cleared before Me.Close because Close raises Closing again on this
            ' handler; with the flag false the second pass skips the prompt instead of asking
            ' twice.
            mb_frmDirty = False
            If lo_Dialog = DialogResult.Yes Then 'save
                ' Save also clears mb_frmDirty and persists the settings before the close
                ' proceeds.
                Save()
                Me.Close()
                ' When clsCMain.ClearAllForms is true, this form is pushed onto go_FormStack and a
                ' new frmDefaultInvSetup is shown, the same step btnOK_Click takes.
                If clsCMain.ClearAllForms Then
                    lo_StartOver = New frmDefaultInvSetup
                    go_FormStack.Push(Me)
                    lo_StartOver.Show()
                End If
            ElseIf lo_Dialog = DialogResult.No Then
                Me.Close()
                If clsCMain.ClearAllForms Then
                    lo_StartOver = New frmDefaultInvSetup
                    go_FormStack.Push(Me)
                    lo_StartOver.Show()
                End If
            Else 'cancel
                ' Cancel restores the dirty flag so a later close asks again, and e.Cancel keeps
                ' the form open with its edits.
                mb_frmDirty = True
                e.Cancel = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' mb_LoadDone becomes true only after Display has filled every control.
    ''' </summary>
    Private Sub frmDefaultInvOpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Display()
        mb_LoadDone = True
    End Sub

    ''' <summary>
    ''' Closes without saving; any save prompt comes from frm_closing.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim lo_StartOver As frmDefaultInvSetup
        ' The flag is captured before Close because frm_closing clears mb_frmDirty; a dirty form
        ' already opened the setup form in frm_closing on Yes or No, and stays open on Cancel, so
        ' the setup form is opened here only when the form was clean.
        Dim lb_WasDirty As Boolean = mb_frmDirty
        Me.Close()
        If Not lb_WasDirty AndAlso clsCMain.ClearAllForms Then
            lo_StartOver = New frmDefaultInvSetup
            go_FormStack.Push(Me)
            lo_StartOver.Show()
        End If
    End Sub

    ''' <summary>
    ''' Saves unconditionally, then closes; because Save clears mb_frmDirty, frm_closing does not
    ''' prompt.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_StartOver As frmDefaultInvSetup
        Save()
        Me.Close()
        If clsCMain.ClearAllForms Then
            lo_StartOver = New frmDefaultInvSetup
            go_FormStack.Push(Me)
            lo_StartOver.Show()
        End If
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Fills the lists, copies every stored option from mo_DefOptSerBur into its control, sets each
    ''' dependent control's enabled state to match, and finally clears mb_frmDirty. Several
    ''' assignments below raise CheckedChanged handlers further down, so the order of steps matters.
    ''' </summary>
    Private Sub Display()
        Me.Text = "Default Invoice Options (Global)"
        Dim li_i As Integer
        ' Each cListItem pairs a caption with the Id kept in InvSort, and the Ids are not in list
        ' order; for example a stored InvSort of 26 selects index 6, "Date Then Invoice Id
        ' (Numeric), Ascending".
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
        ' FillStates runs before mb_Flag is raised below, so the list is filled before
        ' cmbState_SelectedIndexChanged starts copying choices into txtState.
        FillStates(StateSet.States)

        chkPntMemo.Checked = mo_DefOptSerBur.IncludeMemo
        txtMemo.Text = mo_DefOptSerBur.InvMemo
        chkPntTerm.Checked = mo_DefOptSerBur.IncludeTerms
        txtTerms.Text = mo_DefOptSerBur.InvTerms
        txtEMail2.Text = mo_DefOptSerBur.EMail2
        chkIncCoEmail.Checked = mo_DefOptSerBur.IncCoEmail
        txtSubMsg.Text = mo_DefOptSerBur.ESubMsg
        txtDPDSymbol.Text = mo_DefOptSerBur.DPDSymbol
        txtName.Text = mo_DefOptSerBur.ClientName()
        txtClntNum.Text = mo_DefOptSerBur.ClientNo()
        txtStreet1.Text = mo_DefOptSerBur.CltStreet1
        txtStreet2.Text = mo_DefOptSerBur.CltStreet2
        txtCity.Text = mo_DefOptSerBur.CLtCity
        txtState.Text = mo_DefOptSerBur.State
        txtPostal.Text = mo_DefOptSerBur.CltPostal

        ' Both Id boxes, both basic-info boxes and both include-number boxes load from the same
        ' stored value, since the basic and alternative panels mirror each other.
        txtCoNum.Text = mo_DefOptSerBur.CoNum
        txtACoId.Text = mo_DefOptSerBur.CoNum
        ' Setting chkPntClnt fires chkPntClnt_CheckedChanged, which rewrites the basic-info and
        ' number boxes; BasicInfo and then IncludeCoNum are assigned after it so the stored values
        ' land last, and each of those assignments can fire its own handler in turn.
        chkPntClnt.Checked = mo_DefOptSerBur.AlterInfo
        chkBasicInfo.Checked = mo_DefOptSerBur.BasicInfo
        chkABasicInfo.Checked = mo_DefOptSerBur.BasicInfo
        chkIncCoNum.Checked = mo_DefOptSerBur.IncludeCoNum
        chkAIncNum.Checked = mo_DefOptSerBur.IncludeCoNum

        chkUseLSuffix.Checked = mo_DefOptSerBur.UseLSuffix
        chkEHFile.Checked = mo_DefOptSerBur.UseEHFile
        chkUseSerBur.Checked = mo_DefOptSerBur.UseSerBur
        chkInvDateRO.Checked = mo_DefOptSerBur.ROInvDate
        chkInvGridRO.Checked = mo_DefOptSerBur.ROInvGrid
        chkInvNumRO.Checked = mo_DefOptSerBur.ROInvNum
        chkModInvRO.Checked = mo_DefOptSerBur.ROModInv
        chkOntheFly.Checked = mo_DefOptSerBur.OntheFly
        chkPreQtyRO.Checked = mo_DefOptSerBur.ROPreQty
        chkTermsMemoRO.Checked = mo_DefOptSerBur.ROTermsMemo
        chkUseDPD.Checked = mo_DefOptSerBur.UseDPD
        chkRFCount.Checked = mo_DefOptSerBur.RFCount
        chkAlwaysDefItm.Checked = mo_DefOptSerBur.AlwaysDefItm
        chkAlwaysDefOpt.Checked = mo_DefOptSerBur.AlwaysDefOpt
        chkUseMasterOnly.Checked = mo_DefOptSerBur.UseMasterOnly
        dpkTrnNote.Value = mo_DefOptSerBur.TrnNoteDate
        txtEHFile.Text = mo_DefOptSerBur.EHFile
        txtSubMsg.Text = mo_DefOptSerBur.ESubMsg
        txtSymbol.Text = mo_DefOptSerBur.SurSymbol
        txtDPDNote.Text = mo_DefOptSerBur.DPDNote

        ' From here on cmbState_SelectedIndexChanged copies a chosen state into txtState.
        mb_Flag = True
        ' Any ESubject value other than the four named ones shows rbMsgNumDate, matching the final
        ' branch in Save.
        If (mo_DefOptSerBur.ESubject = clsDefOptSerBur.ESubjectType.Message) Then
            rbMsg.Checked = True
        ElseIf mo_DefOptSerBur.ESubject = clsDefOptSerBur.ESubjectType.MsgDate Then
            rbMsgDate.Checked = True
        ElseIf mo_DefOptSerBur.ESubject = clsDefOptSerBur.ESubjectType.MsgNum Then
            rbMsgNum.Checked = True
        ElseIf mo_DefOptSerBur.ESubject = clsDefOptSerBur.ESubjectType.DateNum Then
            rbNumDate.Checked = True
        Else
            rbMsgNumDate.Checked = True
        End If
        ' 101 selects rbUseCoInvNum, 100 rbUseGlbInvNum and any other value rbNoInvNum; Save
        ' writes 102 for that last choice, so a stored 0, for example, is saved back as 102.
        If mo_DefOptSerBur.GlbNumUse = 101 Then
            rbUseCoInvNum.Checked = True
        ElseIf mo_DefOptSerBur.GlbNumUse = 100 Then
            rbUseGlbInvNum.Checked = True
        Else
            rbNoInvNum.Checked = True
        End If

        With cmbSort
            ' If no item's Id equals InvSort, nothing is selected. Save reads the Id of
            ' SelectedItem only when an item is selected, and otherwise keeps the stored value.
            For li_i = 0 To .Items.Count - 1
                If CType(.Items(li_i), cListItem).Id = mo_DefOptSerBur.InvSort Then
                    .SelectedIndex = li_i
                    Exit For
                End If
            Next
        End With
        ' These blocks set enabled state from the loaded check values; chkPntMemo and chkPntClnt
        ' apply similar logic again in their CheckedChanged handlers when the user changes them.
        If chkEHFile.Checked = True Then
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
        If chkUseDPD.Checked = True Then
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

        If chkPntTerm.Checked = True Then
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

        ' With chkPntClnt checked the alternative panel is active: the basic-info and Id controls
        ' are disabled and take their values from the alternative ones, and txtACoId is editable
        ' only when both chkABasicInfo and chkAIncNum are checked.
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
            If chkABasicInfo.Checked Then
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
            ' With chkPntClnt unchecked the basic panel is active: the alternative controls are
            ' disabled and copied from the basic ones, and txtCoNum and chkIncCoNum are enabled
            ' only when chkBasicInfo is checked.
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


        End If

        ' The check assignments above raise handlers that set mb_frmDirty, so it is cleared last;
        ' without this, closing an unchanged form would ask to save.
        mb_frmDirty = False
    End Sub 'Display

    ''' <summary>
    ''' Replaces cmbState's items with the names StateNames returns for the given set.
    ''' </summary>
    Private Sub FillStates(ByVal ao_State As StateSet)

        Dim ls_aState As String()
        Dim li_i As Integer
        ls_aState = StateNames(ao_State)
        Me.cmbState.Items.Clear()
        ' The loop starts at 1, so element 0 of the array is never added; an array with upper
        ' bound 4 adds four entries.
        For li_i = 1 To ls_aState.GetUpperBound(0)
            cmbState.Items.Add(ls_aState(li_i))
        Next

    End Sub 'FillStates
    ''' <summary>
    ''' Acts only once Display has set mb_Flag. The chosen entry is cut to its first two characters
    ''' for txtState, so every entry must be at least two characters long or Substring throws; an
    ''' entry beginning "AB" gives "AB".
    ''' </summary>
    Private Sub cmbState_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbState.SelectedIndexChanged
        If mb_Flag Then
            txtState.Text = cmbState.Text.Substring(0, 2)
            ' The combo text is cleared and focus moves to txtState, so the combo serves only as a
            ' picker and txtState holds the value that Save stores.
            cmbState.Text = ""
            txtState.Focus()
        End If
    End Sub 'cmbState_SelectedIndexChanged


    ''' <summary>
    ''' Copies every control back into mo_DefOptSerBur, converts the radio groups and sort choice to
    ''' their stored codes, persists through go_Program.Connection and clears mb_frmDirty.
    ''' </summary>
    Private Sub Save()

        mo_DefOptSerBur.IncludeMemo = CBool(chkPntMemo.Checked)
        mo_DefOptSerBur.InvMemo = CStr(txtMemo.Text)
        mo_DefOptSerBur.IncludeTerms = CBool(chkPntTerm.Checked)
        mo_DefOptSerBur.InvTerms = CStr(txtTerms.Text)
        ' EMail2 is the only value trimmed before storing; the other text boxes are stored as
        ' typed.
        mo_DefOptSerBur.EMail2 = txtEMail2.Text.Trim
        mo_DefOptSerBur.IncCoEmail = chkIncCoEmail.Checked
        mo_DefOptSerBur.ESubMsg = CStr(txtSubMsg.Text)
        mo_DefOptSerBur.ClientName = CStr(txtName.Text)
        mo_DefOptSerBur.ClientNo = CStr(txtClntNum.Text)
        mo_DefOptSerBur.Street1 = CStr(txtStreet1.Text)
        mo_DefOptSerBur.Street2 = CStr(txtStreet2.Text)
        mo_DefOptSerBur.City = CStr(txtCity.Text)
        mo_DefOptSerBur.State = CStr(txtState.Text)
        mo_DefOptSerBur.Postal = CStr(txtPostal.Text)
        mo_DefOptSerBur.DPDNote = CStr(txtDPDNote.Text)
        mo_DefOptSerBur.TrnNoteDate = dpkTrnNote.Value
        mo_DefOptSerBur.CoNum = CStr(txtCoNum.Text)
        mo_DefOptSerBur.SurSymbol = CStr(txtSymbol.Text)
        ' chkIncCoNum and chkBasicInfo are read rather than chkAIncNum and chkABasicInfo, which
        ' their CheckedChanged handlers keep equal to these.
        mo_DefOptSerBur.IncludeCoNum = CBool(chkIncCoNum.Checked)
        mo_DefOptSerBur.AlterInfo = CBool(chkPntClnt.Checked)
        mo_DefOptSerBur.BasicInfo = CBool(chkBasicInfo.Checked)

        mo_DefOptSerBur.UseLSuffix = CBool(chkUseLSuffix.Checked)
        mo_DefOptSerBur.UseEHFile = CBool(chkEHFile.Checked)
        mo_DefOptSerBur.EHFile = CStr(txtEHFile.Text)
        mo_DefOptSerBur.UseSerBur = CBool(chkUseSerBur.Checked)
        mo_DefOptSerBur.UseDPD = CBool(chkUseDPD.Checked)
        mo_DefOptSerBur.ROInvDate = CBool(chkInvDateRO.Checked)
        mo_DefOptSerBur.ROInvGrid = CBool(chkInvGridRO.Checked)
        mo_DefOptSerBur.ROInvNum = CBool(chkInvNumRO.Checked)
        mo_DefOptSerBur.ROModInv = CBool(chkModInvRO.Checked)
        mo_DefOptSerBur.OntheFly = CBool(chkOntheFly.Checked)
        mo_DefOptSerBur.ROPreQty = CBool(chkPreQtyRO.Checked)
        mo_DefOptSerBur.ROTermsMemo = CBool(chkTermsMemoRO.Checked)
        mo_DefOptSerBur.RFCount = CBool(chkRFCount.Checked)
        mo_DefOptSerBur.AlwaysDefItm = CBool(chkAlwaysDefItm.Checked)
        mo_DefOptSerBur.AlwaysDefOpt = CBool(chkAlwaysDefOpt.Checked)
        mo_DefOptSerBur.UseMasterOnly = CBool(chkUseMasterOnly.Checked)
        ' A blank or whitespace-only DPD symbol stores ";" instead; any other text is stored
        ' untrimmed, so " : " keeps its spaces.
        If txtDPDSymbol.Text.Trim = "" Then
            mo_DefOptSerBur.DPDSymbol = ";"
        Else
            mo_DefOptSerBur.DPDSymbol = CStr(txtDPDSymbol.Text)
        End If

        ' If no subject radio button is checked, the final branch stores MsgNumDate.
        If (rbMsg.Checked = True) Then
            mo_DefOptSerBur.ESubject = clsDefOptSerBur.ESubjectType.Message
        ElseIf rbMsgDate.Checked = True Then
            mo_DefOptSerBur.ESubject = clsDefOptSerBur.ESubjectType.MsgDate
        ElseIf rbMsgNum.Checked = True Then
            mo_DefOptSerBur.ESubject = clsDefOptSerBur.ESubjectType.MsgNum
        ElseIf rbNumDate.Checked = True Then
            mo_DefOptSerBur.ESubject = clsDefOptSerBur.ESubjectType.DateNum
        Else
            mo_DefOptSerBur.ESubject = clsDefOptSerBur.ESubjectType.MsgNumDate
        End If
        ' These are the codes Display reads back: 101 and 100 for the two numbering choices, 102
        ' for rbNoInvNum.
        If rbUseCoInvNum.Checked = True Then
            mo_DefOptSerBur.GlbNumUse = 101
        ElseIf rbUseGlbInvNum.Checked = True Then
            mo_DefOptSerBur.GlbNumUse = 100
        Else
            mo_DefOptSerBur.GlbNumUse = 102
        End If
        If cmbSort.SelectedItem IsNot Nothing Then
            mo_DefOptSerBur.InvSort = CType(cmbSort.SelectedItem, cListItem).Id
        End If

        mo_DefOptSerBur.Save(go_Program.Connection)
        ' The flag is cleared only after the save call returns, so if that call throws the form
        ' stays dirty and closing still asks.
        mb_frmDirty = False
    End Sub

    Private Sub btnDefMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub grpTermsMemo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Enables the memo label and box to match the check box and marks the form dirty.
    ''' </summary>
    Private Sub chkPntMemo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPntMemo.CheckedChanged
        If chkPntMemo.Checked Then
            lblMemo.Enabled = True
            txtMemo.Enabled = True
        Else
            lblMemo.Enabled = False
            txtMemo.Enabled = False
        End If
        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' Switches between the basic and the alternative client panels, copying values across the
    ''' paired controls, and marks the form dirty.
    ''' </summary>
    Private Sub chkPntClnt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPntClnt.CheckedChanged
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
            ' Turning the alternative panel on starts with basic info cleared; if chkABasicInfo
            ' changes here, its handler also clears chkBasicInfo, chkIncCoNum and chkAIncNum, so
            ' txtACoId starts disabled.
            chkABasicInfo.Checked = False
            chkBasicInfo.Checked = chkABasicInfo.Checked
            chkIncCoNum.Enabled = False
            chkAIncNum.Enabled = True
            chkIncCoNum.Checked = chkAIncNum.Checked
            lblACoId.Enabled = False
            txtACoId.Enabled = False
            txtCoNum.Enabled = False
            ' txtCoNum takes the alternative Id, and its TextChanged handler copies it straight
            ' back into txtACoId, leaving both equal.
            txtCoNum.Text = txtACoId.Text
            lblAlternative.Visible = True
            grpACoInfo.Enabled = True
            lblCoId.Enabled = False
            If chkABasicInfo.Checked Then
                chkAIncNum.Enabled = True
            Else
                chkAIncNum.Enabled = False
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
            chkABasicInfo.Enabled = False
            chkBasicInfo.Enabled = True
            chkABasicInfo.Checked = chkBasicInfo.Checked()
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


        End If 'if client info is set for CLient or addition to CLient info 
        ' Leaving the alternative panel with basic info cleared on both sides turns basic info
        ' back on; the include-number boxes then follow whether txtCoNum holds non-blank text, so
        ' an Id of only spaces leaves both unchecked.
        If chkPntClnt.Checked = False Then
            If chkABasicInfo.Checked = False Then
                If chkBasicInfo.Checked = False Then
                    chkBasicInfo.Checked = True
                    chkABasicInfo.Checked = True
                    If txtCoNum.Text.Trim() = "" Then
                        chkAIncNum.Checked = False
                        chkIncCoNum.Checked = False
                    Else
                        chkAIncNum.Checked = True
                        chkIncCoNum.Checked = True

                    End If
                End If
            End If
        End If

        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' Copies the alternative basic-info choice into chkBasicInfo; chkBasicInfo_CheckedChanged
    ''' copies it back, and because CheckedChanged fires only on an actual change the pair settles
    ''' after one round instead of recursing.
    ''' </summary>
    Private Sub chkABasicInfo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkABasicInfo.CheckedChanged
        chkBasicInfo.Checked = chkABasicInfo.Checked
        If chkABasicInfo.Checked Then
            If chkPntClnt.Checked Then
                chkAIncNum.Enabled = True
            End If
            ' Checking basic info also checks both include-number boxes; unchecking clears them
            ' and disables chkAIncNum.
            chkAIncNum.Checked = True
            chkIncCoNum.Checked = True

        Else

            chkIncCoNum.Checked = False
            chkAIncNum.Enabled = False
            chkAIncNum.Checked = False
        End If
        mb_frmDirty = True
    End Sub 'aBasicInfo
    Private Sub txtPostal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPostal.TextChanged

    End Sub
    ''' <summary>
    ''' Mirrors into chkABasicInfo the same way chkABasicInfo_CheckedChanged mirrors back.
    ''' </summary>
    Private Sub chkBasicInfo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBasicInfo.CheckedChanged
        'if Basic Info is checked then CoNum is also checked.
        chkABasicInfo.Checked = chkBasicInfo.Checked
        If chkBasicInfo.Checked Then
            chkIncCoNum.Checked = True
            ' The number controls are enabled only while the basic panel is active; with
            ' chkPntClnt checked the alternative panel owns them.
            If chkPntClnt.Checked = False Then
                chkIncCoNum.Enabled = True
                txtCoNum.Enabled = True
            End If
        Else
            ' Unchecking clears and disables the include-number box and the Id box.
            chkIncCoNum.Checked = False
            chkIncCoNum.Enabled = False
            txtCoNum.Enabled = False

        End If


        mb_frmDirty = True

    End Sub
    ''' <summary>
    ''' Keeps chkAIncNum equal to this box; txtCoNum and lblCoId are enabled only when the box is
    ''' checked and chkBasicInfo is enabled, which Display and chkPntClnt_CheckedChanged arrange
    ''' only while chkPntClnt is unchecked.
    ''' </summary>
    Private Sub chkIncCoNum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncCoNum.CheckedChanged
        chkAIncNum.Checked = chkIncCoNum.Checked
        If chkIncCoNum.Checked And chkBasicInfo.Enabled Then
            txtCoNum.Enabled = True
            lblCoId.Enabled = True
        Else
            txtCoNum.Enabled = False
            lblCoId.Enabled = False
        End If
        mb_frmDirty = True
    End Sub
    Private Sub lblBCoNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Counterpart of chkIncCoNum_CheckedChanged for the alternative panel: mirrors into
    ''' chkIncCoNum and enables txtACoId only when chkABasicInfo is enabled, that is while
    ''' chkPntClnt is checked.
    ''' </summary>
    Private Sub chkAIncNum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAIncNum.CheckedChanged
        chkIncCoNum.Checked = chkAIncNum.Checked
        If chkAIncNum.Checked And chkABasicInfo.Enabled Then
            txtACoId.Enabled = True
            lblACoId.Enabled = True
        Else
            txtACoId.Enabled = False
            lblACoId.Enabled = False
        End If
        mb_frmDirty = True
    End Sub
    Private Sub txtACoId_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtCoNum.Text = txtACoId.Text
    End Sub
    ''' <summary>
    ''' Keeps txtACoId equal to txtCoNum on every change, including the load in Display and the
    ''' copies made by chkPntClnt_CheckedChanged.
    ''' </summary>
    Private Sub txtCoNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCoNum.TextChanged
        txtACoId.Text = txtCoNum.Text
    End Sub
    ''' <summary>
    ''' Opens frmSevBurSetup modally with InvFrmRtn.GlublInv; this form waits until it closes.
    ''' </summary>
    Private Sub btnSerBur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerBur.Click
        Dim lo_Service As New frmSevBurSetup(InvFrmRtn.GlublInv)
        lo_Service.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        lo_Service.Dispose()
    End Sub
    ''' <summary>
    ''' Only shows btnGlobal when this option becomes checked; unchecking it leaves the button's
    ''' visibility as it is.
    ''' </summary>
    Private Sub rbUseGlbInvNum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUseGlbInvNum.CheckedChanged
        If rbUseGlbInvNum.Checked Then
            btnGlobal.Visible = True
        End If
    End Sub


#End Region

End Class 'frmDefaultInvOpt
