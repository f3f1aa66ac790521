' Edits one employee income record in a modal dialog, using the deduction list to show which taxes
' apply to it. The constructor stores the caller's income object, the employee's income list and
' the deduction list, then calls Display, which loads the calculation choices and calls Fill to
' push the record's values into the controls. OK runs Save, which writes the entered values and
' checked deduction bits back onto that same income object. When the all-employees option is
' chosen, Save also updates and saves the matching income of every other employee. mb_IsDirty
' tracks edits so the shift button can offer to keep them before opening its own dialog on the
' same objects.
Option Strict On
Option Explicit On
Imports System.ComponentModel
Imports RenbeTix.Support
Imports System.Data.OleDb

Public Class frmEmIncMod

#Region " Contruction "

    ''' <summary>
    ''' Set by edits to the text boxes, calculation combo and deduction list; cleared after Display
    ''' and after the shift dialog.
    ''' </summary>
    Private mb_IsDirty As Boolean
    ''' <summary>
    ''' Gates the Enabled state of every editable control and of OK, so a read-only caller sees
    ''' values but cannot change or save them.
    ''' </summary>
    Private mb_CanModify As Boolean
    Private mo_EmInc As clsEmInc
    Private mo_EmIncAL As clsEmIncArray
    Private mo_EmDedAL As ArrayList
    ''' <summary>
    ''' Cancel turns this off so the Validating handlers cannot block closing on a bad entry.
    ''' </summary>
    Private mb_ValidationOn As Boolean = True
    ''' <summary>
    ''' Holds the per-box error icons; txt_TextChanged clears a box's icon as soon as it is edited.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    Friend Sub New(ByVal as_EmName As String, ByVal ao_EmInc As clsEmInc, _
      ByVal ao_EmIncAL As clsEmIncArray, ByVal ao_EmDedAL As ArrayList, _
      ByVal ad_DateRaise As Date, ByVal ab_CanModify As Boolean)

        InitializeComponent()
        ' Must be set before Display, because Fill reads it to enable controls.
        mb_CanModify = ab_CanModify

        mo_EmInc = ao_EmInc
        mo_EmIncAL = ao_EmIncAL
        mo_EmDedAL = ao_EmDedAL
        txtEmployee.Text = as_EmName
        dtpDateRaise.Value = ad_DateRaise

        ' Runs last because Fill reads the income object and deduction list stored above.
        Display()

    End Sub

#End Region

#Region " Display "

    Private Sub Display()

        ' Each Id must equal the matching IncCalculation value: Fill compares Id with
        ' CInt(Calculation), and Save casts Id back to the enum.
        With Me.cboCalculation
            .DisplayMember = "Display"
            .ValueMember = "Id"
            .Items.Add(New cListItem("Hourly Rate", 1))
            .Items.Add(New cListItem("Piece Rate", 2))
            .Items.Add(New cListItem("Annual Salary", 3))
            .Items.Add(New cListItem("Variable Amount", 4))
            .Items.Add(New cListItem("Fixed Amount", 5))
            .Items.Add(New cListItem("Percentage of Sales", 6))
            .Items.Add(New cListItem("Hourly Rate, Hours Not Counted", 7))
            .Items.Add(New cListItem("Hours and Amount", 8))
        End With

        Me.txtTitle.Text = Me.mo_EmInc.Title

        Fill()

        ' Without the EmplPlus feature the shift button is hidden and Help moves into its place.
        If go_Program.Feature(ProgramFeature.EmplPlus) = True Then
            Me.btnShift.Visible = True
        Else
            Me.btnShift.Visible = False
            Me.btnHelp.Location = Me.btnShift.Location
        End If

        ' Fill sets the combo index and text boxes, which fires handlers that set mb_IsDirty, so
        ' the flag is reset only after filling.
        Me.mb_IsDirty = False

    End Sub

    ''' <summary>
    ''' Can run again after the shift dialog or a declined save; it rebuilds the deduction list but
    ''' leaves the combo items alone.
    ''' </summary>
    Private Sub Fill()

        Dim li_Indx As Integer, lb_Flag As Boolean
        Dim lo_EmDed As clsEmDed, lo_EmInc As clsEmInc

        Me.lblEmployee.Enabled = mb_CanModify
        Me.txtEmployee.Enabled = mb_CanModify
        Me.lblTitle.Enabled = mb_CanModify
        Me.txtTitle.Enabled = mb_CanModify

        For li_Indx = 0 To cboCalculation.Items.Count - 1
            If DirectCast(Me.cboCalculation.Items(li_Indx), cListItem).Id = CInt(mo_EmInc.Calculation) Then
                ' Setting the index fires cboCalculation_SelectedIndexChanged, which sets the rate
                ' label and the amount box visibility.
                Me.cboCalculation.SelectedIndex = li_Indx
                Exit For
            End If
        Next li_Indx

        ' Rate types show Rate; Hours and Amount shows Rate as hours plus Basis as the amount;
        ' every other type shows Basis in txtRate. Magnitudes under 0.000001 are zeroed on the
        ' object, and "0.00####" gives two to six decimals, e.g. 12.5 shows "12.50".
        Select Case mo_EmInc.Calculation
            Case IncCalculation.HourlyRate, IncCalculation.PieceRate, IncCalculation.SalesCommission, IncCalculation.Hourly_NotCounted
                If Math.Abs(CDec(mo_EmInc.Rate)) < 0.000001D Then mo_EmInc.Rate = 0
                txtRate.Text = Format(mo_EmInc.Rate, "0.00####")
            Case IncCalculation.HoursAndAmount
                If Math.Abs(CDec(mo_EmInc.Rate)) < 0.000001D Then mo_EmInc.Rate = 0
                txtRate.Text = Format(mo_EmInc.Rate, "0.00####")
                If Math.Abs(CDec(mo_EmInc.Basis)) < 0.000001D Then mo_EmInc.Basis = 0
                txtAmount.Text = Format(mo_EmInc.Basis, "0.00")
            Case Else
                If Math.Abs(CDec(mo_EmInc.Basis)) < 0.000001D Then mo_EmInc.Basis = 0
                txtRate.Text = Format(mo_EmInc.Basis, "0.00")
        End Select

        'Don't allow the user to modify the calculation unless the shift differential is deleted first.
        If mo_EmInc.ShiftIdCoInc = 0 Then
            Me.lblCalculation.Enabled = Me.mb_CanModify
            Me.cboCalculation.Enabled = Me.mb_CanModify
            Me.lblRate.Enabled = Me.mb_CanModify
            Me.txtRate.Enabled = Me.mb_CanModify
        Else
            ' The lock holds only while some non-deleted income in the list has IdCoInc equal to
            ' ShiftIdCoInc; if none does, the flag stays True and only permission applies.
            lb_Flag = True
            For Each lo_EmInc In mo_EmIncAL
                If lo_EmInc.IdCoInc = mo_EmInc.ShiftIdCoInc And Not (lo_EmInc.Status = Status.Deleted) Then
                    lb_Flag = False
                    Exit For
                End If
            Next
            Me.lblCalculation.Enabled = lb_Flag And Me.mb_CanModify
            Me.cboCalculation.Enabled = lb_Flag And Me.mb_CanModify
            Me.lblRate.Enabled = lb_Flag And Me.mb_CanModify
            Me.txtRate.Enabled = lb_Flag And Me.mb_CanModify
        End If

        'Otherwise fill the list of taxes
        With Me.lst
            .Items.Clear()
            .DisplayMember = "Display"
            ' Only active deductions appear, each checked when its IdCoDed bit is set in the Flags
            ' string.
            For Each lo_EmDed In Me.mo_EmDedAL
                If lo_EmDed.Status = Status.Active Then
                    If cGen.BitCheck(mo_EmInc.Flags, lo_EmDed.IdCoDed) Then
                        .Items.Add(New cListItem(lo_EmDed.Title, lo_EmDed.IdCoDed), True)
                    Else
                        .Items.Add(New cListItem(lo_EmDed.Title, lo_EmDed.IdCoDed), False)
                    End If
                End If
            Next
        End With


        Me.lblDateRaise.Enabled = mb_CanModify
        Me.dtpDateRaise.Enabled = mb_CanModify
        Me.btnToday.Enabled = mb_CanModify
        Me.grp.Enabled = mb_CanModify
        Me.lblListBox.Enabled = mb_CanModify
        Me.lst.Enabled = mb_CanModify
        Me.btnOK.Enabled = mb_CanModify


    End Sub

#End Region

#Region " Control Procedures "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The dialog closes only when Save returns True.
        If Me.Save Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Validation goes off first, so closing does not fire a Validating handler that could
        ' cancel the close.
        Me.mb_ValidationOn = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToday.Click
        Me.dtpDateRaise.Value = Today
    End Sub

    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
        Select Case CType(DirectCast(Me.cboCalculation.SelectedItem, cListItem).Id, IncCalculation)
            Case IncCalculation.HourlyRate, IncCalculation.PieceRate, IncCalculation.SalesCommission, IncCalculation.Hourly_NotCounted
                Me.lblRate.Text = "Rate:"
                Me.lblAmount.Visible = False
                Me.txtAmount.Visible = False
            Case IncCalculation.HoursAndAmount
                Me.lblRate.Text = "Hours:"
                Me.lblAmount.Visible = True
                Me.txtAmount.Visible = True
            Case Else
                Me.lblRate.Text = "Amount:"
                Me.lblAmount.Visible = False
                Me.txtAmount.Visible = False
        End Select

        Me.mb_IsDirty = True

    End Sub

    ''' <summary>
    ''' Only rdoAll is handled; its CheckedChanged also fires when rdoOne takes the selection, so
    ''' the four apply-to-all boxes follow it both ways.
    ''' </summary>
    Private Sub rdo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged
        Me.chkAllCalculation.Enabled = Me.rdoAll.Checked
        Me.chkAllRate.Enabled = Me.rdoAll.Checked
        Me.chkAllConfiguration.Enabled = Me.rdoAll.Checked
        Me.chkAllShift.Enabled = Me.rdoAll.Checked
    End Sub

    Private Sub btnShift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShift.Click

        Dim ofrm As New frmEmIncModShift(mo_EmInc, mo_EmIncAL, mb_CanModify)

        Cursor.Current = Cursors.WaitCursor
        ' Yes writes the edits onto the shared object, so Cancel becomes Close; No refills the
        ' controls from the object to throw the edits away.
        If mb_IsDirty Then
            If MessageBox.Show("You've changed the setup for this income.  Do you want to save the changes?", _
              "Save Changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.Save()
                Me.btnCancel.Text = "Close"
            Else
                Me.Fill()
                Me.btnCancel.Text = "Cancel"
            End If
        End If
        Cursor.Current = Cursors.Default

        If ofrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'fill the array after modification since shifted array elements will be the base salary
            Me.mo_EmIncAL.ShiftFix()
            Fill()
        End If
        ' Cleared after the dialog, since refilling the controls marks the form dirty.
        Me.mb_IsDirty = False

    End Sub

    Private Function Save() As Boolean

        Dim li_Indx As Integer, li_Item As Integer, lb_Flag As Boolean
        Dim lo_Command As OleDbCommand, lo_Adapter As OleDbDataAdapter, lo_EmInc As clsEmInc, lo_Row As DataRow, lo_Table As DataTable
        Dim ls_Flags As String

        'Set this objects properties
        mo_EmInc.Calculation = CType(CType(cboCalculation.SelectedItem, cListItem).Id, IncCalculation)
        Select Case mo_EmInc.Calculation
            Case IncCalculation.HourlyRate, IncCalculation.PieceRate, IncCalculation.SalesCommission, IncCalculation.Hourly_NotCounted
                If IsNumeric(txtRate.Text) Then
                    mo_EmInc.Rate = CDec(txtRate.Text)
                Else
                    mo_EmInc.Rate = 0
                End If
            Case IncCalculation.HoursAndAmount
                If IsNumeric(txtRate.Text) Then
                    mo_EmInc.Rate = CDec(txtRate.Text)
                Else
                    mo_EmInc.Rate = 0
                End If
                If IsNumeric(txtAmount.Text) Then
                    mo_EmInc.Basis = CDec(txtAmount.Text)
                Else
                    mo_EmInc.Basis = 0
                End If
            Case Else
                If IsNumeric(Me.txtRate.Text) Then
                    mo_EmInc.Basis = CDec(txtRate.Text)
                Else
                    mo_EmInc.Basis = 0
                End If
        End Select

        ' Starts from the current flags, so bits of deductions not listed, such as inactive ones,
        ' keep their values; each listed item's bit is set or cleared by its check state.
        ls_Flags = mo_EmInc.Flags
        For li_Indx = 0 To Me.lst.Items.Count - 1
            li_Item = DirectCast(Me.lst.Items(li_Indx), cListItem).Id
            If Me.lst.GetItemCheckState(li_Indx) = CheckState.Checked Then
                ls_Flags = cGen.BitSet(ls_Flags, li_Item)
            Else
                ls_Flags = cGen.BitReset(ls_Flags, li_Item)
            End If
        Next
        mo_EmInc.Flags = ls_Flags

        ' Finds the records for the same company income that belong to other employees, builds a
        ' clsEmInc from each Id, copies only the checked groups of settings, and saves each one.
        If Me.rdoAll.Checked Then
            Cursor.Current = Cursors.WaitCursor
            lo_Command = New OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "SELECT Id FROM aEmInc WHERE IdCoInc = ? AND IdEm <> ?"
            lo_Command.Parameters.AddWithValue("@IdCoInc", mo_EmInc.IdCoInc)
            lo_Command.Parameters.AddWithValue("@IdEm", mo_EmInc.IdEm)
            lo_Adapter = New OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            lo_Table = New DataTable
            lo_Adapter.Fill(lo_Table)
            For Each lo_Row In lo_Table.Rows
                lo_EmInc = New clsEmInc(CInt(lo_Row("Id")))
                If Me.chkAllCalculation.Checked Then
                    lo_EmInc.Calculation = mo_EmInc.Calculation
                End If
                If Me.chkAllRate.Checked Then
                    ' The rate option copies both Rate and Basis, so it covers every calculation
                    ' type.
                    lo_EmInc.Rate = mo_EmInc.Rate
                    lo_EmInc.Basis = mo_EmInc.Basis
                End If
                If Me.chkAllConfiguration.Checked Then
                    lo_EmInc.Flags = mo_EmInc.Flags
                End If
                If Me.chkAllShift.Checked Then
                    lo_EmInc.ShiftIdCoInc = mo_EmInc.ShiftIdCoInc
                    lo_EmInc.ShiftMethod = mo_EmInc.ShiftMethod
                    lo_EmInc.ShiftRate = mo_EmInc.ShiftRate
                End If
                lo_EmInc.Save()
            Next
        End If
        Cursor.Current = Cursors.Default
        lb_Flag = Me.FlagCheck()
        Return lb_Flag

    End Function

    Private Function FlagCheck() As Boolean

        Dim lo_EmInc As clsEmInc

        For Each lo_EmInc In mo_EmIncAL
        Next

        Return True

    End Function

    ''' <summary>
    ''' e.Cancel keeps focus in the box until the entry passes. The 999999 limit applies to whatever
    ''' txtRate holds: a rate, hours or an amount. A valid entry is reformatted, e.g. "7.5" becomes
    ''' "7.50".
    ''' </summary>
    Private Sub txtRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRate.Validating
        'check to see if the entered value is valid number
        If mb_ValidationOn = False Then Exit Sub

        If Not cGen.IsValid(Me.txtRate.Text, ValidateDataType.Decimal_P, False) Then
            e.Cancel = True
            erp.SetError(Me.txtRate, "Must be numeric.")
            Dim ls_Msg As String
            If Me.txtRate.Text.Trim = "" Then
                ls_Msg = "This entry cannot be left blank."
            Else
                ls_Msg = "This entry must be numeric."
            End If
            MessageBox.Show(ls_Msg, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf CDec(Me.txtRate.Text) > 999999D Then
            e.Cancel = True
            erp.SetError(Me.txtRate, "Rate too large!")
            MessageBox.Show("The rate is too large! Enter a more reasonable rate.", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Me.txtRate.Text = Format(CDec(Me.txtRate.Text), "0.00####")
        End If

    End Sub

    ''' <summary>
    ''' Also fires when Fill sets the text, which is why Display clears mb_IsDirty afterwards.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.TextChanged, txtAmount.TextChanged
        erp.SetError(DirectCast(sender, Control), "")
        mb_IsDirty = True
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles cboCalculation.KeyPress, dtpDateRaise.KeyPress, chkAllCalculation.KeyPress, rdoOne.KeyPress, _
      chkAllRate.KeyPress, chkAllConfiguration.KeyPress, txtRate.KeyPress, rdoAll.KeyPress, _
        chkAllShift.KeyPress, txtAmount.KeyPress
        ' When the user's setting is on, Enter (character 13) moves to the next control like Tab;
        ' Handled stops the key's default handling.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

    Private Sub txtAmount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAmount.Validating
        'check to see if the entered value is valid number
        If mb_ValidationOn = False Then Exit Sub
        ' Only Hours and Amount shows this box; a closing form also validates its hidden boxes.
        If Not Me.txtAmount.Visible Then Exit Sub

        ' Unlike txtRate there is no upper limit here. A valid entry is reformatted to two
        ' decimals, e.g. "3" becomes "3.00".
        If Not cGen.IsValid(Me.txtAmount.Text, ValidateDataType.Decimal_P, False) Then
            e.Cancel = True
            erp.SetError(Me.txtAmount, "Must be numeric.")
            Dim ls_Msg As String
            If Me.txtAmount.Text.Trim = "" Then
                ls_Msg = "This entry cannot be left blank."
            Else
                ls_Msg = "This entry must be numeric."
            End If
            MessageBox.Show(ls_Msg, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Me.txtAmount.Text = Format(CDec(Me.txtAmount.Text), "0.00")
        End If

    End Sub

    ''' <summary>
    ''' Any change of selection in the deduction list counts as an edit.
    ''' </summary>
    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        mb_IsDirty = True
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling, so F1 and the Help button
        ' both open the same topic.
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "EmIncMod")
    End Sub

#End Region

End Class
