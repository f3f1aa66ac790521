' Shows one company tax or deduction object in a modal dialog, lets the user edit it, and writes
' the edits back into that object. The constructor stores the object and calls Display, which
' builds the calculation, 1099-box and deposit-line lists and copies the object's values into the
' controls. Save checks the title, copies the control values back into the object, including the
' technical fields in grpTech, and then calls the object's own Save. It also keeps the resulting
' Id, which the caller reads through the Id property after OK. The deposit list comes from the
' company database and is queried again after the deposit editor closes, and then the stored
' deposit line is selected again.
Imports RenbeTix.Support

Partial Public Class frmCoTaxMod

    ''' <summary>
    ''' Marks a blank title in Save, and txtTitle_TextChanged clears the mark as soon as the title
    ''' is edited.
    ''' </summary>
    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

    ''' <summary>
    ''' Set from the object in the constructor and refreshed after the object's Save, so the Id
    ''' property reports whatever Id the object holds after saving.
    ''' </summary>
    Private mi_Id As Int32

    ''' <summary>
    ''' Cleared at the end of Display and again after a successful Save.
    ''' </summary>
    Private mb_DirtyForm As Boolean
    ''' <summary>
    ''' Display reads from this object and Save writes into it; its TaxDed decides the title
    ''' wording, the 1099 boxes offered, the deposit-line filter, the help topic and the filter
    ''' passed to the deposit editor.
    ''' </summary>
    Private mo_CoTax As clsCoTax
    '---------------------------------------------------------------------------------------
    ' Procedure : New
    ' Purpose   : Initialize form
    ' Variables : ao_CoTax  = Company tax object
    '---------------------------------------------------------------------------------------
    Public Sub New(ByVal ao_CoTax As clsCoTax)
        ' InitializeComponent must run before Display, because Display works on the
        ' designer-created controls.
        MyBase.New()
        InitializeComponent() 'This call is required by the Windows Form Designer.

        mo_CoTax = ao_CoTax
        mi_Id = ao_CoTax.Id

        ' Fills the controls before the caller shows the form.
        Display()
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : Display
    ' Purpose   : Fill form elements with data from object
    '---------------------------------------------------------------------------------------
    Public Sub Display()

        ' Technical-support users get the larger form with grpTech visible. Either way the hidden
        ' text boxes are filled below, and Save parses them back, so they must hold the object's
        ' values even when not shown.
        If go_Program.TechSupport Then
            Me.Size = New Size(600, 372)
            grpTech.Visible = True
        Else
            Me.Size = New Size(472, 264)
            grpTech.Visible = False
        End If

        ' Fill Title
        If mo_CoTax.Id = 0 Then
            ' Id 0 marks an object not yet stored, so the title says "Add"; any TaxDed other than
            ' Tax gets the deduction wording.
            If mo_CoTax.TaxDed = cEnum.TaxDed.Tax Then
                Me.Text = " Add a New Tax"
            Else
                Me.Text = " Add a New Deduction"
            End If
        Else
            If mo_CoTax.TaxDed = cEnum.TaxDed.Tax Then
                Me.Text = " Modify a Tax"
            Else
                Me.Text = " Modify a Deduction"
            End If
        End If

        ' CoTax Calculation Methods
        With cboCalculation
            ' The combo shows each cListItem's Display text, while its Id holds the enum value
            ' that the matching loops and Save compare against.
            .DisplayMember = "Display"
            .Items.Add(New cListItem(cGenB.TaxCalculationAsString(cEnum.TaxCalculation.NumberOfHour), cEnum.TaxCalculation.NumberOfHour))
            .Items.Add(New cListItem(cGenB.TaxCalculationAsString(cEnum.TaxCalculation.hoursPerDollarGross), cEnum.TaxCalculation.hoursPerDollarGross))
            .Items.Add(New cListItem(cGenB.TaxCalculationAsString(cEnum.TaxCalculation.CheckNumber), cEnum.TaxCalculation.CheckNumber))
            .Items.Add(New cListItem(cGenB.TaxCalculationAsString(cEnum.TaxCalculation.FlatAmount), cEnum.TaxCalculation.FlatAmount))
        End With

        ' CoTax Form 1099 Boxes
        With cboBox
            .DisplayMember = "Display"
            ' NoBox is always listed first, whatever TaxDed is.
            .Items.Add(New cListItem(cGenB.Form1099BoxAsString(cEnum.Form1099Box.NoBox), cEnum.Form1099Box.NoBox)) ' No box (means it does not appear on the 1099 form)
            ' Tax boxes
            Select Case mo_CoTax.TaxDed
                ' Taxes offer four withheld boxes and deductions two reportable ones; any other
                ' TaxDed value leaves only NoBox in the list.
                Case cEnum.TaxDed.Tax
                    .Items.Add(New cListItem(cGenB.Form1099BoxAsString(cEnum.Form1099Box.Fed1099_Withheld), cEnum.Form1099Box.Fed1099_Withheld))
                    .Items.Add(New cListItem(cGenB.Form1099BoxAsString(cEnum.Form1099Box.State1099_Withheld), cEnum.Form1099Box.State1099_Withheld))
                    .Items.Add(New cListItem(cGenB.Form1099BoxAsString(cEnum.Form1099Box.General1099_Withheld), cEnum.Form1099Box.General1099_Withheld))
                    .Items.Add(New cListItem(cGenB.Form1099BoxAsString(cEnum.Form1099Box.Local1099_Withheld), cEnum.Form1099Box.Local1099_Withheld))
                    ' Deduction boxes
                Case cEnum.TaxDed.Ded
                    .Items.Add(New cListItem(cGenB.Form1099BoxAsString(cEnum.Form1099Box.General1099_Reportable), cEnum.Form1099Box.General1099_Reportable))
                    .Items.Add(New cListItem(cGenB.Form1099BoxAsString(cEnum.Form1099Box.Federal1099_Reportable), cEnum.Form1099Box.Federal1099_Reportable))
            End Select
        End With

        ' CoTax Deposit
        FillDepositCombo()

        ' Fill title
        txtTitle.Text = mo_CoTax.Title
        txtAbbreviation.Text = mo_CoTax.Abbreviation

        ' Fill Calculation combo box
        Dim li_Index As Int32
        ' Selects the item whose Id equals the stored calculation method; if none matches,
        ' SelectedIndex stays -1.
        For li_Index = 0 To cboCalculation.Items.Count - 1
            If CType(cboCalculation.Items(li_Index), cListItem).Id = mo_CoTax.Calculation Then
                cboCalculation.SelectedIndex = li_Index
                Exit For
            End If
        Next
        ' Setting SelectedIndex above already raised cboCalculation_SelectedIndexChanged, which
        ' calls FillRate, so this repeats it. FillRate needs a selected item, so the stored
        ' Calculation must be one of the four methods listed.
        FillRate()

        ' Fill Box combo box
        For li_Index = 0 To cboBox.Items.Count - 1
            ' Same matching for the 1099 box; an unmatched stored Box leaves nothing selected.
            If CType(cboBox.Items(li_Index), cListItem).Id = mo_CoTax.Box Then
                cboBox.SelectedIndex = li_Index
                Exit For
            End If
        Next

        ' Fill Deposit combo box
        FindDeposit()

        ' Fill Cutoff
        If mo_CoTax.Cutoff = -1 Then
            ' A Cutoff of -1 means no cutoff and is shown as "None"; Save maps "None" back to -1.
            ' Any other value is shown with two decimals, for example 1500 as "1500.00".
            txtCutoff.Text = "None"
        Else
            txtCutoff.Text = Format(mo_CoTax.Cutoff, "0.00")
        End If

        ' The technical fields are written as plain text, and Save reads them back with Val; an
        ' empty box would be saved as 0.
        txtId.Text = CStr(mo_CoTax.Id)
        txtStatus.Text = CStr(mo_CoTax.Status)
        txtSId.Text = CStr(mo_CoTax.SId)
        txtRecordType.Text = CStr(mo_CoTax.RecordType)
        txtTaxDed.Text = CStr(mo_CoTax.TaxDed)
        txtAnchor.Text = CStr(mo_CoTax.Anchor)
        txtSAnchor.Text = CStr(mo_CoTax.SAnchor)
        txtIdHook.Text = CStr(mo_CoTax.IdHook)
        ' CStr gives "True" or "False", which Save converts back with CType.
        txtIsPaired.Text = CStr(mo_CoTax.IsPaired)
        txtState.Text = mo_CoTax.TaxState
        txtReportCode.Text = CStr(mo_CoTax.ReportCode)
        txtFormType.Text = CStr(mo_CoTax.FormType)

        mb_DirtyForm = False

        ' Position the form
        Me.Location = New System.Drawing.Point(fMain.Left + 100, fMain.Top + 100)
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : FillDepositCombo
    ' Purpose   : Fill combobox for Deposit list
    '---------------------------------------------------------------------------------------
    Private Sub FillDepositCombo()
        ' The command runs on the shared company connection, which must already be open when the
        ' form is built or refreshed.
        Dim lo_Cmd As New System.Data.OleDb.OleDbCommand
        With lo_Cmd
            .Connection = go_Company.Connection
            ' Lists active deposit lines whose parent deposit is in CoTax or None program mode and
            ' that are either unanchored or belong to a deposit with this object's TaxDed. They
            ' are ordered by the parent's list position, then the line's.
            .CommandText = "SELECT aCoDpoLine.Id, aCoDpoLine.Title " _
                         & "FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " _
                         & "WHERE aCoDpoLine.Status =" & CStr(cEnum.Status.Active) _
                         & " AND (aCoDpo.ProgramMode = " & CStr(cEnum.ProgramMode.CoTax) _
                         & "  OR aCoDpo.ProgramMode = " & CStr(cEnum.ProgramMode.None) & ")" _
                         & " AND (aCoDpoLine.Anchor =" & CStr(cEnum.TaxAnchor.NoAnchor) _
                         & " OR aCoDpo.TaxDed =" & CStr(mo_CoTax.TaxDed) & ")" _
                         & " ORDER BY aCoDpo.ListPosition, aCoDpoLine.ListPosition;"
            Dim lo_Reader As System.Data.OleDb.OleDbDataReader = .ExecuteReader()
            With cboDeposit
                .DisplayMember = "Display"
                ' Clearing first lets btnEdit_Click call this again without duplicating entries,
                ' unlike the calculation and box lists, which Display fills by appending.
                .Items.Clear()
                Do While lo_Reader.Read()
                    .Items.Add(New cListItem(CStr(lo_Reader.Item("Title")), CInt(lo_Reader.Item("Id"))))
                Loop
            End With
            ' The reader is closed so later commands on the same connection can run.
            lo_Reader.Close()
        End With
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : FillRate
    ' Purpose   : Fill Rate and set its label depending on the calculation method
    '---------------------------------------------------------------------------------------
    Private Sub FillRate()
        ' The two groups edit different fields of the object. With hoursPerDollarGross or
        ' CheckNumber the box shows Basis, labelled Amount, for example 12 as "12.00". With
        ' FlatAmount or NumberOfHour it shows Rate with up to six decimals, for example 0.0765 as
        ' "0.0765".
        Select Case CType(cboCalculation.SelectedItem, cListItem).Id
            Case cEnum.TaxCalculation.hoursPerDollarGross, cEnum.TaxCalculation.CheckNumber
                lblRate.Text = "Amount:"
                txtRate.Text = Format(mo_CoTax.Basis, "0.00")
            Case cEnum.TaxCalculation.FlatAmount, cEnum.TaxCalculation.NumberOfHour
                lblRate.Text = "Rate:"
                ' Because the text is reloaded from the object on every method change, a value
                ' typed before switching methods is replaced by the stored one.
                txtRate.Text = Format(mo_CoTax.Rate, "0.00####")
        End Select
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : FindDeposit
    ' Purpose   : Find the corresponding record in the deposit combobox
    '---------------------------------------------------------------------------------------
    Private Sub FindDeposit()
        Dim li_Index As Int32
        ' Leaves the selection unchanged when the stored deposit line is not in the list; Save
        ' then keeps the stored IdCoDpoLine.
        For li_Index = 0 To cboDeposit.Items.Count - 1
            If CType(cboDeposit.Items(li_Index), cListItem).Id = mo_CoTax.IdCoDpoLine Then
                cboDeposit.SelectedIndex = li_Index
                Exit For
            End If
        Next
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : Save
    ' Purpose   : Save changes - or add a new tax or deduction if the Id
    '           : is 0
    '---------------------------------------------------------------------------------------
    Private Function Save() As Boolean

        ' Check for field errors
        If txtTitle.Text.Trim = "" Then
            ' Returning False before anything is copied keeps the object untouched and keeps the
            ' dialog open, because btnOK_Click closes only on True.
            erp.SetError(txtTitle, "Title cannot be blank")
            MessageBox.Show("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTitle.Focus()
            Return False
        End If

        ' Save data in object
        mo_CoTax.Title = txtTitle.Text
        ' An empty abbreviation defaults to the trimmed title, cut to eight characters; for
        ' example "Federal Income" becomes "Federal ". The title itself is stored untrimmed.
        If txtAbbreviation.Text.Trim = "" Then
            If txtTitle.Text.Trim.Length <= 8 Then
                mo_CoTax.Abbreviation = txtTitle.Text.Trim
            Else
                mo_CoTax.Abbreviation = txtTitle.Text.Trim.Substring(0, 8)
            End If
        Else
            mo_CoTax.Abbreviation = txtAbbreviation.Text
        End If

        ' The calculation must be read first, because it decides below whether the rate box goes
        ' to Rate or Basis.
        mo_CoTax.Calculation = CType(cboCalculation.SelectedItem, cListItem).Id
        ' Uses the same grouping as FillRate; Case Else covers hoursPerDollarGross and
        ' CheckNumber. Val reads only the leading number, so "12.5x" gives 12.5 and "abc" gives 0.
        Select Case mo_CoTax.Calculation
            Case cEnum.TaxCalculation.FlatAmount, cEnum.TaxCalculation.NumberOfHour
                mo_CoTax.Rate = Val(txtRate.Text)
            Case Else
                mo_CoTax.Basis = Val(txtRate.Text)
        End Select

        mo_CoTax.Box = CType(cboBox.SelectedItem, cListItem).Id
        ' With no deposit line chosen (none listed matches the stored one), the stored line is kept.
        If Not cboDeposit.SelectedItem Is Nothing Then
            mo_CoTax.IdCoDpoLine = CType(cboDeposit.SelectedItem, cListItem).Id
        End If

        ' Only the exact text "None" maps to -1; txtCutoff_Validating normalizes the field to that
        ' spelling.
        If txtCutoff.Text = "None" Then
            mo_CoTax.Cutoff = -1
        Else
            mo_CoTax.Cutoff = Val(txtCutoff.Text)
        End If

        ' The technical fields are parsed back with Val, so their Display values round-trip;
        ' non-numeric text becomes 0.
        mo_CoTax.Id = Val(txtId.Text)
        mo_CoTax.Status = Val(txtStatus.Text)
        mo_CoTax.SId = Val(txtSId.Text)
        mo_CoTax.RecordType = Val(txtRecordType.Text)
        mo_CoTax.TaxDed = Val(txtTaxDed.Text)
        mo_CoTax.Anchor = Val(txtAnchor.Text)
        mo_CoTax.SAnchor = Val(txtSAnchor.Text)
        mo_CoTax.IdHook = Val(txtIdHook.Text)
        ' CType accepts "True", "False" or numeric text here; any other text raises
        ' InvalidCastException.
        mo_CoTax.IsPaired = CType(txtIsPaired.Text, Boolean)
        ' The state code is always stored in upper case.
        mo_CoTax.TaxState = txtState.Text.ToUpper()
        mo_CoTax.ReportCode = Val(txtReportCode.Text)
        mo_CoTax.FormType = Val(txtFormType.Text)

        ' Save data from object
        mo_CoTax.Save()

        ' Read the Id field so the object can be re-selected later
        mi_Id = mo_CoTax.Id

        ' Only reached after the object's Save returns.
        mb_DirtyForm = False

        Return True
    End Function
    '---------------------------------------------------------------------------------------
    ' Procedure : Id
    ' Purpose   : Returns Id
    '---------------------------------------------------------------------------------------
    Public ReadOnly Property Id() As Int32
        Get
            ' Read by the caller after an OK result to find the saved or newly added object.
            Return mi_Id
        End Get
    End Property
    '---------------------------------------------------------------------------------------
    ' Procedure : btnOK_Click
    ' Purpose   : Close form
    '---------------------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The form closes with OK only after Save succeeds; after a failed title check it stays
        ' open.
        If Save() Then
            Me.Close()
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : btnCancel_Click
    ' Purpose   : Cancel changes
    '---------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Save is not called, so this form leaves the object as it was.
        Me.Close()
        Me.DialogResult = DialogResult.Cancel
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : btnHelp_Click
    ' Purpose   : Show help
    '---------------------------------------------------------------------------------------
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : FormHelpRequested
    ' Purpose   : Show help
    '---------------------------------------------------------------------------------------
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps it from reaching the parent, so F1 shows the same topic
        ' as the Help button.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : ShowHelp
    ' Purpose   : Show help
    '---------------------------------------------------------------------------------------
    Private Sub ShowHelp()
        ' The help topic follows TaxDed; any other value shows no help.
        Select Case mo_CoTax.TaxDed
            Case cEnum.TaxDed.Tax
                cGenB.ShowHelpTopic(fMain, "CoTaxMod_Tax")
            Case cEnum.TaxDed.Ded
                cGenB.ShowHelpTopic(fMain, "CoTaxMod_Ded")
        End Select
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : txtTitle_KeyPress
    ' Purpose   : Convert enter to tab
    '---------------------------------------------------------------------------------------
    Private Sub txtTitle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, txtCutoff.KeyPress, txtAbbreviation.KeyPress, cboCalculation.KeyPress, cboDeposit.KeyPress, txtRate.KeyPress, cboBox.KeyPress, txtRecordType.KeyPress, txtState.KeyPress, txtState.KeyPress, txtTaxDed.KeyPress, txtSId.KeyPress, txtSAnchor.KeyPress, txtAnchor.KeyPress, txtId.KeyPress, txtFormType.KeyPress, txtReportCode.KeyPress
        ' Character 13 is Enter. When the user's setting is on, it becomes a Tab to the next
        ' control, and Handled stops the Enter itself from being processed.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : txtTitle_TextChanged
    ' Purpose   : Blank out error checking
    '---------------------------------------------------------------------------------------
    Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        ' An empty message removes the error icon set by Save.
        erp.SetError(txtTitle, "")
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : cboCalculation_SelectedIndexChanged
    ' Purpose   : Change the Rate label
    '---------------------------------------------------------------------------------------
    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
        ' Keeps the label and the shown value in step with the chosen method.
        FillRate()
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : txtTitle_Validating
    ' Purpose   : Proper Noun
    '---------------------------------------------------------------------------------------
    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
        ' ProperNoun with autocapitals
        If go_User.Setting_AutoCapitals Then
            ' Runs when focus leaves the title, so Save receives the recapitalized text.
            txtTitle.Text = cGenB.ProperNoun(txtTitle.Text)
        End If
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : txtAbbreviation_Validating
    ' Purpose   : Proper Noun
    '---------------------------------------------------------------------------------------
    Private Sub txtAbbreviation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAbbreviation.Validating
        ' ProperNoun with autocapitals
        If go_User.Setting_AutoCapitals Then
            txtAbbreviation.Text = cGenB.ProperNoun(txtAbbreviation.Text)
        End If
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : txtCutoff_Validating
    ' Purpose   : Convert NULL to none
    '---------------------------------------------------------------------------------------
    Private Sub txtCutoff_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCutoff.Validating
        ' "none" in any case, or "-1", becomes "None". Anything else is passed through Val and
        ' formatted, so " 2500 " becomes "2500.00" and "abc" becomes "0.00". "-1.00" stays
        ' numeric, but Save still parses it to the -1 sentinel.
        Dim ls_Temp As String = Trim(UCase(txtCutoff.Text))
        If ls_Temp = "NONE" Or ls_Temp = "-1" Then
            txtCutoff.Text = "None"
        Else
            txtCutoff.Text = Format(Val(ls_Temp), "0.00")
        End If
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : btnEdit_Click
    ' Purpose   : Edit the deposit list
    '---------------------------------------------------------------------------------------
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' The deposit editor is opened modally for this TaxDed. Afterwards the list is rebuilt and
        ' the object's stored deposit line is selected again, so a different line picked in the
        ' combo but not yet saved is dropped.
        Dim lo_Form As New frmCoDpoSel(mo_CoTax.TaxDed)
        lo_Form.ShowDialog()
        FillDepositCombo()
        FindDeposit()
    End Sub
End Class
