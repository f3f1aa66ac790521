' Loads the mo_Rc record into the form's pages and handles the change, key and validation events
' of their controls. Most Fill routines fill their page once, guarded by an mb_Filled flag, then
' clear the page's mb_Dirty flag, because setting control values raises the change handlers below,
' which set those flags. The Refill routines rebuild the list views from mo_Rc.CmpAL and
' mo_Rc.TaxAL and keep the row whose id equals mi_IdSelected selected. RefillTaxes clears
' mb_FilledStatus, so the status page is rebuilt the next time FillStatus runs. Validating
' handlers tidy text through cGen and cGenB. Only while mb_ValidationOn is True do they reject bad
' data, by cancelling the event and marking the control with erp, and mb_CanModify decides which
' editing controls are enabled.
Option Explicit On 

Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Neodynamic.WinControls.BarcodeProfessional
Imports System.Drawing.Printing
Imports RenbeTix.Support
Imports RenbeTix.Support.cMaestroDevelopment
Imports RenbeTix.Support.cDatabase
Imports RenbeTix.Support.cEnumB

Partial Public Class frmRcMod
    Inherits System.Windows.Forms.Form


#Region " Privates "

    ''' <summary>
    ''' Runs only on the first call, guarded by mb_FilledAccount. It loads the pay-from accounts
    ''' through go_Company.Connection, copies mo_Rc's account fields into the controls and shows the
    ''' panel that matches mo_Rc.FormType.
    ''' </summary>
    Private Sub FillAccount()
        If mb_FilledAccount = True Then Exit Sub
        ' Both date pickers display dates in the company's own date format.
        dtpAccountStart.CustomFormat = go_Company.DateFormat
        dtpAccountTerminated.CustomFormat = go_Company.DateFormat
        Dim sqlAct As New OleDb.OleDbCommand
        sqlAct.Connection = go_Company.Connection
        ' Only aCkAct rows with RecordType 3 are offered as pay-from accounts; the number is
        ' appended to the query text.
        sqlAct.CommandText = "SELECT Id, Title FROM aCkAct WHERE RecordType=" & 3
        Dim myAct As OleDb.OleDbDataReader = sqlAct.ExecuteReader()
        CType(cboAccountPayFrom, ComboBox).DisplayMember = "Display"
        ' Each row becomes a cListItem holding the title and Id, and the reader stays open until
        ' it is closed after the loop.
        Do While myAct.Read()
            cboAccountPayFrom.Items.Add(New cListItem(CStr(myAct("Title")), CInt(myAct("Id"))))
        Loop
        myAct.Close()
        txtAccountNumber.Text = mo_Rc.Account
        Dim mi_Index As Integer
        ' Selects the entry whose Id equals mo_Rc.IdCkAct; with no match the selection is left as
        ' it was, so the pay-from box can show nothing.
        For mi_Index = 0 To cboAccountPayFrom.Items.Count - 1
            If CType(cboAccountPayFrom.Items(mi_Index), cListItem).Id = mo_Rc.IdCkAct Then
                cboAccountPayFrom.SelectedIndex = mi_Index
                Exit For
            End If
        Next
        txtAccountCkMemo.Text = mo_Rc.CkMemo
        chkAccountTerminated.Checked = mo_Rc.IsTerminated
        dtpAccountTerminated.Value = mo_Rc.DateTerminated
        txtAccountReason.Text = mo_Rc.TerminationReason
        ' With MISC the title and start date are filled and the MISC panel is shown; with R the
        ' frequency list is built and the R panel is shown; any other form type shows neither
        ' panel.
        Select Case mo_Rc.FormType
            Case cEnum.Form1099Type.TypeMISC
                txtAccountTitle.Text = mo_Rc.Contract
                dtpAccountStart.Value = mo_Rc.DateStart
                pnlAccountMISC.Visible = True
            Case cEnum.Form1099Type.TypeR
                ' Clearing first makes the list hold exactly these eight entries in this order,
                ' which the SelectedIndex values below rely on; for example, TwelveMonthly is the
                ' fifth entry added, so it is index 4.
                cboAccountFrequency.Items.Clear()
                cboAccountFrequency.Items.Add(cGenB.FrequencyAsString(cEnum.Frequency.Daily))
                cboAccountFrequency.Items.Add(cGenB.FrequencyAsString(cEnum.Frequency.FiftyTwoWeeks))
                cboAccountFrequency.Items.Add(cGenB.FrequencyAsString(cEnum.Frequency.TwentySixBiWeeks))
                cboAccountFrequency.Items.Add(cGenB.FrequencyAsString(cEnum.Frequency.TwentyFourBiMonthly))
                cboAccountFrequency.Items.Add(cGenB.FrequencyAsString(cEnum.Frequency.TwelveMonthly))
                cboAccountFrequency.Items.Add(cGenB.FrequencyAsString(cEnum.Frequency.FourQuarterly))
                cboAccountFrequency.Items.Add(cGenB.FrequencyAsString(cEnum.Frequency.TwoSemiAnnually))
                cboAccountFrequency.Items.Add(cGenB.FrequencyAsString(cEnum.Frequency.OneAnnually))
                ' A frequency outside these eight cases leaves the combo with no selection.
                Select Case mo_Rc.Frequency
                    Case cEnum.Frequency.Daily : cboAccountFrequency.SelectedIndex = 0
                    Case cEnum.Frequency.FiftyTwoWeeks : cboAccountFrequency.SelectedIndex = 1
                    Case cEnum.Frequency.TwentySixBiWeeks : cboAccountFrequency.SelectedIndex = 2
                    Case cEnum.Frequency.TwentyFourBiMonthly : cboAccountFrequency.SelectedIndex = 3
                    Case cEnum.Frequency.TwelveMonthly : cboAccountFrequency.SelectedIndex = 4
                    Case cEnum.Frequency.FourQuarterly : cboAccountFrequency.SelectedIndex = 5
                    Case cEnum.Frequency.TwoSemiAnnually : cboAccountFrequency.SelectedIndex = 6
                    Case cEnum.Frequency.OneAnnually : cboAccountFrequency.SelectedIndex = 7
                End Select
                txtAccountDistributionCodes.Text = mo_Rc.DistributionCodes
                chkAccountIRASEPSIMPLE.Checked = mo_Rc.IsIRASEPSIMPLE
                ' The R panel is moved onto the MISC panel's spot, so both panels occupy the same
                ' place.
                pnlAccountR.Location = pnlAccountMISC.Location
                pnlAccountR.Visible = True
        End Select
        ' The assignments above raise Account_Changed, which sets mb_DirtyAccount, so resetting it
        ' here leaves only later user edits counted as changes.
        mb_DirtyAccount = False
        mb_FilledAccount = True
    End Sub
    ''' <summary>
    ''' Unlike FillTaxes and FillDeductions, this rebuilds the list on every call with no
    ''' filled-flag check; when the record can't be modified the add and delete buttons are turned
    ''' off.
    ''' </summary>
    Private Sub FillCompensations()
        RefillCompensations()
        If mb_CanModify = False Then
            btnCmpAdd.Enabled = False
            btnCmpDelete.Enabled = False
        End If
        mb_FilledCompensations = True
        mb_DirtyCompensations = False
    End Sub
    ''' <summary>
    ''' Clears lsvCmp and adds one row for each active entry of mo_Rc.CmpAL, with the title, an
    ''' amount and then IdCoCmp as columns.
    ''' </summary>
    Private Sub RefillCompensations()
        Dim myItem As ListViewItem
        Dim myCmp As clsRcCmp
        lsvCmp.Items.Clear()
        For Each myCmp In mo_Rc.CmpAL
            If myCmp.Status = cEnum.Status.Active Then
                myItem = New ListViewItem
                myItem.SubItems(0).Text = myCmp.Title
                ' Rate-based calculations show Rate with two to six decimals (12.5 shows as
                ' "12.50", 0.125 as "0.125"); all others show Basis with two decimals (1234.5
                ' shows as "1234.50").
                Select Case myCmp.Calculation
                    Case cEnum.CmpCalculation.Rate, cEnum.CmpCalculation.Units, cEnum.CmpCalculation.UseOfCarAllWorkingMiles
                        myItem.SubItems.Add(Format(myCmp.Rate, "0.00####"))
                    Case Else
                        myItem.SubItems.Add(Format(myCmp.Basis, "0.00"))
                End Select
                myItem.SubItems.Add(myCmp.IdCoCmp)
                ' Items.Add returns the new row, which is selected only when its id equals
                ' mi_IdSelected, so the row chosen before a refill is still chosen afterwards.
                lsvCmp.Items.Add(myItem).Selected = (myCmp.IdCoCmp = mi_IdSelected)
            End If
        Next
        ' More than nine rows set the width to 302; nine or fewer set it to 284.
        If lsvCmp.Items.Count > 9 Then
            lsvCmp.Width = 316 - 14
        Else
            lsvCmp.Width = 316 - 32
        End If
        ' Modify is enabled whenever rows exist, and Delete only when mb_CanModify is True. If no
        ' row matched mi_IdSelected the first row is selected, so a non-empty list always has a
        ' selection. An empty list disables both buttons.
        If lsvCmp.Items.Count > 0 Then
            btnCmpModify.Enabled = True
            btnCmpDelete.Enabled = mb_CanModify
            If lsvCmp.SelectedItems.Count = 0 Then lsvCmp.Items(0).Selected = True
        Else
            btnCmpModify.Enabled = False
            btnCmpDelete.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The list is built only on the first call; the filled and dirty flags are set on every call.
    ''' </summary>
    Private Sub FillTaxes()
        If mb_FilledTaxes = False Then
            RefillTaxes()
            If mb_CanModify = False Then
                btnTaxAdd.Enabled = False
                btnTaxDelete.Enabled = False
            End If
        End If
        mb_FilledTaxes = True
        mb_DirtyTaxes = False
    End Sub
    ''' <summary>
    ''' Lists only active TaxAL entries whose TaxDed is Tax; RefillDeductions lists the Deduction
    ''' entries of the same collection.
    ''' </summary>
    Private Sub RefillTaxes()
        Dim myItem As ListViewItem
        Dim myTax As clsRcTax
        lsvTax.Items.Clear()
        For Each myTax In mo_Rc.TaxAL
            If myTax.Status = cEnum.Status.Active And _
            myTax.TaxDed = cEnum.TaxDed.Tax Then
                myItem = New ListViewItem
                myItem.SubItems(0).Text = myTax.Title
                Select Case myTax.Calculation
                    ' Percent calculations show Rate followed by a literal percent sign; because
                    ' "\%" is escaped, the value isn't scaled, so 5.25 shows as "5.25%". Auto1 and
                    ' Auto2 leave the amount blank, and all others show Basis.
                    Case cEnum.TaxCalculation.PercentGross, cEnum.TaxCalculation.PercentNet
                        myItem.SubItems.Add(Format(myTax.Rate, "#0.00####\%"))
                    Case cEnum.TaxCalculation.Auto1, cEnum.TaxCalculation.Auto2
                        myItem.SubItems.Add("")
                    Case Else
                        myItem.SubItems.Add(Format(myTax.Basis, "0.00"))
                End Select
                ' The third column stays blank and the fourth carries IdCoTax; lsvDed uses the
                ' same layout.
                myItem.SubItems.Add("")
                myItem.SubItems.Add(myTax.IdCoTax)
                lsvTax.Items.Add(myItem).Selected = myTax.IdCoTax = mi_IdSelected
            End If
        Next
        If lsvTax.Items.Count > 9 Then
            lsvTax.Width = 316 - 14
        Else
            lsvTax.Width = 316 - 32
        End If
        If lsvTax.Items.Count > 0 Then
            btnTaxModify.Enabled = True
            btnTaxDelete.Enabled = mb_CanModify
            If lsvTax.SelectedItems.Count = 0 Then lsvTax.Items(0).Selected = True
        Else
            btnTaxModify.Enabled = False
            btnTaxDelete.Enabled = False
        End If
        ' Because the tax list may have changed, the status page is marked unfilled so that the
        ' next FillStatus rebuilds it.
        mb_FilledStatus = False
    End Sub
    ''' <summary>
    ''' Rebuilds only while mb_FilledStatus is False, which is the case on the first call and after
    ''' RefillTaxes has run.
    ''' </summary>
    Private Sub FillStatus()
        If mb_FilledStatus = True Then Exit Sub
        ReFillStatus()
        mb_FilledStatus = True
        mb_DirtyStatus = False
    End Sub
    ''' <summary>
    ''' Derives the federal and state filing controls from the active taxes in mo_Rc.TaxAL.
    ''' </summary>
    Private Sub ReFillStatus()
        Dim myTax As clsRcTax
        Dim myTaxInfo As clsSpStateTaxInfo

        ' mb_RefillStatus is False while the combo is rebuilt and is set True just before
        ' SelectedIndex is assigned at the end, so the selection change raised by that assignment
        ' sees it as True.
        mb_RefillStatus = False
        CType(cboStatusState, ComboBox).DisplayMember = "StateName"
        cboStatusState.Items.Clear()

        ' Both groups start disabled and are enabled, subject to mb_CanModify, only when at least
        ' one active tax with that anchor exists.
        grpStatusFederal.Enabled = False
        grpStatusState.Enabled = False
        For Each myTax In mo_Rc.TaxAL
            If myTax.Status = cEnum.Status.Active Then
                Select Case myTax.Anchor
                    Case cEnum.TaxAnchor.Federal
                        ' MaritalStatus is used directly as the filing combo index; if several
                        ' active federal taxes exist, the last one's values remain.
                        cboStatusFedFiling.SelectedIndex = myTax.MaritalStatus
                        txtStatusFedExemptions.Text = CStr(myTax.ExemptionsA)
                        grpStatusFederal.Enabled = mb_CanModify
                    Case cEnum.TaxAnchor.State
                        ' Each active state tax adds one entry built from its TaxState, so two
                        ' state taxes give two entries.
                        myTaxInfo = New clsSpStateTaxInfo(myTax.TaxState)
                        cboStatusState.Items.Add(myTaxInfo)
                        grpStatusState.Enabled = mb_CanModify
                End Select
            End If
        Next
        ' With no state tax, a placeholder entry is added so that the SelectedIndex = 0 below has
        ' an item to select.
        If cboStatusState.Items.Count = 0 Then
            myTaxInfo = New clsSpStateTaxInfo("")
            cboStatusState.Items.Add(myTaxInfo)
        End If
        mb_RefillStatus = True
        cboStatusState.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Follows the same pattern as FillTaxes, but for the deductions list.
    ''' </summary>
    Private Sub FillDeductions()
        If mb_FilledDeductions = False Then
            RefillDeductions()
            If mb_CanModify = False Then
                btnDedAdd.Enabled = False
                btnDedDelete.Enabled = False
            End If
        End If
        mb_FilledDeductions = True
        mb_DirtyDeductions = False
    End Sub
    ''' <summary>
    ''' Works like RefillTaxes but lists Deduction entries and shows percent rates without a percent
    ''' sign (2.5 shows as "2.50"); unlike RefillTaxes, it doesn't reset mb_FilledStatus.
    ''' </summary>
    Private Sub RefillDeductions()
        Dim myItem As ListViewItem
        Dim myTax As clsRcTax
        lsvDed.Items.Clear()
        For Each myTax In mo_Rc.TaxAL
            If myTax.Status = cEnum.Status.Active And _
            myTax.TaxDed = cEnum.TaxDed.Deduction Then
                myItem = New ListViewItem
                myItem.SubItems(0).Text = myTax.Title
                Select Case myTax.Calculation
                    Case cEnum.TaxCalculation.PercentGross, cEnum.TaxCalculation.PercentNet
                        myItem.SubItems.Add(Format(myTax.Rate, "0.00####"))
                    Case Else
                        myItem.SubItems.Add(Format(myTax.Basis, "0.00"))
                End Select
                myItem.SubItems.Add("")
                myItem.SubItems.Add(myTax.IdCoTax)
                lsvDed.Items.Add(myItem).Selected = (myTax.IdCoTax = mi_IdSelected)
            End If
        Next
        If lsvDed.Items.Count > 9 Then
            lsvDed.Width = 316 - 14
        Else
            lsvDed.Width = 316 - 32
        End If
        If lsvDed.Items.Count > 0 Then
            btnDedModify.Enabled = True
            btnDedDelete.Enabled = mb_CanModify
            If lsvDed.SelectedItems.Count = 0 Then lsvDed.Items(0).Selected = True
        Else
            btnDedModify.Enabled = False
            btnDedDelete.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' On the first call, custom slot i (0 to 7) takes its label title and input mode from
    ''' clsCoCustom(cEnumB.EmRc.cCustom, i), and the values are then copied from mo_Rc.
    ''' </summary>
    Private Sub FillCustom()
        ' Set values on custom page
        Dim myCustom As clsCoCustom
        If mb_FilledCustom = False Then
            myCustom = New clsCoCustom(cEnumB.EmRc.cCustom, 0)
            lblCustom0.Text = myCustom.Title
            inp0.Mode = myCustom.FieldType
            myCustom = New clsCoCustom(cEnumB.EmRc.cCustom, 1)
            lblCustom1.Text = myCustom.Title
            inp1.Mode = myCustom.FieldType
            myCustom = New clsCoCustom(cEnumB.EmRc.cCustom, 2)
            lblCustom2.Text = myCustom.Title
            inp2.Mode = myCustom.FieldType
            myCustom = New clsCoCustom(cEnumB.EmRc.cCustom, 3)
            lblCustom3.Text = myCustom.Title
            inp3.Mode = myCustom.FieldType
            myCustom = New clsCoCustom(cEnumB.EmRc.cCustom, 4)
            lblCustom4.Text = myCustom.Title
            inp4.Mode = myCustom.FieldType
            myCustom = New clsCoCustom(cEnumB.EmRc.cCustom, 5)
            lblCustom5.Text = myCustom.Title
            inp5.Mode = myCustom.FieldType
            myCustom = New clsCoCustom(cEnumB.EmRc.cCustom, 6)
            lblCustom6.Text = myCustom.Title
            inp6.Mode = myCustom.FieldType
            myCustom = New clsCoCustom(cEnumB.EmRc.cCustom, 7)
            lblCustom7.Text = myCustom.Title
            inp7.Mode = myCustom.FieldType
            ' mo_Rc.GetCustom runs only when mo_Rc has not yet made its custom values available.
            If mo_Rc.CustomAvailable = False Then mo_Rc.GetCustom()
            inp0.Text = mo_Rc.Custom0
            inp1.Text = mo_Rc.Custom1
            inp2.Text = mo_Rc.Custom2
            inp3.Text = mo_Rc.Custom3
            inp4.Text = mo_Rc.Custom4
            inp5.Text = mo_Rc.Custom5
            inp6.Text = mo_Rc.Custom6
            inp7.Text = mo_Rc.Custom7
        End If
        ' Enabled states are reapplied on every call, not only the first, so they follow the
        ' current mb_CanModify.
        lblCustom0.Enabled = mb_CanModify
        inp0.Enabled = mb_CanModify
        lblCustom1.Enabled = mb_CanModify
        inp1.Enabled = mb_CanModify
        lblCustom2.Enabled = mb_CanModify
        inp2.Enabled = mb_CanModify
        lblCustom3.Enabled = mb_CanModify
        inp3.Enabled = mb_CanModify
        lblCustom4.Enabled = mb_CanModify
        inp4.Enabled = mb_CanModify
        lblCustom5.Enabled = mb_CanModify
        inp5.Enabled = mb_CanModify
        lblCustom6.Enabled = mb_CanModify
        inp6.Enabled = mb_CanModify
        lblCustom7.Enabled = mb_CanModify
        inp7.Enabled = mb_CanModify
        mb_FilledCustom = True
        mb_DirtyCustom = False
    End Sub
    ''' <summary>
    ''' The text is loaded only on the first call, so edits survive a revisit to the page; the
    ''' enabled states are reapplied each time.
    ''' </summary>
    Private Sub FillNotes()
        If mb_FilledNotes = False Then
            ' Initialize dirty flag
            txtNotes.Text = mo_Rc.Notes
            mb_FilledNotes = True
            mb_DirtyNotes = False
        End If
        txtNotes.Enabled = mb_CanModify
        btnNotesNew.Enabled = mb_CanModify
    End Sub
#End Region

#Region " Name Events "

    ''' <summary>
    ''' Any edit on the name page clears the error marks from all four validated controls, so a
    ''' flagged field loses its mark as soon as the user changes any of these controls.
    ''' </summary>
    Private Sub Name_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged, _
    txtMiddleName.TextChanged, txtLastName.TextChanged, cboPrefix.TextChanged, _
    cboSuffix.TextChanged, txtSSAN.TextChanged, _
    txtFederalEIN.TextChanged, cboStatus.SelectedIndexChanged, _
    chkDefaultRc.CheckStateChanged
        ' If any data changes, remove any error flags
        erp.SetError(txtLastName, "")
        erp.SetError(txtSSAN, "")
        erp.SetError(txtFederalEIN, "")
        erp.SetError(cboStatus, "")
        mb_DirtyName = True
    End Sub
    ''' <summary>
    ''' Checking or unchecking any group box counts as an edit of the name page.
    ''' </summary>
    Private Sub chkGroup_CheckedChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    chkGroupA.CheckedChanged, chkGroupB.CheckedChanged, chkGroupC.CheckedChanged, _
    chkGroupD.CheckedChanged, chkGroupE.CheckedChanged, chkGroupF.CheckedChanged, _
    chkGroupG.CheckedChanged, chkGroupH.CheckedChanged
        mb_DirtyName = True
    End Sub
    ''' <summary>
    ''' Character code 13 is Enter; when the user's TabOnEnter setting is on, Enter is sent as Tab
    ''' to move focus, and Handled stops the Enter itself from being processed. The other KeyPress
    ''' handlers follow the same pattern.
    ''' </summary>
    Private Sub Name_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFirstName.KeyPress, _
    txtMiddleName.KeyPress, txtLastName.KeyPress, cboPrefix.KeyPress, _
    cboSuffix.KeyPress, txtSSAN.KeyPress, txtFederalEIN.KeyPress, _
    cboStatus.KeyPress, chkDefaultRc.KeyPress
        ' Enter key substitution
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the text through cGenB.ProperNoun only when validation and the AutoCapitals setting
    ''' are both on; it never cancels the event.
    ''' </summary>
    Private Sub Name_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFirstName.Validating, _
    txtMiddleName.Validating, txtLastName.Validating
        If mb_ValidationOn = True Then
            If go_User.Setting_AutoCapitals = True Then
                CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
            End If
        End If
    End Sub
    Private Sub NameCombo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboPrefix.Validating, _
    cboSuffix.Validating
        If mb_ValidationOn = True Then
            If go_User.Setting_AutoCapitals = True Then
                CType(sender, ComboBox).Text = cGenB.ProperNoun(CType(sender, ComboBox).Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The reformatting runs on every validation, even with mb_ValidationOn False; only the
    ''' validity check is gated.
    ''' </summary>
    Private Sub txtFederalEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFederalEIN.Validating
        ' Tidy up
        txtFederalEIN.Text = cGen.FormatString(txtFederalEIN.Text, _
         cEnum.ValidateDataType.DataFederalEIN, False)
        If mb_ValidationOn = True Then
            FederalEIN_VAlidator(e)
        End If
    End Sub
    ''' <summary>
    ''' On an invalid value, e.Cancel keeps focus in the box, erp marks it and a warning is shown;
    ''' Name_TextChanged clears the mark on the next edit.
    ''' </summary>
    Private Sub FederalEIN_VAlidator(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Actual validation
        If cGen.IsValid(txtFederalEIN.Text, _
                           cEnum.ValidateDataType.DataFederalEIN, True) = False Then
            e.Cancel = True
            erp.SetError(txtFederalEIN, "Invalid Federal EIN")
            MessageBox.Show("The federal employer identification number is invalid", _
            "Invalid Federal EIN", MessageBoxButtons.OK, _
             MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the federal EIN: the text is always reformatted, and it is
    ''' checked only while mb_ValidationOn is True.
    ''' </summary>
    Private Sub txtSSAN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSSAN.Validating
        ' Tidy up
        txtSSAN.Text = cGen.FormatString(txtSSAN.Text, _
         cEnum.ValidateDataType.DataSsan, False)
        If mb_ValidationOn = True Then
            SSAN_Validator(e)
        End If
    End Sub
    Private Sub SSAN_Validator(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Actual validation
        If cGen.IsValid(txtSSAN.Text, _
                           cEnum.ValidateDataType.DataSsan, True) = False Then
            e.Cancel = True
            erp.SetError(txtSSAN, "Invalid Social Security Number")
            MessageBox.Show("The social security number is invalid", _
            "Invalid Social Security Number", MessageBoxButtons.OK, _
             MessageBoxIcon.Warning)
        End If
    End Sub

#End Region

#Region " Address Events "

    ''' <summary>
    ''' Any edit to the street, city, state or postal code marks the address page dirty.
    ''' </summary>
    Private Sub Address_TextChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtAddressStreet1.TextChanged, _
    txtAddressStreet2.TextChanged, usrAddressState.TextChanged, _
    txtAddressPostalCode.TextChanged, txtAddressCity.TextChanged
        mb_DirtyAddress = True
    End Sub

    Private Sub Address_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddressStreet1.KeyPress, _
    txtAddressStreet2.KeyPress, usrAddressState.KeyPress, _
    txtAddressPostalCode.KeyPress, txtAddressCity.KeyPress
        ' Enter key substitution
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
    Private Sub address_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAddressStreet1.Validating, _
    txtAddressStreet2.Validating, txtAddressCity.Validating
        If mb_ValidationOn = True Then
            If go_User.Setting_AutoCapitals = True Then
                CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The postal code is only reformatted; it is never rejected, and this step doesn't depend on
    ''' mb_ValidationOn.
    ''' </summary>
    Private Sub txtAddressPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAddressPostalCode.Validating
        ' Tidy up
        txtAddressPostalCode.Text = cGen.FormatString(txtAddressPostalCode.Text, _
         cEnum.ValidateDataType.DataPostalCode, False)
    End Sub

    ''' <summary>
    ''' The advanced dialog receives mo_Rc and mb_CanModify; only an OK result marks the address
    ''' dirty. The dialog is disposed explicitly, because a form shown with ShowDialog is not
    ''' disposed when it closes.
    ''' </summary>
    Private Sub btnAddressAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressAdvanced.Click
        Dim myFrm As New frmRcModAdvAddress(mo_Rc, mb_CanModify)
        If myFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            mb_DirtyAddress = True
        End If
        myFrm.Dispose()
        myFrm = Nothing
    End Sub

#End Region

#Region " Personal Events "

    ''' <summary>
    ''' Text, date-of-birth and sex-option changes all mark the personal page dirty.
    ''' </summary>
    Private Sub Personal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonalContactName.TextChanged, _
    txtPersonalSpouseName.TextChanged, txtPersonalRace.TextChanged, _
    txtPersonalHomePhone.TextChanged, txtPersonalMobilePhone.TextChanged, _
    txtPersonalEmergencyPhone.TextChanged, dtpPersonalDateOfBirth.ValueChanged, _
    rdoPersonalSexMale.CheckedChanged, rdoPersonalSexFemale.CheckedChanged, _
    txtPersonalEmailAddress.TextChanged
        mb_DirtyPersonal = True
    End Sub

    Private Sub Personal_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPersonalContactName.KeyPress, _
    txtPersonalSpouseName.KeyPress, txtPersonalRace.KeyPress, _
    txtPersonalHomePhone.KeyPress, txtPersonalMobilePhone.KeyPress, _
    txtPersonalEmergencyPhone.KeyPress, dtpPersonalDateOfBirth.KeyPress, rdoPersonalSexMale.KeyPress, rdoPersonalSexFemale.KeyPress, _
    txtPersonalEmailAddress.KeyPress
        ' Initiated when a key is pressed
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub Personal_TextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPersonalContactName.Validating, _
    txtPersonalSpouseName.Validating, txtPersonalRace.Validating
        ' Auto format on validate
        If mb_ValidationOn = True Then
            If go_User.Setting_AutoCapitals = True Then
                CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Phone numbers are reformatted only under the AutoTelephone setting; AutoCapitals is not
    ''' consulted here.
    ''' </summary>
    Private Sub Personal_PhoneValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPersonalEmergencyPhone.Validating, _
    txtPersonalHomePhone.Validating, txtPersonalMobilePhone.Validating
        ' Auto format on validate
        If mb_ValidationOn = True Then
            If go_User.Setting_AutoTelephone = True Then
                CType(sender, TextBox).Text = cGen.FormatString(CType(sender, TextBox).Text, _
                    cEnum.ValidateDataType.DataTelephone, False)
            End If
        End If
    End Sub

#End Region

#Region " Account Events "

    ''' <summary>
    ''' The termination date and reason controls are enabled only while the box is checked; the same
    ''' event also reaches Account_Changed.
    ''' </summary>
    Private Sub chkAccountTermination_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAccountTerminated.CheckedChanged
        lblAccountTerminated.Enabled = chkAccountTerminated.Checked
        dtpAccountTerminated.Enabled = chkAccountTerminated.Checked
        lblAccountReason.Enabled = chkAccountTerminated.Checked
        txtAccountReason.Enabled = chkAccountTerminated.Checked
    End Sub
    ''' <summary>
    ''' These handlers also run while FillAccount sets values, which is why FillAccount clears
    ''' mb_DirtyAccount at its end.
    ''' </summary>
    Private Sub Account_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountTitle.TextChanged, _
    cboAccountFrequency.SelectedIndexChanged, cboAccountPayFrom.SelectedIndexChanged, dtpAccountStart.ValueChanged, _
    txtAccountCkMemo.TextChanged, chkAccountIRASEPSIMPLE.CheckedChanged, txtAccountDistributionCodes.TextChanged, _
    txtAccountNumber.TextChanged, txtAccountReason.TextChanged, chkAccountTerminated.CheckedChanged, dtpAccountTerminated.ValueChanged

        mb_DirtyAccount = True
    End Sub
    Private Sub Account_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccountTitle.KeyPress, _
    cboAccountFrequency.KeyPress, cboAccountPayFrom.KeyPress, dtpAccountStart.KeyPress, txtAccountCkMemo.KeyPress, _
    chkAccountIRASEPSIMPLE.KeyPress, txtAccountDistributionCodes.KeyPress, txtAccountNumber.KeyPress, txtAccountReason.KeyPress, _
    chkAccountTerminated.KeyPress, dtpAccountTerminated.KeyPress
        ' Enter key substitution
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Capitalisation depends on both flags, as on the other pages.
    ''' </summary>
    Private Sub Account_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAccountTitle.Validating, _
    txtAccountNumber.Validating, txtAccountDistributionCodes.Validating, txtAccountCkMemo.Validating
        If mb_ValidationOn = True Then
            If go_User.Setting_AutoCapitals = True Then
                CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
            End If
        End If
        ' Upper-casing runs afterwards for whichever of the four boxes is validating, regardless
        ' of mb_ValidationOn, so "7d" becomes "7D" even with AutoCapitals off.
        txtAccountDistributionCodes.Text = txtAccountDistributionCodes.Text.ToUpper
    End Sub

#End Region

#Region " Status Events "

    ''' <summary>
    ''' Selection changes also fire when ReFillStatus sets indices, and FillStatus resets
    ''' mb_DirtyStatus afterwards.
    ''' </summary>
    Private Sub TaxStatus_Changed(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cboStatusFedFiling.SelectedIndexChanged, cboStatusStateFiling.SelectedIndexChanged
        mb_DirtyStatus = True
    End Sub
    ''' <summary>
    ''' Clears the error mark only on the box that changed, then marks the status page dirty.
    ''' </summary>
    Private Sub TaxStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatusFedExemptions.TextChanged, _
    txtStatusExemptionsA.TextChanged, txtStatusExemptionsB.TextChanged
        Dim mtxt_Sender As TextBox = CType(sender, TextBox)
        erp.SetError(mtxt_Sender, "")
        mb_DirtyStatus = True
    End Sub

    Private Sub TaxStatus_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboStatusStateFiling.KeyPress, _
    cboStatusFedFiling.KeyPress, txtStatusFedExemptions.KeyPress, txtStatusExemptionsA.KeyPress, _
    cboStatusState.KeyPress, txtStatusExemptionsB.KeyPress
        ' Initiated when a key is pressed
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Exemption counts are checked as integers only while mb_ValidationOn is True.
    ''' </summary>
    Private Sub txtStatusFedExemptions_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusFedExemptions.Validating
        If mb_ValidationOn = True Then
            TaxStatusFedExemptions_Validator(e)
        End If
    End Sub
    ''' <summary>
    ''' A non-integer entry cancels validation so focus stays in the box, marks the box and warns;
    ''' TaxStatus_TextChanged clears the mark on the next edit.
    ''' </summary>
    Private Sub TaxStatusFedExemptions_Validator(ByVal e As CancelEventArgs)
        If cGen.IsValid(txtStatusFedExemptions.Text, cEnum.ValidateDataType.DataInteger, True) = False Then
            e.Cancel = True
            erp.SetError(txtStatusFedExemptions, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", _
             "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Follows the same integer check as the federal exemptions, applied to txtStatusExemptionsA.
    ''' </summary>
    Private Sub txtStatusExemptionsA_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusExemptionsA.Validating
        If mb_ValidationOn = True Then
            TaxStatusExemptionsA_Validator(e)
        End If
    End Sub
    Private Sub TaxStatusExemptionsA_Validator(ByVal e As CancelEventArgs)
        If cGen.IsValid(txtStatusExemptionsA.Text, cEnum.ValidateDataType.DataInteger, True) = False Then
            e.Cancel = True
            erp.SetError(txtStatusExemptionsA, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", _
             "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Follows the same integer check as the federal exemptions, applied to txtStatusExemptionsB.
    ''' </summary>
    Private Sub txtStatusExemptionsB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusExemptionsB.Validating
        If mb_ValidationOn = True Then
            TaxStatusExemptionsB_Validator(e)
        End If
    End Sub
    Private Sub TaxStatusExemptionsB_Validator(ByVal e As CancelEventArgs)
        If cGen.IsValid(txtStatusExemptionsB.Text, cEnum.ValidateDataType.DataInteger, True) = False Then
            e.Cancel = True
            erp.SetError(txtStatusExemptionsB, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", _
             "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

#End Region
End Class
