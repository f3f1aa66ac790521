' Edits one compensation record (a clsCoCmp) that the caller passes in, as an add when its Id is 0
' and as a modify otherwise. The constructor stores the object and calls Display. Display fills
' the pickers (the box choices depend on the form type), loads every field, lists the active tax
' rows as a checked list, applies the modify permission and clears the dirty flag that its own
' control updates raised. Edits set that flag. Save checks the input, copies the controls back
' onto the object, including report-code bits and per-tax flag bits, and calls the object's Save.
' Closing offers to save a dirty form, and the Id property reports the record's Id afterwards.
Option Strict On
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnum_Solvino
Imports RenbeTix.Support.cEnumB


Partial Public Class frmCoCmpMod

    ''' <summary>
    ''' InitializeComponent must run before Display, which fills and reads the designer's controls;
    ''' mi_Id is captured first so Id reports the incoming value even if the dialog closes without
    ''' saving.
    ''' </summary>
    Public Sub New(ByVal ao_CoCmp As clsCoCmp)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_CoCmp = ao_CoCmp
        mi_Id = mo_CoCmp.Id

        Call Display()

    End Sub

#Region "Class wide Declarations"

    ''' <summary>
    ''' Id reported by the Id property: the object's Id at construction, refreshed after each
    ''' successful Save.
    ''' </summary>
    Private mi_Id As Integer
    ''' <summary>
    ''' Read once in Display from the user's permissions; gates every editable control and the OK
    ''' button.
    ''' </summary>
    Private mb_CanModify As Boolean
    ''' <summary>
    ''' Set by the change handlers, including the ones Display itself triggers, and cleared at the
    ''' end of Display and after Save; Closing prompts only while it is True.
    ''' </summary>
    Private mb_DirtyForm As Boolean
    ''' <summary>
    ''' Record being edited; Save writes the control values back onto this same object before
    ''' calling its Save.
    ''' </summary>
    Private mo_CoCmp As clsCoCmp

#End Region

#Region "Display Methods"

    ''' <summary>
    ''' Filling and selecting controls here raises their change handlers, so the statements below
    ''' are ordered so that later steps overwrite what those handlers did.
    ''' </summary>
    Function Display() As Integer

        mb_CanModify = go_Permissions.Checked(UserPermission.chCanModify)

        ' Starts collapsed at the same size btnAdvanced restores when unchecked, with the list and
        ' technical groups out of view.
        Me.Size = New System.Drawing.Size(512, 224)
        If (mo_CoCmp.Id = 0) Then
            Text = " Add a New Compensation"
        Else
            Text = " Modify a Compensation"
        End If

        With cboCalculation
            .DisplayMember = "Display"
            .Items.Add(New cListItem(CmpCalculationAsString(CmpCalculation.IncreaseByPercent), CInt(CmpCalculation.IncreaseByPercent)))
            .Items.Add(New cListItem(CmpCalculationAsString(CmpCalculation.ReductionMultiplication), CInt(CmpCalculation.ReductionMultiplication)))
            .Items.Add(New cListItem(CmpCalculationAsString(CmpCalculation.Simple), CInt(CmpCalculation.Simple)))
            .Items.Add(New cListItem(CmpCalculationAsString(CmpCalculation.FlatAmount), CInt(CmpCalculation.FlatAmount)))
            .Items.Add(New cListItem(CmpCalculationAsString(CmpCalculation.AmountPerPeriod), CInt(CmpCalculation.AmountPerPeriod)))
        End With
        ' "Other" is offered for every form type; each recognised type then adds its own boxes,
        ' and an unrecognised type offers only "Other".
        With cboBox
            .DisplayMember = "Display"
            .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.Other), CInt(Form1099Box.Other)))
            Select Case mo_CoCmp.FormType
                Case Form1099Type.Misc
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.Rents), CInt(Form1099Box.Rents)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.Royalties), CInt(Form1099Box.Royalties)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.OtherIncome), CInt(Form1099Box.OtherIncome)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.FishingBoatProceeds), CInt(Form1099Box.FishingBoatProceeds)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.MedicalPayments), CInt(Form1099Box.MedicalPayments)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.NonEmployeeComp), CInt(Form1099Box.NonEmployeeComp)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.SubstitutePayments), CInt(Form1099Box.SubstitutePayments)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.NSF), CInt(Form1099Box.NSF)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.GrpTermInsurance), CInt(Form1099Box.GrpTermInsurance)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.GrpProductServicesBnfPlan), CInt(Form1099Box.GrpProductServicesBnfPlan)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.MedSavings), CInt(Form1099Box.MedSavings)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.GrpCrop), CInt(Form1099Box.GrpCrop)))
                Case Form1099Type.Div
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.DiviQualified), CInt(Form1099Box.DiviQualified)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.Sect1202), CInt(Form1099Box.Sect1202)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.CollectiblesGains), CInt(Form1099Box.CollectiblesGains)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.Sect1250Gain), CInt(Form1099Box.Sect1250Gain)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.DiviOrdinary), CInt(Form1099Box.DiviOrdinary)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.DiviTotlCapital), CInt(Form1099Box.DiviTotlCapital)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.NonDividendDistributions), CInt(Form1099Box.NonDividendDistributions)))
                Case Form1099Type.Int
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.IntOnNotes), CInt(Form1099Box.IntOnNotes)))
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.IntPunitive), CInt(Form1099Box.IntPunitive)))
                Case Form1099Type.R
                    .Items.Add(New cListItem(Form1099BoxAsString(Form1099Box.TotalDistribution), CInt(Form1099Box.TotalDistribution)))
            End Select
        End With

        txtTitle.Text = mo_CoCmp.Title
        txtAbbreviation.Text = mo_CoCmp.Abbreviation

        Dim i As Integer
        ' Matches by the numeric Id stored in each cListItem; if the stored method is not among
        ' the five listed, nothing is selected and Save keeps the stored method.
        For i = 0 To cboCalculation.Items.Count - 1
            If CType(cboCalculation.Items(i), cListItem).Id = CInt(mo_CoCmp.Calculation) Then
                cboCalculation.SelectedIndex = i
                Exit For
            End If
        Next i
        ' Selecting a method above already fired cboCalculation_SelectedIndexChanged, which
        ' formatted the still-empty text as zero; this overwrites it with Rate (up to six
        ' decimals) for the rate methods or Basis (two decimals) otherwise, the same split Save
        ' uses to write it back.
        Select Case mo_CoCmp.Calculation
            Case CmpCalculation.IncreaseByPercent, CmpCalculation.ReductionMultiplication, CmpCalculation.FlatAmount
                txtRate.Text = Format(mo_CoCmp.Rate, "0.00####")
            Case Else
                txtRate.Text = Format(mo_CoCmp.Basis, "0.00")
        End Select

        ' Selecting a box fires cboBox_SelectedIndexChanged, which enables only the report-code
        ' check boxes that fit the box and unchecks the rest, so the check states must be loaded
        ' after this.
        For i = 0 To cboBox.Items.Count - 1
            If CType(cboBox.Items(i), cListItem).Id = CInt(mo_CoCmp.Box) Then
                cboBox.SelectedIndex = i
                Exit For
            End If
        Next i

        txtId.Text = CType(mo_CoCmp.Id, String)
        txtStatus.Text = CType(mo_CoCmp.Status, String)
        txtFormType.Text = CType(mo_CoCmp.FormType, String)
        txtAnchor.Text = CType(mo_CoCmp.Anchor, String)
        txtSAnchor.Text = CType(mo_CoCmp.SAnchor, String)
        txtRecordType.Text = CType(mo_CoCmp.RecordType, String)
        ' The text is set before the check boxes because each box's CheckedChanged handler
        ' rebuilds this text from itself; e.g. ReportCode 5120 (4096 + 1024) checks NonMonetary
        ' and QualifiedDividend, and their handlers write back 5120 unchanged.
        txtReportCode.Text = CType(mo_CoCmp.ReportCode, String)
        ' Each check box mirrors one bit of ReportCode; the state is loaded even when the box
        ' handler has disabled that check box.
        chkNonMonetary.Checked = ((mo_CoCmp.ReportCode And 1024) = 1024)
        chkQualifiedDividend.Checked = ((mo_CoCmp.ReportCode And 4096) = 4096)
        chkPostMay5.Checked = ((mo_CoCmp.ReportCode And 8192) = 8192)
        chkIRASEPSIMPLE.Checked = ((mo_CoCmp.ReportCode And 16384) = 16384)

        Dim lo_Cmd As OleDbCommand
        Dim lo_Rec As OleDbDataReader

        lo_Cmd = New OleDbCommand()
        ' Uses the shared company connection, which ExecuteReader requires to be open already.
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Id, Title FROM aCoTax WHERE Status = " & CType(Status.Active, String) & " ORDER BY ListPosition"
        lo_Rec = lo_Cmd.ExecuteReader

        With lst
            .DisplayMember = "Display"
            .ValueMember = "Id"
            Do While (lo_Rec.Read() = True)
                ' A tax row starts checked when cGen.BitCheck reports the bit for its Id set in
                ' the record's Flags.
                If (cGen.BitCheck(mo_CoCmp.Flags, CInt(lo_Rec("Id"))) = True) Then
                    .Items.Add(New cListItem(CType(lo_Rec("Title"), String), CInt(lo_Rec("Id"))), True)
                Else
                    .Items.Add(New cListItem(CType(lo_Rec("Title"), String), CInt(lo_Rec("Id"))), False)
                End If
            Loop
        End With

        ' Closing the reader releases the shared connection for later commands.
        lo_Rec.Close()

        txtTitle.Enabled = mb_CanModify
        txtAbbreviation.Enabled = mb_CanModify

        cboCalculation.Enabled = mb_CanModify
        txtRate.Enabled = mb_CanModify
        cboBox.Enabled = mb_CanModify

        txtStatus.Enabled = mb_CanModify
        txtFormType.Enabled = mb_CanModify
        txtAnchor.Enabled = mb_CanModify
        txtSAnchor.Enabled = mb_CanModify
        txtRecordType.Enabled = mb_CanModify
        txtReportCode.Enabled = mb_CanModify
        lst.Enabled = mb_CanModify
        chkNonMonetary.Enabled = mb_CanModify
        ' And-ing keeps the enablement chosen by the box handler, so these boxes are enabled only
        ' when both the selected box allows them and the user may modify.
        chkQualifiedDividend.Enabled = (chkQualifiedDividend.Enabled And mb_CanModify)
        chkPostMay5.Enabled = (chkPostMay5.Enabled And mb_CanModify)
        chkIRASEPSIMPLE.Enabled = (chkIRASEPSIMPLE.Enabled And mb_CanModify)
        btnOK.Enabled = mb_CanModify

        Me.Location = New Point(fMain.Left + 100, fMain.Top + 100)
        ' Clears the dirty state that the population steps above raised, so an unchanged form
        ' closes without a prompt.
        mb_DirtyForm = False

    End Function

    ''' <summary>
    ''' Yes saves and closes only if Save succeeds; a failed save or Cancel keeps the form open with
    ''' the edits, and No closes without writing anything.
    ''' </summary>
    Private Sub frmCoIncMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If (mb_DirtyForm = True) Then
            Select Case MessageBox.Show("Do you want to save the changes?", "Company Compensation Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    If (Save() = True) Then
                        Me.DialogResult = DialogResult.OK
                        e.Cancel = False
                    Else
                        e.Cancel = True
                    End If
                Case DialogResult.No
                    e.Cancel = False
                Case DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Validates before touching the object, then copies every control onto it, saves it and clears
    ''' the dirty flag; a False result leaves the form open for correction.
    ''' </summary>
    Private Function Save() As Boolean

        Dim ls_Entry As String
        Dim li_I, li_Id As Integer
        Dim li_Flags As String

        ls_Entry = txtTitle.Text.Trim
        If (ls_Entry = "") Then
            MessageBox.Show("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTitle.Focus()
            Return False
        End If
        ' All six technical fields must parse as Integer, so the casts to enums and Integer below
        ' do not fail on their text.
        If (Not (IsWholeNumber(txtStatus.Text) AndAlso IsWholeNumber(txtFormType.Text) AndAlso _
                 IsWholeNumber(txtRecordType.Text) AndAlso IsWholeNumber(txtAnchor.Text) AndAlso _
                 IsWholeNumber(txtSAnchor.Text) AndAlso IsWholeNumber(txtReportCode.Text))) Then
            MessageBox.Show("The internal codes must be whole numbers.", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        mo_CoCmp.Title = txtTitle.Text
        ' A blank abbreviation is taken from the trimmed title, cut to its first eight characters;
        ' e.g. "Consulting Fees" gives "Consulti".
        If (txtAbbreviation.Text.Trim = "") Then
            If (ls_Entry.Length <= 8) Then
                mo_CoCmp.Abbreviation = ls_Entry
            Else
                mo_CoCmp.Abbreviation = ls_Entry.Substring(0, 8)
            End If
        Else
            mo_CoCmp.Abbreviation = txtAbbreviation.Text
        End If

        ' With no method selected the stored method stays, and the text below goes to Basis unless
        ' that stored method is a rate method.
        If (cboCalculation.SelectedItem IsNot Nothing) Then
            mo_CoCmp.Calculation = CType(CType(cboCalculation.SelectedItem, cListItem).Id, CmpCalculation)
        End If
        Select Case mo_CoCmp.Calculation
            Case CmpCalculation.IncreaseByPercent, CmpCalculation.ReductionMultiplication, CmpCalculation.FlatAmount
                mo_CoCmp.Rate = CType(txtRate.Text, Decimal)
            Case Else
                mo_CoCmp.Basis = CType(txtRate.Text, Decimal)
        End Select

        If (cboBox.SelectedItem IsNot Nothing) Then
            mo_CoCmp.Box = CType(CType(cboBox.SelectedItem, cListItem).Id, Form1099Box)
        End If
        mo_CoCmp.Status = CType(txtStatus.Text, Status)
        mo_CoCmp.FormType = CType(txtFormType.Text, Form1099Type)
        mo_CoCmp.RecordType = CType(txtRecordType.Text, RecordType)
        mo_CoCmp.Anchor = CType(txtAnchor.Text, CmpAnchor)
        mo_CoCmp.SAnchor = CType(txtSAnchor.Text, ppCmpAnchor)
        mo_CoCmp.ReportCode = CType(txtReportCode.Text, Integer)

        ' Starts from the stored flags so bits for tax Ids not in the list (rows that are not
        ' active) keep their value; each listed tax then sets or clears its own bit to match its
        ' check.
        li_Flags = mo_CoCmp.Flags
        With lst
            For li_I = 0 To .Items.Count - 1
                li_Id = CType(.Items(li_I), cListItem).Id
                If (.GetItemCheckState(li_I) = CheckState.Checked) Then
                    li_Flags = cGen.BitSet(li_Flags, li_Id)
                Else
                    li_Flags = cGen.BitReset(li_Flags, li_Id)
                End If
            Next li_I
        End With
        mo_CoCmp.Flags = li_Flags

        mo_CoCmp.Save()
        ' Re-read after saving so the Id property reports the object's Id as it stands after Save.
        mi_Id = mo_CoCmp.Id
        ' Cleared so the Closing that follows an OK does not prompt again.
        mb_DirtyForm = False

        Return True

    End Function

    ''' <summary>
    ''' Accepts only text that Integer.TryParse accepts; blank text, "1.5" or a value beyond the
    ''' Integer range fails.
    ''' </summary>
    Private Function IsWholeNumber(ByVal as_Text As String) As Boolean
        Dim li_Value As Integer
        Return Integer.TryParse(as_Text, li_Value)
    End Function

    ''' <summary>
    ''' Lets the caller read the record's Id after the dialog closes, including after an add.
    ''' </summary>
    Public ReadOnly Property Id() As Integer
        Get
            Id = mi_Id
        End Get
    End Property

    ''' <summary>
    ''' On a failed Save the form stays open; on success Save has cleared the dirty flag, so Closing
    ''' does not ask again.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If (Save() = True) Then
            Me.Close()
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting the result closes the modal form and raises Closing, with its save prompt, once.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Checked shows the tax list and the technical group, widening the form for the technical
    ''' fields only when the program is in tech-support mode; unchecked restores the collapsed size
    ''' that Display set.
    ''' </summary>
    Private Sub btnAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.CheckedChanged

        If (btnAdvanced.Checked = True) Then
            If go_Program.TechSupport Then
                Me.Size = New System.Drawing.Size(664, 424)
                grpTech.Visible = True
            Else
                Me.Size = New System.Drawing.Size(512, 424)
                grpTech.Visible = False
            End If
            lblList.Visible = True
            lst.Visible = True
            grp.Visible = True
        Else
            Me.Size = New System.Drawing.Size(512, 224)
            lblList.Visible = False
            lst.Visible = False
            grp.Visible = False
            grpTech.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Val reads the leading number of the text, so non-numeric text counts as 0; e.g. code 0
    ''' becomes 1024 when checked and 1024 goes back to 0 when unchecked, with other bits kept.
    ''' </summary>
    Private Sub chkNonMonetary_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNonMonetary.CheckedChanged

        Dim li_Value As Integer

        li_Value = CInt(Val(txtReportCode.Text))
        If (chkNonMonetary.Checked = True) Then
            li_Value = (li_Value Or 1024)
        Else
            li_Value = (li_Value And (Not 1024))
        End If
        txtReportCode.Text = CType(li_Value, String)
        mb_DirtyForm = True

    End Sub

    ''' <summary>
    ''' Same bit toggle on 4096; e.g. 1024 becomes 5120 when checked and returns to 1024 when
    ''' unchecked.
    ''' </summary>
    Private Sub chkQualifiedDividend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkQualifiedDividend.CheckedChanged

        Dim li_Value As Integer

        li_Value = CInt(Val(txtReportCode.Text))
        If (chkQualifiedDividend.Checked = True) Then
            li_Value = (li_Value Or 4096)
        Else
            li_Value = (li_Value And (Not 4096))
        End If
        txtReportCode.Text = CType(li_Value, String)
        mb_DirtyForm = True

    End Sub

    ''' <summary>
    ''' Same bit toggle on 8192; unchecking clears only that bit and leaves the rest of the code as
    ''' it was.
    ''' </summary>
    Private Sub chkPostMay5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPostMay5.CheckedChanged

        Dim li_Value As Integer

        li_Value = CInt(Val(txtReportCode.Text))
        If (chkPostMay5.Checked = True) Then
            li_Value = (li_Value Or 8192)
        Else
            li_Value = (li_Value And (Not 8192))
        End If
        txtReportCode.Text = CType(li_Value, String)
        mb_DirtyForm = True

    End Sub

    ''' <summary>
    ''' Same bit toggle on 16384; rewriting the text also fires myChanged, so the form is marked
    ''' dirty either way.
    ''' </summary>
    Private Sub chkIRASEPSIMPLE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIRASEPSIMPLE.CheckedChanged

        Dim li_Value As Integer

        li_Value = CInt(Val(txtReportCode.Text))
        If (chkIRASEPSIMPLE.Checked = True) Then
            li_Value = (li_Value Or 16384)
        Else
            li_Value = (li_Value And (Not 16384))
        End If
        txtReportCode.Text = CType(li_Value, String)
        mb_DirtyForm = True

    End Sub

#End Region

#Region "Control Specific Methods"

    ''' <summary>
    ''' When the user's tab-on-Enter setting is on, Enter moves focus to the next control, and
    ''' marking the key handled stops the control's own Enter processing.
    ''' </summary>
    Private Sub myKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtReportCode.KeyPress, cboCalculation.KeyPress, cboBox.KeyPress, txtStatus.KeyPress, _
    txtFormType.KeyPress, txtSAnchor.KeyPress, txtAnchor.KeyPress, txtRecordType.KeyPress, _
    txtTitle.KeyPress, txtAbbreviation.KeyPress, txtRate.KeyPress

        If (Convert.ToInt32(e.KeyChar) = CType(Keys.Enter, Int32) And go_User.Setting_TabOnEnter) Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Applied on leaving the field, so Save sees the recased title.
    ''' </summary>
    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating

        If go_User.Setting_AutoCapitals Then
            txtTitle.Text = cGenB.ProperNoun(txtTitle.Text)
        End If

    End Sub

    Private Sub txtAbbreviation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAbbreviation.Validating

        If go_User.Setting_AutoCapitals Then
            txtAbbreviation.Text = cGenB.ProperNoun(txtAbbreviation.Text)
        End If

    End Sub

    ''' <summary>
    ''' Normalises the rate or amount text on leaving the field; Val turns non-numeric text into 0.
    ''' </summary>
    Private Sub txtRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRate.Validating

        ' With no method selected (a stored method not in the list), Save writes Basis, so the
        ' text is an amount.
        If (cboCalculation.SelectedItem Is Nothing) Then
            txtRate.Text = Format(Val(txtRate.Text), "0.00")
            Exit Sub
        End If
        ' Rate methods keep two to six decimals (0.0525 stays "0.0525", 5 becomes "5.00",
        ' 0.1234567 becomes "0.123457"); every other method shows a two-decimal amount.
        Select Case CType(cboCalculation.SelectedItem, cListItem).Id
            Case CmpCalculation.IncreaseByPercent, CmpCalculation.ReductionMultiplication, _
                 CmpCalculation.OptionalSecondFreeAmount1, CmpCalculation.OptionalSecondFreeAmount2
                txtRate.Text = Format(Val(txtRate.Text), "0.00####")
            Case Else
                txtRate.Text = Format(Val(txtRate.Text), "0.00")
        End Select

    End Sub

    ''' <summary>
    ''' Relabels the field and reformats its current text for the new method, so switching from a
    ''' rate of 0.0525 to an amount method shows "0.05".
    ''' </summary>
    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged

        Select Case CType(cboCalculation.SelectedItem, cListItem).Id
            Case CmpCalculation.IncreaseByPercent, CmpCalculation.ReductionMultiplication, _
                 CmpCalculation.OptionalSecondFreeAmount1, CmpCalculation.OptionalSecondFreeAmount2
                lblRate.Text = "Rate:"
                txtRate.Text = Format(Val(txtRate.Text), "0.00####")
            Case Else
                lblRate.Text = "Amount:"
                txtRate.Text = Format(Val(txtRate.Text), "0.00")
        End Select
        mb_DirtyForm = True

    End Sub

    ''' <summary>
    ''' Any edit of these text fields marks the form dirty, so Closing asks about saving.
    ''' </summary>
    Private Sub myChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtReportCode.TextChanged, txtStatus.TextChanged, _
    txtFormType.TextChanged, txtSAnchor.TextChanged, _
    txtAnchor.TextChanged, txtRecordType.TextChanged, txtTitle.TextChanged, _
    txtAbbreviation.TextChanged, txtRate.TextChanged

        mb_DirtyForm = True

    End Sub

    ''' <summary>
    ''' Enables only the report-code check boxes that apply to the chosen box and unchecks each
    ''' disabled one; unchecking fires its handler, which clears that bit in the report-code text.
    ''' </summary>
    Private Sub cboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBox.SelectedIndexChanged

        Select Case CType(cboBox.SelectedItem, cListItem).Id
            Case Form1099Box.DiviQualified           ' 20
                chkQualifiedDividend.Enabled = True
                chkPostMay5.Enabled = False
                chkPostMay5.Checked = False
                chkIRASEPSIMPLE.Enabled = False
                chkIRASEPSIMPLE.Checked = False
            Case Form1099Box.Sect1250Gain, Form1099Box.Sect121Unrecaptured, Form1099Box.Sect1202, Form1099Box.CollectiblesGains ' 22, 23, 24, 25
                chkQualifiedDividend.Enabled = False
                chkQualifiedDividend.Checked = False
                chkPostMay5.Enabled = True
                chkIRASEPSIMPLE.Enabled = False
                chkIRASEPSIMPLE.Checked = False
            ' Even the check box this case enables is unchecked, so picking this box always starts
            ' with its report-code bit cleared.
            Case Form1099Box.TotalDistribution ' 50
                chkQualifiedDividend.Enabled = False
                chkQualifiedDividend.Checked = False
                chkPostMay5.Enabled = False
                chkPostMay5.Checked = False
                chkIRASEPSIMPLE.Enabled = True
                chkIRASEPSIMPLE.Checked = False
            Case Else
                chkQualifiedDividend.Enabled = False
                chkQualifiedDividend.Checked = False
                chkPostMay5.Enabled = False
                chkPostMay5.Checked = False
                chkIRASEPSIMPLE.Enabled = False
                chkIRASEPSIMPLE.Checked = False
        End Select

        mb_DirtyForm = True

    End Sub

#End Region

#Region "Context Sensitive Help"

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops F1 from passing to the parent, so only this form's topic
    ''' opens.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, _
      ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested

        hlpevent.Handled = True
        ShowHelp()

    End Sub

    ''' <summary>
    ''' The topic follows the record's form type; a form type not listed opens no help.
    ''' </summary>
    Private Sub ShowHelp()

        Select Case mo_CoCmp.FormType
            Case Form1099Type.Misc
                cGenB.ShowHelpTopic(fMain, "CoCmpMISCMod")
            Case Form1099Type.Div
                cGenB.ShowHelpTopic(fMain, "CoCmpDIVMod")
            Case Form1099Type.Int
                cGenB.ShowHelpTopic(fMain, "CoCmpINTMod")
            Case Form1099Type.R
                cGenB.ShowHelpTopic(fMain, "CoCmpRMod")
        End Select

    End Sub

#End Region

End Class
