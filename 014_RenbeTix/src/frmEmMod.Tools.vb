' Event handlers for the Employment, Pay, Notes, Incomes, Taxes and Status tabs of the employee
' edit form. Each handler copies control values into the employee object mo_Em, or edits its
' income list IncAL or deduction list DedAL, and then sets that tab's dirty flag; the Notes print
' button, for example, calls Save first while mb_DirtyNotes is set. Income and tax changes are
' redrawn through RefillIncomes and RefillTaxes after the matching mb_Filled flag is cleared. When
' a dialog's all-employees option is chosen, other employees' aEmInc or aEmDed rows are inserted,
' updated or deleted in the database at once. This employee's own entries are only changed in
' memory. Handlers return early while mb_ValidationOn or mb_EmploymentIsActive is False.
Imports RenbeTix.Support

Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region "  Dimensions  "

#End Region
#Region "  Employment  "

    ''' <summary>
    ''' This handler has no mb_EmploymentIsActive check, so any change to the raise picker marks
    ''' employment dirty, including a value set from code.
    ''' </summary>
    Private Sub dtpEmployRaise_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEmployRaise.ValueChanged

        mo_Em.DateRaise = dtpEmployRaise.Value
        mb_DirtyEmployment = True

    End Sub

    ''' <summary>
    ''' One handler serves three controls and rereads all of them each time, so mo_Em gets the
    ''' current hire date, terminated flag and termination date whichever control changed.
    ''' </summary>
    Private Sub DateEmployed_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEmployHired.ValueChanged, chkEmployTerminated.CheckedChanged, dtpEmployTerminated.ValueChanged

        ' While mb_EmploymentIsActive is False, changes to these controls leave mo_Em and the
        ' dirty flag untouched.
        If mb_EmploymentIsActive = False Then Exit Sub

        mo_Em.DateHired = dtpEmployHired.Value
        mo_Em.IsTerminated = chkEmployTerminated.Checked
        mo_Em.DateTerminated = dtpEmployTerminated.Value
        'If Monthly employment is checked, and those dates have not been overridden, calculate it from hired/terminated fields
        If cGen.BitCheck(mo_Em.MonthlyEmployment, 0) Then
            ' The status is rebuilt from the three values just copied, and only when cGen.BitCheck
            ' called with 0 on MonthlyEmployment returns True; otherwise the stored monthly value
            ' is kept as it is.
            mo_Em.MonthlyEmployment = cGenB.MonthlyEmploymentStatus(mo_Em.DateHired, mo_Em.IsTerminated, mo_Em.DateTerminated)
        End If
        mb_DirtyEmployment = True

    End Sub

    Private Sub Employment_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmployJobTitle.KeyPress, txtEmployBadge.KeyPress, chkEmployTerminated.KeyPress, dtpEmployTerminated.KeyPress, dtpEmployHired.KeyPress, dtpEmployRaise.KeyPress, dtpEmployEval.KeyPress, txtEmployTerminationReason.KeyPress, chkEmployStatutory.KeyPress, dtpEmployRehired.KeyPress, chkEmployOfficer.KeyPress, chkEmployFamily.KeyPress, chkEmploySeasonal.KeyPress

        ' Character code 13 is Enter. When the user's Setting_TabOnEnter is on, it is replaced by
        ' a Tab keystroke that moves focus to the next control, and e.Handled keeps the Enter from
        ' the control. And does not short-circuit, so both sides are always evaluated.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then SendKeys.Send("{TAB}") : e.Handled = True

    End Sub

    Private Sub Employment_TextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmployJobTitle.Validating, txtEmployBadge.Validating, txtEmployTerminationReason.Validating

        ' Returns at once while mb_ValidationOn is False, so text set while it is off is not
        ' recapitalized.
        If mb_ValidationOn = False Then Exit Sub
        'Capitalize Name Fields in Employment Tab
        If go_User.Setting_AutoCapitals Then
            With CType(sender, TextBox)
                ' e.Cancel is never set here, so focus always moves on; the text is only rewritten
                ' through cGenB.ProperNoun.
                .Text = cGenB.ProperNoun(.Text)
            End With
        End If

    End Sub

    Private Sub lnkEmployMonthly_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmployMonthly.LinkClicked

        ' SaveEmployment runs before the dialog is built from mo_Em's hire, termination and
        ' monthly values.
        SaveEmployment()

        Dim l_frm As New frmEmMonthlyEmployment
        l_frm.txtName.Text = mo_Em.Name.FormattedAs(go_Company.NameFormat)
        l_frm.DateHired = mo_Em.DateHired
        l_frm.IsTerminated = mo_Em.IsTerminated
        l_frm.DateTerminated = mo_Em.DateTerminated
        l_frm.MonthlyEmployment = mo_Em.MonthlyEmployment
        l_frm.Initialize()

        ' On OK the dialog's monthly value replaces mo_Em's. mb_FilledEmployment is cleared just
        ' before FillEmployment, the same pattern used before RefillIncomes and RefillTaxes. On
        ' Cancel mo_Em is left unchanged.
        If l_frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            mo_Em.MonthlyEmployment = l_frm.MonthlyEmployment
            mb_FilledEmployment = False
            FillEmployment()

            mb_DirtyEmployment = True
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here on
        ' both the OK and the cancel path.
        l_frm.Dispose()

    End Sub
#End Region
#Region "  Pay  "


    ''' <summary>
    ''' Either combo box only marks the Pay tab dirty; no value is copied into mo_Em here.
    ''' </summary>
    Private Sub cbopay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged, cboPayPayFrom.SelectedIndexChanged

        mb_DirtyPay = True

    End Sub

    Private Sub txtPayCkMemo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPayCkMemo.TextChanged

        mb_DirtyPay = True

    End Sub

    Private Sub Pay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPayCkMemo.KeyPress, cboPayFrequency.KeyPress, cboPayPayFrom.KeyPress

        ' Same Enter-to-Tab rule as on the Employment tab, for the Pay tab's controls.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then SendKeys.Send("{TAB}") : e.Handled = True

    End Sub

    Private Sub Pay_TextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPayCkMemo.Validating

        ' Same guard and ProperNoun rewrite as the Employment text boxes, for the check memo.
        If mb_ValidationOn = False Then Exit Sub

        'Capitalize Fields in Pay Tab
        If go_User.Setting_AutoCapitals Then
            With CType(sender, TextBox)
                .Text = cGenB.ProperNoun(.Text)
            End With
        End If

    End Sub

#End Region
#Region "  Notes  "

    Private Sub btnNotesNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotesNew.Click

        ' Focus must come first because SendKeys types into whichever control has focus.
        txtNotes.Focus()

        ' When notes already exist, Ctrl+End moves the caret to the end and Enter starts a new
        ' line, so the stamp is appended after the last note whatever the caret position was. An
        ' empty box gets the stamp on its first line.
        If txtNotes.Text <> "" Then
            SendKeys.Send("^({END}){ENTER}")
        End If
        ' The stamp is today's zero-padded month and day and the four-digit year, then a colon and
        ' a space, leaving the caret ready for typing. The typed keys raise TextChanged, which
        ' marks notes dirty.
        SendKeys.Send(Format(Today, "MM/dd/yyyy") + ": ")

    End Sub

    Private Sub txtNotes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged

        mb_DirtyNotes = True

    End Sub

    Private Sub btnNotesPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotesPrint.Click

        ' Unsaved notes are saved before printing; when Save returns False the print is abandoned.
        If mb_DirtyNotes Then If Not Save() Then Exit Sub

        ' The controller is kept in the global go_RpController and replaces any earlier one. Its
        ' properties are set before Generate, and PrintOnPaper follows Generate.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.EmploymentNotes, "**", 0, Nothing)
        go_RpController.IdItem = mo_Em.Id
        go_RpController.PrintAll = True
        go_RpController.MeasurePages = True
        go_RpController.ShowDialog = True
        go_RpController.Generate()
        go_RpController.PrintOnPaper()

    End Sub

#End Region
#Region "  Incomes  "

    Private Sub btnIncAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIncAdd.Click

        ' The selection dialog lists company incomes; anything but OK leaves the employee
        ' unchanged.
        Dim l_Frm As New frmEmFacSel(cEnumB.PayrollFactor.Income)

        If l_Frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim l_clsEmInc As clsEmInc
        Dim loo_Item As cListItem
        Dim lb_NotOnList As Boolean
        For Each loo_Item In l_Frm.lst.SelectedItems
            'create a new employee income
            l_clsEmInc = New clsEmInc(mo_Em.Id, loo_Item.Id)
            ' Each selected income is assumed new until an active entry with the same IdCoInc is
            ' found.
            lb_NotOnList = True

            ' Only an active entry counts as already present, so an income that was deleted
            ' earlier can be added again as a new entry.
            For Each l_OneIncome As clsEmInc In mo_Em.IncAL
                If l_OneIncome.IdCoInc = loo_Item.Id Then
                    If l_OneIncome.Status = cEnum.Status.Active Then
                        ' An income that is already active is selected again instead of being
                        ' added twice.
                        mi_IdSelected = loo_Item.Id
                        lb_NotOnList = False
                        Exit For
                    End If
                End If
            Next
            If lb_NotOnList Then
                mi_IdSelected = loo_Item.Id
                ' The new entry goes into IncAL in memory only, and the list is re-sorted after
                ' each add.
                mo_Em.IncAL.Add(l_clsEmInc)
                mo_Em.IncAL.Sort()
                mb_DirtyIncomes = True
            End If

            ' With all employees chosen, each selected income is saved at once for every other
            ' employee lacking it. This happens even when this employee already had the income.
            If l_Frm.rdoAll.Checked Then
                Dim ls_SQL As String
                Dim l_DaE As OleDb.OleDbDataAdapter
                Dim l_DtE As DataTable
                Dim l_DrE As DataRow
                ' The inner query lists employees that already have an aEmInc row for this income.
                ' Because its WHERE filters on aEmInc.IdCoInc, the LEFT JOIN behaves like an inner
                ' join, so employees with no income rows stay in the outer result. This employee
                ' is excluded by the last condition.
                ls_SQL = "SELECT aEm.Id FROM aEm WHERE aEm.Id NOT IN "
                ls_SQL &= "(SELECT DISTINCT aEm.Id "
                ls_SQL &= "FROM aEm LEFT JOIN aEmInc ON aEm.Id = aEmInc.IdEm "
                ls_SQL &= "WHERE aEmInc.IdCoInc = " & l_clsEmInc.IdCoInc & ") "
                ls_SQL &= "AND aEm.Id <> " & mo_Em.Id

                l_DaE = New OleDb.OleDbDataAdapter
                l_DaE.SelectCommand = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
                l_DtE = New DataTable
                l_DaE.Fill(l_DtE)

                For Each l_DrE In l_DtE.Rows
                    ' Each new entry is built from the other employee's Id and the company income
                    ' Id, and it is written by its own Save, outside the form's save.
                    l_clsEmInc = New clsEmInc(l_DrE.Item("Id"), loo_Item.Id)
                    l_clsEmInc.Save()
                Next
            End If

        Next
        ' After the loop, the flag from the last selected income decides. When it is True,
        ' ShiftFix runs on IncAL, the list is refilled and IncModify opens the edit dialog for the
        ' row selected in lsvInc.
        If lb_NotOnList Then
            mo_Em.IncAL.ShiftFix()
            mb_FilledIncomes = False
            RefillIncomes()
            IncModify()
        End If

    End Sub

    Private Sub btnIncModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIncModify.Click, lsvInc.DoubleClick

        IncModify()

    End Sub

    Private Sub IncModify()

        Dim l_Income As clsEmInc
        Dim i_Count As Integer
        Dim ls_SQL As String = Nothing
        Dim ld_DateRaise As Date
        Dim li_IdCoInc As Integer

        ' Pending name edits are saved first, because the dialog is given the formatted name.
        If mb_DirtyName Then SaveName()

        'Locate Income In Collection and show data
        If lsvInc.SelectedItems.Count = 0 Then Exit Sub

        ' The list's third column holds the income's IdCoInc, and the text is converted to Integer
        ' when it is assigned.
        li_IdCoInc = lsvInc.SelectedItems.Item(0).SubItems(2).Text()

        ' The loop exits with l_Income on the entry whose IdCoInc matches the selected row.
        For Each l_Income In mo_Em.IncAL
            If l_Income.IdCoInc = li_IdCoInc Then Exit For
        Next
        mi_IdSelected = li_IdCoInc

        ' The company setting "Automatic Last Raise" picks the raise date the dialog starts with:
        ' today when True, otherwise the stored DateRaise. An empty setting becomes "0", which
        ' CType turns into False.
        Dim ls_Automatic As String = go_Company.GetSetting( _
        "Settings", "Automatic Last Raise", "False")
        If ls_Automatic = "" Then ls_Automatic = "0"

        If CType(ls_Automatic, Boolean) Then
            ld_DateRaise = Today()
        Else
            ld_DateRaise = mo_Em.DateRaise
        End If

        ' After OK, the code reads l_Income's Rate, Basis, Calculation, Flags and shift fields as
        ' the edited values.
        Dim l_Frm As New frmEmIncMod(mo_Em.Name.FormattedAs(cEnum.FormatName.EmployeeOfficial), l_Income, mo_Em.IncAL, mo_Em.DedAL, ld_DateRaise, mb_CanModify)
        If l_Frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' DoEvents lets pending window messages, such as repaints after the dialog closes, run
        ' before the list is rebuilt.
        Application.DoEvents()

        mo_Em.IncAL.ShiftFix()

        ' With "Automatic Overtime" on (default "True") and an Hourly income edited, active
        ' overtime and double-time incomes with ShiftIdCoInc 0 get 1.5 and 2 times its rate. For
        ' example, an hourly rate of 20.00 gives 30.00 and 40.00. The overtime product passes
        ' through Double and is converted back to Decimal.
        If l_Income.Anchor = cEnum.IncAnchor.Hourly AndAlso CType(go_Company.GetSetting("Settings", "Automatic Overtime", "True"), Boolean) Then
            For Each l_Income2 As clsEmInc In mo_Em.IncAL
                If l_Income2.Anchor = cEnum.IncAnchor.Overtime AndAlso l_Income2.Status = cEnum.Status.Active And l_Income2.ShiftIdCoInc = 0 Then l_Income2.Rate = Convert.ToDecimal(Convert.ToDouble(l_Income.Rate) * 1.5)
                If l_Income2.Anchor = cEnum.IncAnchor.DoubleTime And l_Income2.ShiftIdCoInc = 0 AndAlso l_Income2.Status = cEnum.Status.Active Then l_Income2.Rate = l_Income.Rate * 2
            Next
        End If

        ' A raise date changed in the dialog is copied back and mb_FilledEmployment is cleared, as
        ' the monthly-employment link does before a refill.
        If l_Frm.dtpDateRaise.Value <> mo_Em.DateRaise Then mo_Em.DateRaise = l_Frm.dtpDateRaise.Value : mb_FilledEmployment = False

        mb_DirtyIncomes = True
        RefillIncomes()

        ' With all employees chosen, every other employee's aEmInc row for this income is loaded,
        ' only the parts whose check boxes are ticked are copied, and the rows are written back in
        ' one Update.
        If l_Frm.rdoAll.Checked = True Then
            Cursor.Current = Cursors.WaitCursor
            Dim da_Employees As OleDb.OleDbDataAdapter
            Dim dt_Employees As DataTable

            'Create the data adapter
            ls_SQL = "SELECT Id, IdEm, Calculation, Rate, Basis, Flags FROM aEmInc WHERE IdCoInc = " & li_IdCoInc & " AND IdEm <> " & mo_Em.Id
            ' The SELECT includes the key column Id, which OleDbCommandBuilder needs to generate
            ' the UPDATE that da_Employees.Update uses.
            da_Employees = New OleDb.OleDbDataAdapter
            da_Employees.SelectCommand = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)

            'Fill the data table
            Dim cb As New OleDb.OleDbCommandBuilder(da_Employees)
            dt_Employees = New DataTable
            da_Employees.Fill(dt_Employees)

            'Change all the individual employee records
            fMain.ProgressStart("Updating Employees:", dt_Employees.Rows.Count)
            i_Count = 0
            Dim lo_Row As DataRow
            For Each lo_Row In dt_Employees.Rows
                i_Count += 1
                fMain.ProgressUpdate(i_Count, "")

                If l_Frm.chkAllCalculation.CheckState = CheckState.Checked Then lo_Row.Item("Calculation") = l_Income.Calculation
                ' Rate and Basis are copied together under the single rate check box.
                If l_Frm.chkAllRate.CheckState = CheckState.Checked Then lo_Row.Item("Rate") = l_Income.Rate : lo_Row.Item("Basis") = l_Income.Basis
                If l_Frm.chkAllConfiguration.CheckState = CheckState.Checked Then lo_Row.Item("Flags") = l_Income.Flags

            Next

            ' Update writes every changed row through the UPDATE command generated by the builder.
            da_Employees.Update(dt_Employees)
            fMain.ProgressEnd()

            ' When rates were copied but shifts were not, each updated employee is reloaded with
            ' clsEm(IdEm, True), and ShiftFix is run and the income list saved on top of the rows
            ' just updated. i_Count still equals the row count from the first pass.
            If l_Frm.chkAllShift.CheckState = CheckState.Unchecked And l_Frm.chkAllRate.CheckState = CheckState.Checked Then
                Dim l_Employee As clsEm
                fMain.ProgressStart("Updating Employees:", i_Count)
                i_Count = 0
                For Each lo_Row In dt_Employees.Rows
                    i_Count += 1
                    fMain.ProgressUpdate(i_Count, "")
                    l_Employee = New clsEm(lo_Row.Item("IdEm"), True)
                    l_Employee.IncAL.ShiftFix()
                    l_Employee.SaveIncAL(go_Company.Connection)
                Next
            End If

            ' The two follow-up passes test Unchecked and Checked on chkAllShift, so at most one
            ' runs. An Indeterminate box runs neither.
            If l_Frm.chkAllShift.CheckState = CheckState.Checked Then
                Dim l_Employee As clsEm
                Dim l_Income3 As clsEmInc
                fMain.ProgressStart("Updating Employees:", i_Count)
                i_Count = 0
                For Each lo_Row In dt_Employees.Rows
                    i_Count += 1
                    fMain.ProgressUpdate(i_Count, "")
                    l_Employee = New clsEm(lo_Row.Item("IdEm"), True)
                    For Each l_Income3 In l_Employee.IncAL
                        If l_Income3.IdCoInc = li_IdCoInc Then
                            ' Only the shift link, method and rate of the first matching income
                            ' are copied; ShiftFix and SaveIncAL then run for every reloaded
                            ' employee.
                            l_Income3.ShiftIdCoInc = l_Income.ShiftIdCoInc
                            l_Income3.ShiftMethod = l_Income.ShiftMethod
                            l_Income3.ShiftRate = l_Income.ShiftRate
                            Exit For
                        End If
                    Next
                    l_Employee.IncAL.ShiftFix()
                    l_Employee.SaveIncAL(go_Company.Connection)
                Next
            End If
        End If
        ' ProgressEnd and the cursor reset also run when the all-employees option was not chosen.
        fMain.ProgressEnd()
        Cursor.Current = Cursors.Default


    End Sub

    Private Sub btnIncDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIncDelete.Click

        If mb_DirtyName Then SaveName()
        Dim ls_IncomeTitle As String
        Dim l_clsEmInc As clsEmInc
        Dim li_IdCoInc As Integer
        Dim lb_Multiple As Boolean
        ' With no row selected, nothing happens.
        If lsvInc.SelectedItems.Count = 0 Then Exit Sub
        ' Several rows show the generic title "Multiple Incomes". A single row looks up its title
        ' in IncAL by the IdCoInc in the third column.
        If lsvInc.SelectedItems.Count > 1 Then
            ls_IncomeTitle = "Multiple Incomes"
            lb_Multiple = True
        Else
            Dim lli_Lsv As ListViewItem
            lli_Lsv = lsvInc.SelectedItems.Item(0)
            li_IdCoInc = lli_Lsv.SubItems(2).Text
            For Each l_clsEmInc In mo_Em.IncAL
                If l_clsEmInc.IdCoInc = li_IdCoInc Then ls_IncomeTitle = l_clsEmInc.Title : Exit For
            Next
            lb_Multiple = False
        End If

        Dim l_Frm As New frmEmFacDel(cEnumB.PayrollFactor.Income, mo_Em.Name.FormattedAs(cEnum.FormatName.EmployeeOfficial), ls_IncomeTitle, lb_Multiple)
        If l_Frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        If l_Frm.rdoAll.Checked() Then
            ' One command is reused for each selected row and removes that income from every other
            ' employee, whatever status their rows have.
            Dim l_Command As New OleDb.OleDbCommand()
            l_Command.Connection = go_Company.Connection
            For Each loo_Item As ListViewItem In lsvInc.SelectedItems
                ' Other employees' rows are deleted from the database right away. This employee's
                ' incomes are only marked Delete below, and are deleted when the form is
                ' saved.
                l_Command.CommandText = "DELETE FROM aEmInc WHERE IdCoInc = " & CInt(loo_Item.SubItems(2).Text) & " AND IdEm <> " & mo_Em.Id
                l_Command.ExecuteNonQuery()
            Next
        End If

        For Each loo_Item As ListViewItem In lsvInc.SelectedItems
            li_IdCoInc = CInt(loo_Item.SubItems(2).Text)
            For Each l_clsEmInc In mo_Em.IncAL
                ' Every IncAL entry with the selected IdCoInc is marked, including entries already
                ' marked Delete.
                If l_clsEmInc.IdCoInc = li_IdCoInc Then l_clsEmInc.Status = cEnum.Status.Delete : mb_DirtyIncomes = True
            Next
        Next

        ' Deleted incomes stay in IncAL and are deleted from the database on save.
        RefillIncomes()
        mb_DirtyIncomes = True

    End Sub

    Private Sub cboInc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        mb_DirtyIncomes = True

    End Sub

#End Region
#Region "  Taxes  "

    Private Sub chkTax_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTaxFederal.CheckedChanged, chkTaxState.CheckedChanged, chkTaxLocal.CheckedChanged

        mb_DirtyTaxes = True

    End Sub

    Private Sub btnTaxAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaxAdd.Click

        ' Same add flow as incomes, using company taxes, clsEmDed entries and DedAL.
        Dim l_Frm As New frmEmFacSel(cEnumB.PayrollFactor.Tax)

        If l_Frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim l_clsEmDed As clsEmDed
        Dim loo_Item As cListItem
        Dim lb_NotOnList As Boolean
        For Each loo_Item In l_Frm.lst.SelectedItems
            'create a new employee tax
            l_clsEmDed = New clsEmDed(mo_Em.Id, loo_Item.Id)
            lb_NotOnList = True

            ' Only an active entry counts as already present, so a deleted tax can be added
            ' again as a new entry.
            For Each l_OneTax As clsEmDed In mo_Em.DedAL
                If l_OneTax.IdCoDed = loo_Item.Id Then
                    If l_OneTax.Status = cEnum.Status.Active Then
                        mi_IdSelected = loo_Item.Id
                        lb_NotOnList = False
                        Exit For
                    End If
                End If
            Next
            If lb_NotOnList Then
                mi_IdSelected = loo_Item.Id
                mo_Em.DedAL.Add(l_clsEmDed)
                mo_Em.DedAL.Sort()
                mb_DirtyTaxes = True
            End If

            If l_Frm.rdoAll.Checked Then
                Dim ls_SQL As String
                Dim l_DaE As OleDb.OleDbDataAdapter
                Dim l_DtE As DataTable
                Dim l_DrE As DataRow
                ' Same query shape as for incomes, but against aEmDed and IdCoDed, listing other
                ' employees without this tax.
                ls_SQL = "SELECT aEm.Id FROM aEm WHERE aEm.Id NOT IN "
                ls_SQL &= "(SELECT DISTINCT aEm.Id "
                ls_SQL &= "FROM aEm LEFT JOIN aEmDed ON aEm.Id = aEmDed.IdEm "
                ls_SQL &= "WHERE aEmDed.IdCoDed = " & l_clsEmDed.IdCoDed & ") "
                ls_SQL &= "AND aEm.Id <> " & mo_Em.Id

                l_DaE = New OleDb.OleDbDataAdapter
                l_DaE.SelectCommand = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
                l_DtE = New DataTable
                l_DaE.Fill(l_DtE)

                For Each l_DrE In l_DtE.Rows
                    l_clsEmDed = New clsEmDed(l_DrE.Item("Id"), loo_Item.Id)
                    l_clsEmDed.Save()
                Next
            End If
        Next
        ' Unlike the income add, no ShiftFix runs and no modify dialog follows; only the tax list
        ' is refilled.
        If lb_NotOnList Then
            mb_FilledTaxes = False
            RefillTaxes()
        End If

    End Sub

    Private Sub btnTaxModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaxModify.Click, lsvTax.DoubleClick

        TaxModify()

    End Sub

    Private Sub TaxModify()

        Dim l_Tax As clsEmDed
        Dim i_IdCoDed As Integer

        If mb_DirtyName Then SaveName()

        If lsvTax.SelectedItems.Count = 0 Then Exit Sub

        'Obtain Tax Id from Listview
        Dim l_Lvi As ListViewItem
        l_Lvi = lsvTax.SelectedItems.Item(0)
        ' The third column of lsvTax holds the tax's IdCoDed.
        i_IdCoDed = CInt(l_Lvi.SubItems(2).Text)

        'Locate Tax In Collection and show data 
        For Each l_Tax In mo_Em.DedAL
            If l_Tax.IdCoDed = i_IdCoDed Then
                Exit For
            End If
        Next
        mi_IdSelected = i_IdCoDed

        ' The dialog gets the tax entry and the whole DedAL. This path has no all-employees
        ' update.
        Dim l_frm As New frmEmDedMod(mo_Em.Name.FormattedAs(cEnum.FormatName.EmployeeOfficial), l_Tax, mo_Em.DedAL, mb_CanModify)
        If l_frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        Application.DoEvents()
        mb_DirtyTaxes = True
        RefillTaxes()

        fMain.ProgressEnd()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnTaxDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaxDelete.Click

        If mb_DirtyName Then SaveName()

        Dim ls_DeductionTitle As String
        Dim l_clsEmDed As clsEmDed
        ' One command object is created up front and reused for each selected tax's bulk delete.
        Dim l_Command As New OleDb.OleDbCommand()
        l_Command.Connection = go_Company.Connection
        Dim li_IdCoDed As Integer
        Dim lb_Multiple As Boolean
        If lsvTax.SelectedItems.Count = 0 Then Exit Sub
        If lsvTax.SelectedItems.Count > 1 Then
            ls_DeductionTitle = "Multiple Taxes"
            lb_Multiple = True
        Else
            Dim lli_Lsv As ListViewItem
            lli_Lsv = lsvTax.SelectedItems.Item(0)
            li_IdCoDed = lli_Lsv.SubItems(2).Text
            For Each l_clsEmDed In mo_Em.DedAL
                If l_clsEmDed.IdCoDed = li_IdCoDed Then ls_DeductionTitle = l_clsEmDed.Title : Exit For
            Next
            lb_Multiple = False
        End If

        Dim l_frm As New frmEmFacDel(cEnumB.PayrollFactor.Tax, mo_Em.Name.FormattedAs(cEnum.FormatName.EmployeeOfficial), ls_DeductionTitle, lb_Multiple)
        If l_frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        For Each l_Item As ListViewItem In lsvTax.SelectedItems
            li_IdCoDed = CInt(l_Item.SubItems(2).Text)
            ' This per-tax flag decides whether other employees' rows for this tax are deleted in
            ' the database.
            Dim lb_CanDeleteThisTax As Boolean = True
            For Each l_clsEmDed In mo_Em.DedAL
                If l_clsEmDed.IdCoDed = li_IdCoDed Then
                    Select Case l_clsEmDed.Anchor
                        ' These anchors are handled as income taxes: the tax is removed from every
                        ' income's Flags before being marked Delete.
                        Case cEnum.DedAnchor.Federal, cEnum.DedAnchor.LocalTax, cEnum.DedAnchor.StateNH, cEnum.DedAnchor.StateTN
                            'Delete from every income
                            For Each l_clsEmInc As clsEmInc In mo_Em.IncAL
                                ' Each income keeps its taxes as bits in Flags, indexed by the
                                ' tax's IdCoDed, so removing an income tax clears that bit on
                                ' every income of this employee before the tax itself is
                                ' deleted.
                                l_clsEmInc.Flags = cGen.BitReset(l_clsEmInc.Flags, li_IdCoDed)
                            Next
                            l_clsEmDed.Status = cEnum.Status.Delete
                            ' For income taxes, choosing all employees only shows this message and
                            ' blocks the bulk delete below; this employee's tax is still
                            ' deleted.
                            If l_frm.rdoAll.Checked Then MessageBox.Show("Income taxes must be deleted from other employees individually", "Delete From All Employees", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : lb_CanDeleteThisTax = False
                        ' For FICA, FUTA, Medicare and state unemployment taxes, this employee's
                        ' tax is marked Delete only on Yes. No keeps it and also blocks the delete
                        ' for other employees.
                        Case cEnum.DedAnchor.Fica_Employee, cEnum.DedAnchor.Futa, cEnum.DedAnchor.Medicare_Employee, cEnum.DedAnchor.StateUI
                            'Must Warn User
                            If MessageBox.Show("Deleting " & l_clsEmDed.Title & " will almost certainly cause problems that will be difficult or impossible to correct.  Are you absulutely " & _
                                                " certain you want to continue?", "Deleting Critical Tax", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = Windows.Forms.DialogResult.Yes Then _
                                l_clsEmDed.Status = cEnum.Status.Delete Else lb_CanDeleteThisTax = False
                        ' Any other tax is marked Delete without a prompt, and the bulk delete
                        ' follows when all employees was chosen.
                        Case Else
                            l_clsEmDed.Status = cEnum.Status.Delete
                    End Select
                End If
            Next
            ' Other employees' rows for this tax are deleted immediately, and only when the
            ' all-employees option was chosen and no case above cleared the flag.
            If l_frm.rdoAll.Checked And lb_CanDeleteThisTax Then
                l_Command.CommandText = "DELETE FROM aEmDed WHERE IdCoDed = " & li_IdCoDed & " AND IdEm <> " & mo_Em.Id
                l_Command.ExecuteNonQuery()
            End If
        Next

        ' Deleted taxes stay in DedAL and are deleted from the database on save.
        RefillTaxes()
        mb_DirtyTaxes = True

    End Sub

#End Region
#Region "  Status  "

    Private Sub TaxStatus_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStatusFedFiling.SelectedIndexChanged, cboStatusStateFiling.SelectedIndexChanged

        mb_DirtyStatus = True

    End Sub

    Private Sub TaxStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatusFedExemptions.TextChanged, txtStatusExemptionsA.TextChanged, _
    txtStatusExemptionsB.TextChanged

        Dim l_txt As TextBox = CType(sender, TextBox)
        ' Any edit clears the error icon that a failed validation set on this box.
        erp.SetError(l_txt, "")
        mb_DirtyStatus = True

    End Sub

    Private Sub TaxStatus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStatusFedExemptions.KeyPress, cboStatusState.KeyPress, _
    txtStatusExemptionsA.KeyPress, txtStatusExemptionsB.KeyPress, cboStatusStateFiling.KeyPress, cboStatusFedFiling.KeyPress

        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then SendKeys.Send("{TAB}") : e.Handled = True

    End Sub

#End Region
#Region "  Validation  "

    Private Sub txtStatusFedExemptions_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusFedExemptions.Validating

        If mb_ValidationOn = False Then Exit Sub
        ' The check is kept in a separate validator so it runs only while mb_ValidationOn is True.
        TaxStatusFedExemptions_Validator(e)

    End Sub

    ''' <summary>
    ''' On a value that cGen.IsValid rejects as Numeric, e.Cancel keeps focus in the box, the error
    ''' icon is set and a message is shown. A valid value leaves the event untouched.
    ''' </summary>
    Private Sub TaxStatusFedExemptions_Validator(ByVal e As System.ComponentModel.CancelEventArgs)

        'Make sure value in txtStatusFedExemptions is numeric
        If Not cGen.IsValid(txtStatusFedExemptions.Text, cEnum.ValidateDataType.Numeric, True) Then
            e.Cancel = True
            erp.SetError(txtStatusFedExemptions, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

    End Sub

    Private Sub txtStatusExemptionsA_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusExemptionsA.Validating

        If mb_ValidationOn = False Then Exit Sub
        ' Same guard as the federal exemptions box before calling the validator.
        TaxStatusExemptionsA_Validator(e)

    End Sub

    ''' <summary>
    ''' Same numeric check as for federal exemptions, applied to txtStatusExemptionsA.
    ''' txtStatusExemptionsB has no Validating handler here, so it is not checked.
    ''' </summary>
    Private Sub TaxStatusExemptionsA_Validator(ByVal e As System.ComponentModel.CancelEventArgs)

        'Make sure value in txtStatusExemptionsA is numeric
        If Not cGen.IsValid(txtStatusExemptionsA.Text, cEnum.ValidateDataType.Numeric, True) Then
            e.Cancel = True
            erp.SetError(txtStatusExemptionsA, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

    End Sub


#End Region

End Class
