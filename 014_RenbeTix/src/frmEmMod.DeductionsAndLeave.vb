' Handles the employee form's state tax status panel, deductions list and leave list. Picking a
' state in cboStatusState first writes the panel back into the employee's deduction for the state
' held in lblStatusCurrentState, then reloads the panel for the newly picked state. The deduction
' and leave Add, Modify and Delete handlers change the in-memory lists mo_Em.DedAL and mo_Em.LvAL,
' set the matching mb_Dirty flags and mi_IdSelected, and then call RefillDeductions or
' RefillLeave. When the user picks the "all" option in a dialog, the change is written straight to
' aEmDed or aEmLv for the other employees through go_Company.Connection.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Error Provider Property "
#End Region

        ''' <summary>
        ''' Checks the value only while mb_ValidationOn is set, so loading the field in code does
        ''' not trigger the check.
        ''' </summary>
        Private Sub txtStatusExemptionsB_Validating(ByVal sender As Object, ByVal e As _
                                System.ComponentModel.CancelEventArgs) Handles txtStatusExemptionsB.Validating
            If mb_ValidationOn Then Call TaxStatusExemptionsB_Validator(e)
        End Sub

        Private Sub TaxStatusExemptionsB_Validator(ByVal e As System.ComponentModel.CancelEventArgs)
            ' Setting e.Cancel keeps focus in the box until the entry passes; the error provider
            ' marks the field and the message box explains the rule.
            If Not cGen.IsValid(txtStatusExemptionsB.Text, cEnum.ValidateDataType.IsNumeric, True) Then
                e.Cancel = True
                erp.SetError(txtStatusExemptionsB, "Enter Numeric Data Only")
                MessageBox.Show("Entry must be numeric only", "Invalid Entry", _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning )
            End If
        End Sub

#Region " Status Methods "
        ''' <summary>
        ''' Acts only while mb_RefillStatus is set. It saves the panel for the previous state, then
        ''' lays out and fills the panel from the state's tax info and from the employee's deduction
        ''' anchored to that state.
        ''' </summary>
        Private Sub cboStatusState_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboStatusState.SelectedIndexChanged
            Dim i As Integer
            Dim o_Ed As clsEmDed
            Dim o_Sti As clsSpStateTaxInfo

        If mb_RefillStatus Then
            SaveCurrentState()

            o_Sti = CType(cboStatusState.SelectedItem, clsSpStateTaxInfo)

            lblStatusCurrentState.Text = o_Sti.State
            If o_Sti.MaritalStatusCount > 0 Then
                ' For MD the filing list holds counties, so only the label text changes; the list
                ' is still filled from MaritalStatusText.
                If o_Sti.State = "MD" Then
                    lblStatusStateFiling.Text = "County:"
                Else
                    lblStatusStateFiling.Text = "Filing Status:"
                End If
                cboStatusStateFiling.Visible = True
                lblStatusStateFiling.Visible = True
                cboStatusStateFiling.Items.Clear()
                For i = 0 To o_Sti.MaritalStatusCount - 1
                    cboStatusStateFiling.Items.Add(o_Sti.MaritalStatusText(i))
                Next
                ' Stacks each exemption row 32 pixels below the one above it; for example, a
                ' filing combo at Y=100 puts exemptions A at Y=132 and B at Y=164.
                lblStatusExemptionsA.Location = New System.Drawing.Point(lblStatusStateFiling.Location.X, lblStatusStateFiling.Location.Y + 32)
                txtStatusExemptionsA.Location = New System.Drawing.Point(cboStatusStateFiling.Location.X, cboStatusStateFiling.Location.Y + 32)
                lblStatusExemptionsB.Location = New System.Drawing.Point(lblStatusExemptionsA.Location.X, lblStatusExemptionsA.Location.Y + 32)
                txtStatusExemptionsB.Location = New System.Drawing.Point(txtStatusExemptionsA.Location.X, txtStatusExemptionsA.Location.Y + 32)
            Else
                ' With no filing statuses the combo is hidden and holds only "None", and
                ' exemptions A moves up into the combo's place so the panel has no gap.
                lblStatusStateFiling.Visible = False
                cboStatusStateFiling.Visible = False
                cboStatusStateFiling.Items.Clear()
                cboStatusStateFiling.Items.Add("None")
                lblStatusExemptionsA.Location = lblStatusStateFiling.Location
                txtStatusExemptionsA.Location = cboStatusStateFiling.Location
                lblStatusExemptionsB.Location = New System.Drawing.Point(lblStatusExemptionsA.Location.X, lblStatusExemptionsA.Location.Y + 32)
                txtStatusExemptionsB.Location = New System.Drawing.Point(txtStatusExemptionsA.Location.X, txtStatusExemptionsA.Location.Y + 32)
            End If

            ' The label text and visibility of each exemption row come from the state's tax info,
            ' so a state can show neither row, one row or both.
            lblStatusExemptionsA.Text = o_Sti.ExemptionsAText
            lblStatusExemptionsA.Visible = o_Sti.IsExemptionsA
            txtStatusExemptionsA.Visible = o_Sti.IsExemptionsA

            lblStatusExemptionsB.Text = o_Sti.ExemptionsBtext
            lblStatusExemptionsB.Visible = o_Sti.IsExemptionsB
            txtStatusExemptionsB.Visible = o_Sti.IsExemptionsB

            ' *** find the employee's deduction that matches this state select ******
            For Each o_Ed In mo_Em.DedAL
                If o_Ed.Anchor = cEnum.DedAnchor.TaxState Then

                    If o_Ed.TaxState = o_Sti.State Then

                        ' AZ keeps ExemptionsA in hundredths; a stored 270 is shown as "2.7", and
                        ' SaveCurrentState multiplies by 100 to store it again.
                        If o_Sti.State = "AZ" Then
                            txtStatusExemptionsA.Text = CStr(CDbl(o_Ed.ExemptionsA / 100))
                        Else
                            txtStatusExemptionsA.Text = CStr(o_Ed.ExemptionsA)
                        End If
                        txtStatusExemptionsB.Text = CStr(o_Ed.ExemptionsB)
                        ' A stored index beyond the list just built clears the selection instead
                        ' of raising an out-of-range error.
                        If o_Ed.MaritalStatus > cboStatusStateFiling.Items.Count - 1 Then
                            cboStatusStateFiling.SelectedIndex = -1
                        Else
                            cboStatusStateFiling.SelectedIndex = o_Ed.MaritalStatus
                        End If
                    End If
                End If
            Next

            ' Marked dirty on every state change made while refilling is on, even if no value was
            ' edited.
            mb_DirtyStatus = True
        End If
    End Sub

        ''' <summary>
        ''' Copies the panel into deductions for the state in lblStatusCurrentState. Non-numeric
        ''' exemption text is stored as 0 and no filing selection is stored as 0.
        ''' </summary>
        Private Sub SaveCurrentState()
            Dim o_ED As clsEmDed

            ' *** find the employee's deduction that matches this state select ******
            For Each o_ED In mo_Em.DedAL
                ' The GoTo skips only the state-anchor block; the Select Case after NextDeduct
                ' still runs for every deduction, including those without a state anchor.
                If Not o_ED.Anchor = cEnum.DedAnchor.TaxState Then GoTo NextDeduct
                If o_ED.TaxState = lblStatusCurrentState.Text Then
                    If IsNumeric(txtStatusExemptionsA.Text) Then
                        If o_ED.TaxState = "AZ" Then
                            ' Reverses the AZ display scaling: "2.7" becomes 2.7 * 100 = 270.
                            o_ED.ExemptionsA = CInt(CSng(txtStatusExemptionsA.Text) * 100)
                        Else
                            o_ED.ExemptionsA = CInt(txtStatusExemptionsA.Text)
                        End If
                    Else
                        o_ED.ExemptionsA = 0
                    End If
                    If IsNumeric(txtStatusExemptionsB.Text) Then
                        o_ED.ExemptionsB = CInt(txtStatusExemptionsB.Text)
                    Else
                        o_ED.ExemptionsB = 0
                    End If
                    If cboStatusStateFiling.SelectedIndex < 0 Then
                        o_ED.MaritalStatus = 0
                    Else
                        o_ED.MaritalStatus = cboStatusStateFiling.SelectedIndex
                    End If
                End If
NextDeduct:
                ' Deductions whose calculation is a NY, IN, OH or OR method also take the panel
                ' values when that state is current. These paths store the AZ-style value
                ' unscaled, and the NY and OR branches store SelectedIndex as is, so they can
                ' store -1 where the anchored path stores 0.
                Select Case o_ED.Calculation
                    Case cEnum.DedCalculation.WaDaStateNewYork, cEnum.DedCalculation.WaDaStateNewYorkSupplemental, cEnum.DedCalculation.WaDaStateNewYorkRelief

                        If lblStatusCurrentState.Text = "NY" Then
                            If IsNumeric(txtStatusExemptionsA.Text) Then
                                o_ED.ExemptionsA = CInt(txtStatusExemptionsA.Text)
                            Else
                                o_ED.ExemptionsA = 0
                            End If
                            o_ED.MaritalStatus = cboStatusStateFiling.SelectedIndex
                        End If
                    Case cEnum.DedCalculation.WaDaStateIndiana
                        If lblStatusCurrentState.Text = "IN" Then
                            If IsNumeric(txtStatusExemptionsA.Text) Then
                                o_ED.ExemptionsA = CInt(txtStatusExemptionsA.Text)
                            Else
                                o_ED.ExemptionsA = 0
                            End If

                            If IsNumeric(txtStatusExemptionsB.Text) Then
                                o_ED.ExemptionsB = CInt(txtStatusExemptionsB.Text)
                            Else
                                o_ED.ExemptionsB = 0
                            End If

                        End If
                    Case cEnum.DedCalculation.WaDaStateOhio
                        If lblStatusCurrentState.Text = "OH" Then
                            If IsNumeric(txtStatusExemptionsA.Text) Then
                                o_ED.ExemptionsA = CInt(txtStatusExemptionsA.Text)
                            Else
                                o_ED.ExemptionsA = 0
                            End If
                        End If
                    Case cEnum.DedCalculation.WaDaStateOregon
                        If lblStatusCurrentState.Text = "OR" Then
                            o_ED.MaritalStatus = cboStatusStateFiling.SelectedIndex
                        End If
                End Select
            Next
        End Sub
#End Region

#Region " Deduction Methods "
        ''' <summary>
        ''' For each deduction chosen in the selector, adds it to DedAL unless an active copy
        ''' exists. With "all" chosen, it also saves a new record for every other employee who has
        ''' no row for that deduction.
        ''' </summary>
        Private Sub btnDedAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDedAdd.Click
            Dim o_Factor As frmEmFacSel
            Dim o_Item As cListItem
            Dim o_Em As clsEmDed
            Dim o_EmTest As clsEmDed
            Dim b_NewRow As Boolean
            Dim o_Da As OleDbDataAdapter
            Dim o_Dt As DataTable
            Dim o_Dr As DataRow
            Dim s_Sql As String
            Dim i_Row As Integer
            Dim b_AnyNew As Boolean
            
            o_Factor = New frmEmFacSel(cEnumB.PayrollFactor.Deductions)
            If o_Factor.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Me.Refresh()
            Cursor.Current = Cursors.WaitCursor
            For Each o_Item In o_Factor.lst.SelectedItems
                ' Built before the duplicate check so that its IdCoDed is available to the "all"
                ' query even when it is not added.
                o_Em = New clsEmDed(mo_Em.Id, o_Item.Id)
                b_NewRow = True
                For Each o_EmTest In mo_Em.DedAL
                    ' Only an Active entry blocks the add; a deleted entry with the same IdCoDed
                    ' does not, so a second copy can be added beside it.
                    If o_EmTest.IdCoDed = o_Item.Id AndAlso o_EmTest.Status = cEnum.Status.Active Then
                        ' Set in both branches, so after the loop mi_IdSelected holds the id of
                        ' the last item chosen.
                        mi_IdSelected = o_Item.Id
                        b_NewRow = False
                        Exit For
                    End If
                Next
                If b_NewRow Then
                    mi_IdSelected = o_Item.Id

                    mo_Em.DedAL.Add(o_Em)
                    mo_Em.DedAL.Sort()
                    mb_DirtyDeductions = True
                    b_AnyNew = True
                End If

                If o_Factor.rdoAll.Checked Then
                    ' The subquery finds employees with any aEmDed row for this deduction,
                    ' whatever its status, and excludes them along with the current employee,
                    ' whose copy goes through DedAL. For example, with employees 1, 2 and 3,
                    ' current employee 1, and employee 2 already holding the deduction, only
                    ' employee 3 gets a new row.
                    s_Sql = "SELECT aEm.Id FROM aEm WHERE aEm.Id NOT IN "
                    s_Sql &= "(SELECT DISTINCT aEm.Id "
                    s_Sql &= "FROM aEm LEFT JOIN aEmDed ON aEm.Id = aEmDed.IdEm "
                    s_Sql &= "WHERE aEmDed.IdCoDed = " & CStr(o_Em.IdCoDed) & ") "
                    s_Sql &= "AND aEm.Id <> " & CStr(mo_Em.Id)

                    o_Da = New OleDbDataAdapter
                    o_Da.SelectCommand = New OleDbCommand(s_Sql, go_Company.Connection)
                    o_Dt = New DataTable
                    o_Da.Fill(o_Dt)
                    i_Row = 0
                    ' The progress bar is sized to the number of employees found and advanced once
                    ' per saved record.
                    fMain.ProgressStart("Working", o_Dt.Rows.Count)
                    For Each o_Dr In o_Dt.Rows
                        i_Row += 1
                        fMain.ProgressUpdate(i_Row, "")

                        ' These records are saved right away and do not depend on the form's dirty
                        ' flags or on the form being saved.
                        o_Em = New clsEmDed(CInt(o_Dr("Id")), o_Item.Id)
                        o_Em.Save()
                    Next
                End If

            Next
            ' Called whether or not progress was started, and the wait cursor is reset here.
            fMain.ProgressEnd()
                Cursor.Current = Cursors.Default


            ' b_AnyNew is set when any selected item was added.
            If b_AnyNew Then
                ' mb_FilledDeductions is cleared before the refill, and then the editor opens for
                ' the row that is selected.
                mb_FilledDeductions = False
                Call RefillDeductions()
                Call DedModify()
            End If
        End Sub

        Private Sub btnDedModify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDedModify.Click, lsvDed.DoubleClick
            Call DedModify()
        End Sub

        ''' <summary>
        ''' Saves a pending name change first, then opens the deduction editor for the first
        ''' selected row. It passes the whole DedAL and mb_CanModify along with the entry.
        ''' </summary>
        Private Sub DedModify()
            Dim i_Id As Integer
            Dim o_Em As clsEmDed
            Dim o_Dmod As frmEmDedMod

            If mb_DirtyName Then Call SaveName()

            If lsvDed.SelectedItems.Count = 0 Then Exit Sub

            ' In the deduction list the third column holds IdCoDed; the leave list keeps its id in
            ' the fourth column.
            i_Id = CInt(lsvDed.SelectedItems(0).SubItems(2).Text)
            For Each o_Em In mo_Em.DedAL
                ' Deleted entries are skipped, so a live entry is chosen over a deleted one with
                ' the same IdCoDed.
                If o_Em.IdCoDed = i_Id AndAlso o_Em.Status <> cEnum.Status.Deleted Then
                    mi_IdSelected = i_Id
                    Exit For
                End If
            Next

            o_Dmod = New frmEmDedMod(mo_Em.Name.FormattedAs(cEnum.FormatName.F), o_Em, mo_Em.DedAL, mb_CanModify)
            If o_Dmod.ShowDialog(Me) = DialogResult.OK Then
                ' DoEvents lets the form repaint after the dialog closes, before the list is
                ' rebuilt.
                Application.DoEvents()
                mb_DirtyDeductions = True
                Call RefillDeductions()
            End If

            ' Runs whatever the dialog result, so it also clears any progress or wait cursor left
            ' by btnDedAdd_Click.
            fMain.ProgressEnd()
            Cursor.Current = Cursors.Default
        End Sub

        ''' <summary>
        ''' After confirmation, removes the selected deductions. With "all" chosen, the rows for
        ''' other employees are deleted from the database at once, and this employee's entries are
        ''' only marked Deleted in DedAL.
        ''' </summary>
        Private Sub btnDedDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDedDelete.Click
            Dim o_Item As ListViewItem
            Dim s_Descr As String
            Dim o_Em As clsEmDed
            Dim i_Id As Integer
            Dim b_All As Boolean
            Dim o_Fd As frmEmFacDel

            If mb_DirtyName Then Call SaveName()

            Dim o_Cb As New OleDbCommand

            o_Cb.Connection = go_Company.Connection

            If lsvDed.SelectedItems.Count = 0 Then Return

            ' With several rows selected, a generic description is shown and b_All is passed to
            ' the confirmation dialog.
            If lsvDed.SelectedItems.Count > 1 Then
                s_Descr = "Multiple Deductions"
                b_All = True
            Else
                o_Item = CType(lsvDed.SelectedItems(0), ListViewItem)
                i_Id = CInt(o_Item.SubItems(2).Text)
                For Each o_Em In mo_Em.DedAL
                    If o_Em.IdCoDed = i_Id Then
                        s_Descr = o_Em.Title
                        Exit For
                    End If
                Next
                b_All = False
            End If
            o_Fd = New frmEmFacDel(cEnumB.PayrollFactor.Deductions, mo_Em.Name.FormattedAs(cEnum.FormatName.F), s_Descr, b_All)
            If o_Fd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            If o_Fd.rdoAll.Checked Then
                For Each o_Item In lsvDed.SelectedItems
                    ' OleDb binds parameters by position, so the single ? takes the one value
                    ' added; clearing the parameters on each pass keeps a single binding per row.
                    o_Cb.CommandText = "DELETE FROM aEmDed WHERE IdCoDed = ? AND IdEm <> " & CStr(mo_Em.Id)
                    o_Cb.Parameters.Clear()
                    o_Cb.Parameters.AddWithValue("@IdCoDed", CInt(o_Item.SubItems(2).Text))
                    o_Cb.ExecuteNonQuery()
                Next
            End If

            ' Every DedAL entry with the selected IdCoDed is marked, whatever its current status.
            For Each o_Item In lsvDed.SelectedItems
                i_Id = CInt(o_Item.SubItems(2).Text)

                For Each o_Em In mo_Em.DedAL
                    If o_Em.IdCoDed = i_Id Then
                        o_Em.Status = cEnum.Status.Deleted
                    End If
                Next
            Next

            Call RefillDeductions()
            mb_DirtyDeductions = True
        End Sub
#End Region

#Region " Leave Methods "
        ''' <summary>
        ''' Same flow as btnDedAdd_Click, but for leave. It shows no wait cursor or progress bar,
        ''' and an existing Hidden entry also counts as present.
        ''' </summary>
        Private Sub btnLvAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLvAdd.Click
            Dim o_Factor As frmEmFacSel
            Dim o_Item As cListItem
            Dim o_Em As clsEmLv
            Dim o_Emtest As clsEmLv
            Dim b_NewRow As Boolean
            Dim o_Da As OleDbDataAdapter
            Dim o_Dt As DataTable
            Dim o_Dr As DataRow
            Dim s_SQL As String
            Dim b_AnyNew As Boolean

            o_Factor = New frmEmFacSel(cEnumB.PayrollFactor.Leave)
            If o_Factor.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            For Each o_Item In o_Factor.lst.SelectedItems
                o_Em = New clsEmLv(mo_Em.Id, o_Item.Id)
                b_NewRow = True
                For Each o_Emtest In mo_Em.LvAL
                    ' Hidden entries count because btnLvDelete_Click hides leave it cannot delete,
                    ' so re-adding the type does not make a duplicate.
                    If o_Emtest.IdCoLv = o_Item.Id AndAlso (o_Emtest.Status = cEnum.Status.Active Or o_Emtest.Status = cEnum.Status.Hidden) Then
                        mi_IdSelected = o_Item.Id
                        b_NewRow = False
                        Exit For
                    End If
                Next
                If b_NewRow Then
                    mi_IdSelected = o_Item.Id

                    mo_Em.LvAL.Add(o_Em)
                    mo_Em.LvAL.Sort()
                    mb_DirtyLeaves = True
                    b_AnyNew = True
                End If
                If o_Factor.rdoAll.Checked Then
                    ' Same selection rule as for deductions: employees with any aEmLv row for this
                    ' leave type, and the current employee, are left out.
                    s_SQL = "SELECT aEm.Id FROM aEm WHERE aEm.Id NOT IN "
                    s_SQL &= "(SELECT DISTINCT aEm.Id "
                    s_SQL &= "FROM aEm LEFT JOIN aEmLv ON aEm.Id = aEmLv.IdEm "
                    s_SQL &= "WHERE aEmLv.IdCoLv = " & CStr(o_Em.IdCoLv) & ") "
                    s_SQL &= "AND aEm.Id <> " & CStr(mo_Em.Id)

                    o_Da = New OleDbDataAdapter
                    o_Da.SelectCommand = New OleDbCommand(s_SQL, go_Company.Connection)
                    o_Dt = New DataTable
                    o_Da.Fill(o_Dt)

                    For Each o_Dr In o_Dt.Rows
                        o_Em = New clsEmLv(CInt(o_Dr("Id")), o_Item.Id)
                        o_Em.Save()
                    Next
                End If

            Next

            ' A refill and the editor run only when at least one leave type was added to this
            ' employee.
            If b_AnyNew Then
                mb_FilledLeaves = False
                Call RefillLeave()
                Call LvModify()
            End If
        End Sub

        Private Sub btnLvModify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLvModify.Click, lsvLv.DoubleClick
            Call LvModify()
        End Sub

        ''' <summary>
        ''' Opens the leave editor for the selected row. With "all" chosen, it copies the checked
        ''' fields from this employee's leave to every other employee's row for the same leave type.
        ''' </summary>
        Private Sub LvModify()
            Dim i_Id As Integer
            Dim o_Lv As clsEmLv
            Dim o_Mod As frmEmLvMod
            Dim o_AllEm As DataTable
            Dim o_Em As DataRow
            Dim s_SQL As String
            Dim o_Da As OleDbDataAdapter
            Dim o_Cb As OleDbCommandBuilder

            If mb_DirtyName Then Call SaveName()

            If lsvLv.SelectedItems.Count = 0 Then Exit Sub

            ' The fourth column of the leave list holds IdCoLv.
            i_Id = CInt(lsvLv.SelectedItems(0).SubItems(3).Text)

            For Each o_Lv In mo_Em.LvAL
                If o_Lv.IdCoLv = i_Id AndAlso o_Lv.Status <> cEnum.Status.Deleted Then
                    mi_IdSelected = i_Id
                    Exit For
                End If
            Next

            o_Mod = New frmEmLvMod(mo_Em.Name.FormattedAs(cEnum.FormatName.F), o_Lv, mb_CanModify)
            If o_Mod.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            mb_DirtyLeaves = True
            ' The refill runs before the copy to other employees, and the values copied are read
            ' from o_Lv after the dialog returns.
            Call RefillLeave()

            If o_Mod.rdoAll.Checked Then
                s_SQL = "SELECT Id, BeginningBalance, Rate, MaxBalance, MaxCarryOver, AccrueDate "
                s_SQL &= "FROM aEmLv "
                s_SQL &= "WHERE IdCoLv = " & CStr(i_Id) & " "
                s_SQL &= "AND IdEm <> " & CStr(mo_Em.Id)


                o_Da = New OleDbDataAdapter
                o_Da.SelectCommand = New OleDbCommand(s_SQL, go_Company.Connection)
                ' The command builder makes the UPDATE from this SELECT, which works because the
                ' key column Id is among the columns selected.
                o_Cb = New OleDbCommandBuilder(o_Da)
                o_AllEm = New DataTable
                o_Da.Fill(o_AllEm)
                For Each o_Em In o_AllEm.Rows
                    ' Each checkbox controls one column; unchecked columns keep each employee's
                    ' own value.
                    If o_Mod.chkBeginningBalance.Checked Then
                        o_Em("BeginningBalance") = o_Lv.BeginningBalance
                    End If
                    If o_Mod.chkEarn.Checked Then
                        o_Em("Rate") = o_Lv.Rate
                    End If
                    If o_Mod.chkMaxBalance.Checked Then
                        o_Em("MaxBalance") = o_Lv.MaxBalance
                    End If
                    If o_Mod.chkMaxCarryOver.Checked Then
                        o_Em("MaxCarryOver") = o_Lv.MaxCarryOver
                    End If
                    If o_Mod.chkAccrueDate.Checked Then
                        o_Em("AccrueDate") = o_Lv.AccrueDate
                    End If
                Next
                ' Only rows changed in the loop are written back.
                o_Da.Update(o_AllEm)
            End If
        End Sub

        ''' <summary>
        ''' Removes the selected leave types. Where CanDeleteLeave(leave id, employee id) refuses,
        ''' the entry is set to Hidden instead of deleted, both for other employees in the database
        ''' and for this employee in LvAL.
        ''' </summary>
        Private Sub btnLvDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLvDelete.Click
            Dim i_Id As Integer
            Dim s_Descr As String
            Dim o_Lv As clsEmLv
            Dim o_Item As ListViewItem
            Dim o_Fd As frmEmFacDel
            Dim b_All As Boolean
            Dim o_Cb As OleDbCommand
            Dim o_Da As OleDbDataAdapter
            Dim o_Dt As DataTable
            Dim o_Dr As DataRow

            Cursor.Current = Cursors.WaitCursor

            If mb_DirtyName Then Call SaveName()

            If lsvLv.SelectedItems.Count = 0 Then Return

            ' Taken from the first selected row; it is used for the description only when a single
            ' row is selected.
            i_Id = CInt(lsvLv.SelectedItems(0).SubItems(3).Text)

            If lsvLv.SelectedItems.Count > 1 Then
                s_Descr = "Multiple Leave Types"
                b_All = True
            Else
                For Each o_Lv In mo_Em.LvAL
                    If o_Lv.IdCoLv = i_Id Then
                        s_Descr = o_Lv.Title
                        Exit For
                    End If
                Next
                b_All = False
            End If
            o_Fd = New frmEmFacDel(cEnumB.PayrollFactor.Leave, mo_Em.Name.FormattedAs(cEnum.FormatName.F), s_Descr, b_All)
            If o_Fd.ShowDialog(Me) <> DialogResult.OK Then
                ' The wait cursor set at the start is reset before leaving on cancel.
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            o_Cb = New OleDbCommand
            o_Cb.Connection = go_Company.Connection
            If o_Fd.rdoAll.Checked Then
                For Each o_Item In lsvLv.SelectedItems
                    i_Id = CInt(o_Item.SubItems(3).Text)
                    ' One command object is reused: its text is replaced per row for the delete or
                    ' update after the rows are read into o_Dt, so changing it does not affect the
                    ' loop.
                    o_Cb.CommandText = "SELECT Id, IdEm FROM aEmLv WHERE IdCoLv = " & CStr(i_Id) & " AND IdEm <> " & CStr(mo_Em.Id)
                    o_Da = New OleDbDataAdapter(o_Cb)
                    o_Dt = New DataTable
                    o_Da.Fill(o_Dt)
                    For Each o_Dr In o_Dt.Rows
                        If CanDeleteLeave(i_Id, CInt(o_Dr("IdEm"))) Then
                            o_Cb.CommandText = "DELETE FROM aEmLv WHERE Id = " & CStr(o_Dr("Id"))
                            o_Cb.ExecuteNonQuery()
                        Else
                            ' The Hidden status is written as the enum's numeric value.
                            o_Cb.CommandText = "UPDATE aEmLv SET Status = " & CStr(cEnum.Status.Hidden) & " " & _
                                "WHERE Id = " & CStr(o_Dr("Id"))
                            o_Cb.ExecuteNonQuery()
                        End If
                    Next
                Next
            End If

            For Each o_Item In lsvLv.SelectedItems
                i_Id = CInt(o_Item.SubItems(3).Text)
                For Each o_Lv In mo_Em.LvAL
                    If o_Lv.IdCoLv = i_Id Then
                        ' The same delete-or-hide rule is applied to the current employee's
                        ' entries in memory.
                        If CanDeleteLeave(o_Lv.IdCoLv, mo_Em.Id) Then
                            o_Lv.Status = cEnum.Status.Deleted
                        Else
                            o_Lv.Status = cEnum.Status.Hidden
                        End If
                        mb_DirtyLeaves = True
                    End If
                Next
            Next

            Call RefillLeave()
            ' Set whether or not any entry matched.
            mb_DirtyLeaves = True

            Cursor.Current = Cursors.Default

        End Sub
#End Region


End Class
