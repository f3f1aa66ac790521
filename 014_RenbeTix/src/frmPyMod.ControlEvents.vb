' Handles the events of a form that edits a single payroll record held in mo_Py. Most handlers
' change that object's earnings, leave or deduction lines from grid edits, add-line buttons, a
' calculator or the gross-up search. They then call mo_Py.Calculate and redraw with FillData or
' FillGrids. Leave and deduction lines whose amount the user changes get 1000 added to
' Calculation, and btnRecalc_Click strips those tags again. mb_CalcOK gates the combo handlers.
' mb_CheckNumberFlag carries a request from btnCheck_Click to frmPyMod_VisibleChanged, and several
' handlers push this form onto go_FormStack before another form or report takes over.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumB.PayrollSequence
Imports RenbeTix.Support.cEnumR

Partial Public Class frmPyMod
    Inherits System.Windows.Forms.Form

    '********************************************************************
    '*  frmPyMod.vb
    '*      Contains the frmPyMod Class
    '*
    '*      Modification History:
    '*          5/24/07 New Qtr and YTD
    '*
    '********************************************************************


    ' **********************
    ' *  Class Variables
    ' **********************


    ' ******************************
    ' *  don't change the order of these 4 methods
    ' ******************************
    '********************************************************************
    '*  MoveBack
    '********************************************************************
    Private Sub MoveBack()
        ' Works out the previous position first, so the shared index is only moved when a record
        ' exists there.
        Dim li_ToPayIndex As Integer = mi_ToPayIndex - 1
        ' At the first record there is nothing earlier, so the user only hears a beep and the
        ' index is left unchanged.
        If li_ToPayIndex >= 0 Then
            ' The index must be updated before Fill runs, because Fill loads whichever record
            ' mi_ToPayIndex points at.
            mi_ToPayIndex = li_ToPayIndex
            ' Fill decides what happens next. A skipped record keeps moving back one step at a
            ' time, and a skip-ahead result hands over to MoveForward. PyFillOK is
            ' PayrollSequence.Close, which Fill returns when its dialog is cancelled, so the form
            ' closes as MoveForward does.
            Select Case Fill()
                Case PyFillOK : Me.Close()
                Case PySkip : MoveBack()
                Case PySkipAhead : MoveForward()
            End Select
            ' Both back buttons go off once the first record is reached. A nested MoveBack call
            ' sets them too, and this outer call then sets them again to the same value.
            btnBack.Enabled = (mi_ToPayIndex <> 0)
            btnSkipBack.Enabled = (mi_ToPayIndex <> 0)
        Else
            Beep()
        End If
    End Sub


    '********************************************************************
    '*  btnSkip_Click
    '********************************************************************
    Private Sub btnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        MoveForward()
    End Sub


    '********************************************************************
    '*  btnSkipBack_Click
    '********************************************************************
    Private Sub btnSkipBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkipBack.Click
        MoveBack()
    End Sub


    '********************************************************************
    '*  btnOK_Click
    '********************************************************************
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Save(True) returns whether the record was stored, so a failed save keeps the form open
        ' with the user's edits in place.
        If Save(True) Then Me.Close()

    End Sub


    '********************************************************************
    '*  btnCancel_Click
    '********************************************************************
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without calling Save, so this handler itself stores nothing.
        Me.Close()
    End Sub


    '********************************************************************
    '*  btnRecalc_Click
    '********************************************************************
    Private Sub btnRecalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecalc.Click
        ' Clears every hand-edit tag so that Calculate works out leave and deductions again from
        ' their settings. For example, a deduction at Calculation 1002 goes back to 2. The lines
        ' are re-spread across jobs when the record pays by job, and the form is then redrawn.
        Dim loDed As clsPyDed
        Dim loLv As clsPyLv

        For Each loLv In mo_Py.LvAL
            If loLv.Calculation > 1000 Then loLv.Calculation -= 1000
        Next

        mb_LvChanged = False                ' added 5/24/2007

        For Each loDed In mo_Py.DedAL
            If loDed.Calculation > 1000 Then loDed.Calculation -= 1000
        Next

        mb_DedChanged = False               ' added 5/24/2007

        ' Jobs are applied before Calculate so that the calculation runs on the job-based earnings
        ' rather than the old ones.
        If mo_Py.PayByJob Then mo_Py.ApplyJobs()
        mo_Py.Calculate(False)
        FillData()
    End Sub


    '********************************************************************
    '*  btnDelete_Click
    '********************************************************************
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        '37900664
        Dim ldt_LastPayDate As DateTime
        Dim lfrm_Delete As frmPyModDelete
        Dim ls_Message As String

        ' A record with Id 0 makes the handler stop before anything is asked or changed.
        If mo_Py.Id = 0 Then Exit Sub
        ' Runs before any confirmation, so it still happens when the user then answers No.
        SaveCheckNumber()

        ldt_LastPayDate = clsEm.GetLastPayDate(mo_Py.IdEm)
        ' Warns when the employee already has a payroll dated after this one. The default button
        ' is the second one (No), and any answer other than Yes ends the handler.
        If ldt_LastPayDate > mo_Py.PayDate Then
            If MessageBox.Show("Payroll records have been added with dates later than this one.  Deleting this payroll record may cause tax or deduction calculations to be incorrect for the remaining records.  Do you still want to delete this record?", "Deleting Record Out of Sequence", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub
        End If

        ' Records with Status 8 are only offered VoidAndModify. All other records go through the
        ' ModifyText check below.
        If mo_Py.Status = 8 Then
            If MessageBox.Show("Are you sure?", "Void Payroll Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                mo_Py.VoidAndModify()
                Me.Close()
            End If

        Else
            ' An empty ModifyText leads to a plain delete confirmation. Any other text is shown in
            ' frmPyModDelete, which lets the user pick delete or void.
            ls_Message = mo_Py.ModifyText

            Select Case ls_Message
                Case ""
                    If MessageBox.Show("Are you sure?", "Delete Payroll Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        mo_Py.Delete()
                        Me.Close()
                    End If

                Case Else
                    lfrm_Delete = New frmPyModDelete(ls_Message)
                    lfrm_Delete.ShowDialog()

                    ' The dialog's result is compared with the PyDelete and PyVoid values. Any
                    ' other result, such as closing the dialog, leaves the record and this form as
                    ' they were.
                    Select Case lfrm_Delete.DialogResult
                        Case PyDelete
                            mo_Py.Delete()
                            Me.Close()

                        Case PyVoid
                            mo_Py.VoidOnly()
                            Me.Close()

                    End Select

            End Select
        End If
    End Sub


    '********************************************************************
    '*  btnReport_Click
    '********************************************************************
    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        Cursor.Current = Cursors.WaitCursor
        ' The Boolean from Save is not checked, so the report is built from mo_Py as it stands in
        ' memory even if the save did not succeed.
        Save(False)
        go_RpController = New clsRpController(RpIdPy_Record, "**", 0, Nothing)
        go_RpController.Generate(mo_Py)
        go_RpController.Display()
        go_FormStack.Push(Me)
        Cursor.Current = Cursors.Default
    End Sub


    '********************************************************************
    '*  grdInc_EditComplete
    '********************************************************************
    Private Sub grdInc_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grdInc.EditComplete

        'grdInc
        '  Col 0:  Title
        '  Col 1:  Hours
        '  Col 2:  Rate
        '  Col 3:  Amount
        '  Col 4:  Index

        Dim ls_Index As String
        Dim li_Index As Integer
        Dim loInc As clsPyInc

        ' Column 4 holds the line's Index, so the row is matched to its clsPyInc by Index and not
        ' by grid position. A blank index, as on a row with no line behind it, ends the handler
        ' before any recalculation.
        ls_Index = grdInc.Row(Row).Cell(4).Text
        If ls_Index = "" Then Exit Sub
        li_Index = CInt(ls_Index)

        For Each loInc In mo_Py.IncAL
            If loInc.Index = li_Index Then
                ' The earnings line's calculation type decides which cells are read: hours and
                ' rate, amount only, or hours and amount. Cells that the type does not use are
                ' ignored even if the user typed in them.
                Select Case CType(loInc.Calculation, cEnum.IncCalculation)

                    Case IncCalcHoursRate, IncCalcHoursRateAmount
                        ' A cell is taken only if it is numeric and shorter than 15 characters. If
                        ' it is not, hours containing ':' or '/' are passed to
                        ' HoursFromHoursAndMinutes, and anything else becomes 0. For example,
                        ' "7.5" gives 7.5 and "abc" gives 0.
                        If IsNumeric(grdInc.Row(Row).Cell(1).Text) And grdInc.Row(Row).Cell(1).Text.Length < 15 Then
                            loInc.Hours = CDec(grdInc.Row(Row).Cell(1).Text)
                        ElseIf grdInc.Row(Row).Cell(1).Text.IndexOf(":") <> -1 Or grdInc.Row(Row).Cell(1).Text.IndexOf("/") <> -1 Then
                            loInc.Hours = CDec(HoursFromHoursAndMinutes(grdInc.Row(Row).Cell(1).Text))
                        Else
                            loInc.Hours = 0
                        End If

                        If IsNumeric(grdInc.Row(Row).Cell(2).Text) And grdInc.Row(Row).Cell(2).Text.Length < 15 Then
                            loInc.Rate = CDec(grdInc.Row(Row).Cell(2).Text)
                        Else
                            loInc.Rate = 0
                        End If

                    ' Reads the same two cells as the branch above, but without the ':' or '/'
                    ' hours conversion, so such text here becomes 0.
                    Case IncCalcRateHours
                        If IsNumeric(grdInc.Row(Row).Cell(1).Text) And grdInc.Row(Row).Cell(1).Text.Length < 15 Then
                            loInc.Hours = CDec(grdInc.Row(Row).Cell(1).Text)
                        Else
                            loInc.Hours = 0
                        End If

                        If IsNumeric(grdInc.Row(Row).Cell(2).Text) And grdInc.Row(Row).Cell(2).Text.Length < 15 Then
                            loInc.Rate = CDec(grdInc.Row(Row).Cell(2).Text)
                        Else
                            loInc.Rate = 0
                        End If

                    ' These types keep only a money figure, so only the Amount column (3) is read.
                    Case IncCalcAmount, IncCalcPercentAmount, IncCalcPercentNet
                        If IsNumeric(grdInc.Row(Row).Cell(3).Text) And grdInc.Row(Row).Cell(3).Text.Length < 15 Then
                            loInc.Amount = CDec(grdInc.Row(Row).Cell(3).Text)
                        Else
                            loInc.Amount = 0
                        End If

                    ' These types keep both hours and a money amount, so columns 1 and 3 are read
                    ' and the Rate column is ignored.
                    Case IncCalcHoursAmount, IncCalcHoursAmountLv, IncCalcSalaryPeriod
                        If IsNumeric(grdInc.Row(Row).Cell(1).Text) And grdInc.Row(Row).Cell(1).Text.Length < 15 Then
                            loInc.Hours = CDec(grdInc.Row(Row).Cell(1).Text)
                        Else
                            loInc.Hours = 0
                        End If
                        If IsNumeric(grdInc.Row(Row).Cell(3).Text) And grdInc.Row(Row).Cell(3).Text.Length < 15 Then
                            loInc.Amount = CDec(grdInc.Row(Row).Cell(3).Text)
                        Else
                            loInc.Amount = 0
                        End If

                End Select
                ' Index identifies a single line, so the search stops at the first match.
                Exit For
            End If
        Next

        ' Recalculates and redraws even when no line matched, which also puts the grid text back
        ' to the stored values.
        mo_Py.Calculate(True)
        FillData()

    End Sub


    '********************************************************************
    '*  grdLv_EditComplete
    '********************************************************************
    Private Sub grdLv_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grdLv.EditComplete

        'grdLv
        '  Col 0:  Title
        '  Col 1:  Abbreviation
        '  Col 2:  Amount
        '  Col 3:  Index

        Dim ln_Orig As Decimal
        Dim li_Index As Integer
        Dim loLv As clsPyLv

        ' Column 3 holds the leave line's Index. A blank cell means there is no line to update,
        ' and the handler stops before recalculating.
        If grdLv.Row(Row).Cell(3).Text = "" Then Exit Sub
        li_Index = CInt(grdLv.Row(Row).Cell(3).Text)

        For Each loLv In mo_Py.LvAL
            If loLv.Index = li_Index Then

                ' The amount before the edit is kept so that the line is only tagged when its
                ' value really changed.
                ln_Orig = loLv.Amount

                If IsNumeric(grdLv.Row(Row).Cell(2).Text) And grdLv.Row(Row).Cell(2).Text.Length < 15 Then
                    loLv.Amount = CDec(grdLv.Row(Row).Cell(2).Text)
                Else
                    loLv.Amount = 0
                End If
                ' Only a real change tags the line, and only for earned or used lines whose
                ' Calculation is not 0. For example, an earned line at Calculation 2 changed from
                ' 8 to 10 becomes 1002, and a second edit leaves it at 1002 because of the >= 1000
                ' case.
                If ln_Orig <> loLv.Amount Then
                    Select Case loLv.Calculation
                        Case Is >= 1000
                            'Do nothing
                        Case Else
                            Select Case loLv.UseEarn
                                Case LvEarn
                                    If loLv.Calculation <> 0 Then
                                        loLv.Calculation += 1000
                                    End If
                                Case LvUsed
                                    If loLv.Calculation <> 0 Then
                                        loLv.Calculation += 1000
                                    End If
                            End Select
                    End Select
                End If
                Exit For
            End If
        Next

        ' Recalculates and redraws the whole record so that totals reflect the new leave amount.
        mo_Py.Calculate(False)
        FillData()

    End Sub


    '********************************************************************
    '*  grdDed_EditComplete
    '********************************************************************
    Private Sub grdDed_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grdDed.EditComplete

        'grdDed
        '  Col 0:  Title
        '  Col 1:  Amount
        '  Col 2:  Index

        Dim ln_Orig As Decimal
        Dim ls_Index As String
        Dim li_Index As Integer
        Dim loDed As clsPyDed

        ' Column 2 holds the deduction's Index. A blank cell ends the handler without
        ' recalculating.
        ls_Index = grdDed.Row(Row).Cell(2).Text
        If ls_Index = "" Then Exit Sub
        li_Index = CInt(ls_Index)
        For Each loDed In mo_Py.DedAL
            If loDed.Index = li_Index Then
                ln_Orig = loDed.Amount
                If IsNumeric(grdDed.Row(Row).Cell(1).Text) And grdDed.Row(Row).Cell(1).Text.Length < 15 Then
                    loDed.Amount = CDec(grdDed.Row(Row).Cell(1).Text)
                Else
                    loDed.Amount = 0
                End If
                ' A changed amount adds 1000 to Calculation, so Calculation 4 becomes 1004. Lines
                ' already tagged and lines of type DedCalculationTP keep their value.
                If ln_Orig <> loDed.Amount Then
                    Select Case loDed.Calculation
                        Case Is >= 1000, DedCalculationTP
                            'Do nothing
                        Case Else
                            loDed.Calculation += 1000
                    End Select
                End If
                Exit For
            End If
        Next
        mo_Py.Calculate(False)
        FillData()

    End Sub


    '********************************************************************
    '*  chkFrequencyLock_CheckedChanged
    '********************************************************************
    Private Sub chkFrequencyLock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFrequencyLock.CheckedChanged
        ' While the box is checked the frequency combo is disabled. The caption names the action
        ' the next click will perform.
        cboFrequency.Enabled = Not (chkFrequencyLock.Checked)
        If chkFrequencyLock.Checked Then
            chkFrequencyLock.Text = "Unlock"
        Else
            chkFrequencyLock.Text = "Lock"
        End If
    End Sub


    '********************************************************************
    '*  txtWeeks_KeyPress
    '********************************************************************
    Private Sub txtWeeks_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWeeks.KeyPress
        ' If enter key
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            ' When the user's TabOnEnter setting is on, Enter is turned into a Tab so focus moves
            ' on. The grid is told that the last key was Enter, and Handled stops the Enter
            ' character from reaching the text box.
            grdInc.LastKey = Keys.Enter
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub


    '*****************************************************************
    '*  EdCheck
    '****************************************************************
    Private Sub EdCheck(ByVal ai_IdEm As Integer, ByVal ad_Date As DateTime)

        ' Shows one warning box for each of the employee's education rows that expired before the
        ' given date and has Status 1 and both flags at -1.
        Dim lcmd_EdCheck As New OleDb.OleDbCommand
        Dim lrdr_EdCheck As OleDb.OleDbDataReader
        Dim ls_AlertText As String

        lcmd_EdCheck.Connection = go_Company.Connection
        lcmd_EdCheck.CommandText = "SELECT Course, DateExpire FROM aEmEd WHERE IdEm = ? AND Status = 1 AND DateExpire < ? AND DoesExpire = -1 AND StopPay = -1"
        ' OleDb binds '?' markers by position, not by name, so the parameters must be added in the
        ' order of the markers in the SQL.
        lcmd_EdCheck.Parameters.Add("@IdEm", OleDb.OleDbType.Integer).Value = ai_IdEm
        lcmd_EdCheck.Parameters.Add("@DateExpire", OleDb.OleDbType.Date).Value = ad_Date
        ' The reader uses the company's shared connection and is closed at the end of the method.
        lrdr_EdCheck = lcmd_EdCheck.ExecuteReader

        Do While lrdr_EdCheck.Read
            ls_AlertText = "Employee: " & ms_EmName & vbCrLf
            ls_AlertText &= "Course: " & lrdr_EdCheck("Course") & vbCrLf
            ' The expiry date is shown in the company's own date format.
            ls_AlertText &= "Expiration Date: " & Strings.Format(CDate(lrdr_EdCheck("DateExpire")), go_Company.DateFormat)
            MessageBox.Show(ls_AlertText, "Education / Training Alert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Loop

        lrdr_EdCheck.Close()

    End Sub


    '********************************************************************
    '*  btnCheck_Click
    '********************************************************************
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Dim lfrmCk As frmCkSelOne
        ' The record is saved first so that mo_Py.Id is set before it is handed to the check form.
        Save(True)
        ' After the save the record exists, so Cancel becomes Close and Delete is enabled.
        btnCancel.Text = "Close"
        btnDelete.Enabled = True
        lfrmCk = New frmCkSelOne(CkPyMod, mo_Py.Id)
        ' The check form is shown without blocking. The flag set below tells the VisibleChanged
        ' handler to reload the check number when this form is shown again.
        lfrmCk.Show()
        go_FormStack.Push(Me)
        mb_CheckNumberFlag = True
    End Sub


    '********************************************************************
    '*  frmPyMod_VisibleChanged
    '********************************************************************
    Private Sub frmPyMod_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Dim loCommand As New OleDb.OleDbCommand
        ' Work is done only when the form becomes visible and btnCheck_Click has asked for it. The
        ' flag is cleared afterwards, so the reload happens once per visit to the check form.
        If Me.Visible Then
            If mb_CheckNumberFlag Then
                loCommand.CommandText = "SELECT CheckNumber FROM aPy WHERE Id = ?"
                loCommand.Parameters.Add("@Id", OleDb.OleDbType.Integer).Value = mo_Py.Id
                loCommand.Connection = go_Company.Connection
                ' The check number is read from aPy rather than from memory, because the check
                ' form may have changed it.
                mo_Py.CheckNumber = CInt(loCommand.ExecuteScalar)
                ' A check number of -1 is shown to the user as "None".
                If mo_Py.CheckNumber = -1 Then
                    txtCheckNumber.Text = "None"
                Else
                    txtCheckNumber.Text = CStr(mo_Py.CheckNumber)
                End If
                mb_CheckNumberFlag = False
            End If
        End If
    End Sub


    '******************************************************************
    '*  grdLv_ButtonClicked
    '******************************************************************
    Private Sub grdLv_ButtonClicked(ByVal Row As Integer) Handles grdLv.ButtonClicked
        Dim li_Offset As Integer
        Dim lo_NewLv As clsPyLv
        Dim lfrm_NewLv As frmPyModNewLv
        Dim lfrm_Lv As frmPyLvMod

        Dim lo_RpLV_Calculate As clsRpLV_Calculate

        Dim ln_Balance As Decimal

        Dim lo_Lv As clsPyLv

        Dim lo_Lv2 As clsPyLv                   ' *** Added 6/7/2007

        ' A row past the last leave line is the add row. Any other row opens the existing line at
        ' that position, so the grid rows must keep the same order as LvAL.
        If Row >= mo_Py.LvAL.Count Then

            lfrm_NewLv = New frmPyModNewLv(mo_Py.LvAL)
            lfrm_NewLv.ShowDialog()

            ' LvAL WAS CHANGED BACK TO INDEX 5/31/2007

            If lfrm_NewLv.DialogResult = DialogResult.OK Then
                For li_Offset = 0 To mo_Py.LvAL.Count - 1
                    ' The dialog returns the Index of an existing leave line. The new line copies
                    ' that line's IdCoLv and Title and is created as a used line with Amount 0.
                    If CType(mo_Py.LvAL.Item(li_Offset), clsPyLv).Index = lfrm_NewLv.Index Then
                        lo_Lv = CType(mo_Py.LvAL.Item(li_Offset), clsPyLv)
                        lo_NewLv = New clsPyLv
                        lo_NewLv.Id = 0
                        lo_NewLv.IdCoLv = lo_Lv.IdCoLv
                        lo_NewLv.Title = lo_Lv.Title
                        lo_NewLv.UseEarn = LvUsed
                        lo_NewLv.BeginDate = #1/1/1753#
                        lo_NewLv.EndDate = #1/1/1753#
                        lo_NewLv.Calculation = 3 ' LvCalculationSetUsed
                        lo_NewLv.Amount = 0
                        ' Indexes are one-based here. With three lines, the new one gets Index 4
                        ' before it is added.
                        lo_NewLv.Index = mo_Py.LvAL.Count + 1
                        mo_Py.LvAL.Add(lo_NewLv)

                        FillGrids()                                         ' added 6/7/2007

                        grdLv.Focus()
                        Exit For
                    End If
                Next
            End If

        Else

            Cursor.Current = Cursors.WaitCursor

            lo_Lv = CType(mo_Py.LvAL.Item(Row), clsPyLv)

            ' Builds the balance shown in the dialog. The stored balance as of the pay date is
            ' taken, then adjusted by what this form has changed on every line of the same leave
            ' type. For example, a stored 40, an earned line raised from 4 to 6 and a used line
            ' raised from 0 to 8 give 40 + 2 - 8 = 34.
            lo_RpLV_Calculate = New clsRpLV_Calculate(lo_Lv.IdCoLv, mo_Py.IdEm, mo_Py.PayDate)
            ln_Balance = lo_RpLV_Calculate.Balance

            For Each lo_Lv2 In mo_Py.LvAL
                If lo_Lv2.IdCoLv = lo_Lv.IdCoLv Then
                    If lo_Lv2.UseEarn = LvEarn Then
                        ln_Balance += lo_Lv2.Amount - lo_Lv2.AmountInitial
                    Else
                        ln_Balance -= (lo_Lv2.Amount - lo_Lv2.AmountInitial)
                    End If
                End If

            Next

            ' The balance is passed as text with two decimals, such as "34.00".
            lfrm_Lv = New frmPyLvMod(lo_Lv, ms_EmName, Strings.Format(ln_Balance, "0.00"))

            Cursor.Current = Cursors.Default

            lfrm_Lv.ShowDialog()
            ' Redraws after the dialog, because it may have changed the leave line.
            FillData()
        End If

    End Sub


    '******************************************************************
    '*  grdInc_ButtonClicked
    '******************************************************************
    Private Sub grdInc_ButtonClicked(ByVal Row As Integer) Handles grdInc.ButtonClicked
        ' Row is not used, so any button click in the earnings grid opens the dialog for adding a
        ' new earnings line.
        Dim lo_Inc As clsPyInc
        Dim lfrm_NewInc As frmPyModNewInc

        lfrm_NewInc = New frmPyModNewInc(mo_Py.IncAL)

        lfrm_NewInc.ShowDialog()

        If lfrm_NewInc.DialogResult = DialogResult.OK Then

            ' The new line is built from the chosen company earnings id, this record's Id and its
            ' current frequency. It gets the next one-based Index.
            lo_Inc = New clsPyInc(lfrm_NewInc.IdCoInc, mo_Py.Id, mo_Py.Frequency)
            lo_Inc.Index = mo_Py.IncAL.Count + 1
            mo_Py.IncAL.Add(lo_Inc)

            FillGrids()                                         ' added 6/7/2007

            grdInc.Focus()

        End If

    End Sub


    '******************************************************************
    '*  grdDed_ButtonClicked
    '******************************************************************
    Private Sub grdDed_ButtonClicked(ByVal Row As Integer) Handles grdDed.ButtonClicked
        Dim lo_Ded As clsPyDed
        Dim lfrm_NewDed As frmPyModNewDed

        ' The mb_AddTax and mb_AddDed flags are passed on to the add-deduction dialog along with
        ' the existing deduction lines.
        lfrm_NewDed = New frmPyModNewDed(mo_Py.DedAL, mb_AddTax, mb_AddDed)

        lfrm_NewDed.ShowDialog()

        If lfrm_NewDed.DialogResult = DialogResult.OK Then

            ' The new deduction is created for the quarter that contains the pay date and gets the
            ' next one-based Index.
            lo_Ded = New clsPyDed(lfrm_NewDed.IdCoDed, mo_Py.Id, CInt(cGen.Quarter(mo_Py.PayDate)))
            lo_Ded.Index = mo_Py.DedAL.Count + 1
            mo_Py.DedAL.Add(lo_Ded)

            FillGrids()                                         ' added 6/7/2007

            grdDed.Focus()
        End If

    End Sub


    '******************************************************************
    '*  btnJobCosting_Click
    '******************************************************************
    Private Sub btnJobCosting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobCosting.Click
        Dim lfrm_Jb As frmPyJbMod

        ' This form is pushed before the modal job dialog opens. Calculate runs afterwards because
        ' that dialog receives mo_Py and may change it.
        go_FormStack.Push(Me)
        lfrm_Jb = New frmPyJbMod(mo_Py)
        lfrm_Jb.ShowDialog()

        mo_Py.Calculate(False)

        FillGrids()     '37199315

    End Sub


    '******************************************************************
    '*  lnkNotes_LinkClicked
    '******************************************************************
    Private Sub lnkNotes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNotes.LinkClicked
        Dim lfrmEmNotes As frmEmNotes
        lfrmEmNotes = New frmEmNotes(mo_Py.IdEm)
        lfrmEmNotes.ShowDialog()
    End Sub


    '******************************************************************
    '*  btnDD_Click
    '******************************************************************
    Private Sub btnDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDD.Click
        Dim lfrmPyDD As frmPyModDD
        lfrmPyDD = New frmPyModDD(mo_Py)
        lfrmPyDD.ShowDialog()
        'It is necessary for the disabled condition to persist if all DD is deleted
        If mo_Py.DDAL.Count = 0 Then btnDD.Enabled = False          '37197543

    End Sub


    '******************************************************************
    '*  grdInc_KeyActivated
    '******************************************************************
    Private Sub grdInc_KeyActivated(ByVal Key As cEnumB.KeyAction, ByVal Row As Integer, ByVal Column As Integer) Handles grdInc.KeyActivated
        ' Opens the time or units calculator, depending on the key pressed.
        Dim lfrmSpCalculator As frmSpCalculator = Nothing
        Dim loInc As clsPyInc

        If Key = KeyAction.CalculatorTime Then
            lfrmSpCalculator = New frmSpCalculator(cEnumB.KeyAction.CalculatorTime)
        ElseIf Key = KeyAction.CalculatorUnits Then
            lfrmSpCalculator = New frmSpCalculator(cEnumB.KeyAction.CalculatorUnits)
        End If

        lfrmSpCalculator.ShowDialog()
        If lfrmSpCalculator.DialogResult = DialogResult.OK Then
            ' In time mode with automatic overtime, every earnings line anchored as Regular gets
            ' the regular hours, and every line anchored as Overtime gets the overtime hours. The
            ' record is then recalculated and the grid rebuilt.
            If lfrmSpCalculator.TimeMode And lfrmSpCalculator.AutoOvertime Then
                For Each loInc In mo_Py.IncAL
                    Select Case loInc.Anchor
                        Case IncAnchor.Regular : loInc.Hours = lfrmSpCalculator.Regular
                        Case IncAnchor.Overtime : loInc.Hours = lfrmSpCalculator.Overtime
                    End Select
                Next
                mo_Py.Calculate(True)
                FillGrids()
                grdInc.PlaceTextBox()
                SendKeys.Send("{ENTER}")
            Else
                ' Otherwise the value is written into the current cell with two decimals.
                ' EditComplete is called directly so the line is updated, and Enter and
                ' CurrentText then commit the same text in the grid's editor.
                grdInc.Row(Row).Cell(Column).Text = Strings.Format(lfrmSpCalculator.Value, "0.00")
                grdInc.PlaceTextBox()
                grdInc_EditComplete(Row, Column)
                SendKeys.Send("{ENTER}")
                grdInc.CurrentText = Strings.Format(lfrmSpCalculator.Value, "0.00")
            End If
        End If
    End Sub

    '******************************************************************
    '*  cboFrequency_SelectedIndexChanged
    '******************************************************************
    Private Sub cboFrequency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFrequency.SelectedIndexChanged
        ' mb_CalcOK keeps the handler from recalculating when it is false.
        If mb_CalcOK Then
            ' The combo positions 0 to 7 map to frequencies in this fixed order, so the combo's
            ' items must be listed in the same order.
            Select Case cboFrequency.SelectedIndex
                Case 0 : mo_Py.Frequency = Frequency.Daily
                Case 1 : mo_Py.Frequency = Frequency.Weekly
                Case 2 : mo_Py.Frequency = Frequency.Biweekly
                Case 3 : mo_Py.Frequency = Frequency.Semimonthly
                Case 4 : mo_Py.Frequency = Frequency.Monthly
                Case 5 : mo_Py.Frequency = Frequency.Quarterly
                Case 6 : mo_Py.Frequency = Frequency.Biannual
                Case 7 : mo_Py.Frequency = Frequency.Annual
            End Select
            mo_Py.Calculate(False)
            FillData()
        End If
    End Sub

    '******************************************************************
    '*  cboDp_SelectedIndexChanged
    '******************************************************************
    Private Sub cboDp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDp.SelectedIndexChanged
        If mb_CalcOK Then
            ' Each department item is a cListItem, and its Id is stored on the record before
            ' recalculating.
            mo_Py.IdDp = CType(cboDp.SelectedItem, cListItem).Id
            mo_Py.Calculate(False)
            FillData()
        End If
    End Sub


    '******************************************************************
    '*  btnHelp_Click
    '******************************************************************
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub


    '******************************************************************
    '*  FormHelpRequested
    '******************************************************************
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event as handled stops the default help processing, so F1 and the Help
        ' button both end up in ShowHelp.
        hlpevent.Handled = True
        Call Me.ShowHelp()
    End Sub

    '******************************************************************
    '*  ShowHelp
    '******************************************************************
    Private Sub ShowHelp()
        ShowHelpTopic(fMain, "PyMod")
    End Sub


    '******************************************************************
    '*  lnkLeave_LinkClicked
    '******************************************************************
    Private Sub lnkLeave_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLeave.LinkClicked
        ' Opens the leave report for this record's employee and pushes this form onto the form
        ' stack after the report is displayed.
        go_RpController = New clsRpController(RpIdLv_Display1, "**", 0, Nothing)
        go_RpController.IdItem = mo_Py.IdEm
        go_RpController.Generate()
        go_RpController.Display()
        go_FormStack.Push(Me)
    End Sub


    '******************************************************************
    '*  lnkGrossUp_LinkClicked
    '******************************************************************
    Private Sub lnkGrossUp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGrossUp.LinkClicked
        Dim lfrmPyGrossUp As frmPyModGrossUp
        Dim lb_Hours As Boolean     'This flaga tells whether the grossup affects hours or rate
        Dim lb_AddToBase As Boolean 'this flag tell whether the effect is increased or decreased
        Dim ln_Increment As Decimal
        Dim ln_Original As Decimal
        Dim ln_Requested As Decimal
        Dim loInc As clsPyInc

        '37357358 Moved Following to top of routine and changed instancing
        lfrmPyGrossUp = New frmPyModGrossUp()
        lfrmPyGrossUp.txtNet.Text = Strings.Format(mo_Py.NetPay, "0.00")                '37107269
        lfrmPyGrossUp.cboInc.DisplayMember = "Title"
        For Each loInc In mo_Py.IncAL
            If Not loInc.NonMonetary Then
                lfrmPyGrossUp.cboInc.Items.Add(loInc)
            End If
        Next
        lfrmPyGrossUp.cboInc.SelectedIndex = mi_Index               '37357358
        If lfrmPyGrossUp.ShowDialog = DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            txtWeeks.Focus()
            ln_Requested = CDec(lfrmPyGrossUp.txtNet.Text)              '37107269
            loInc = CType(lfrmPyGrossUp.cboInc.SelectedItem, clsPyInc)
            ' The chosen position is remembered so that the next gross-up opens with the same
            ' earnings line selected.
            mi_Index = lfrmPyGrossUp.cboInc.SelectedIndex
            ' The search starts with a step of 1000 in the direction of the requested net.
            ' lb_AddToBase records whether the last move was up.
            ln_Increment = 1000
            lb_AddToBase = True
            Select Case CType(loInc.Calculation, cEnum.IncCalculation)
                Case IncCalcHoursRate, IncCalcRateHours, IncCalcHoursAmount, IncCalcHoursAmountLv    'added 1/29/08
                    lb_Hours = True
                    ' For hour-based earnings the smallest step is the hours worth one cent at
                    ' this rate. For example, at a rate of 20 this gives 0.01 / 20 = 0.0005 hours.
                    ' With no rate, no number of hours changes the net, so there is nothing to
                    ' search for. Other earnings step by whole cents.
                    If loInc.Rate = 0 Then ln_Requested = mo_Py.NetPay Else ln_Original = CDec(0.01 / loInc.Rate)
                Case Else
                    lb_Hours = False
                    ln_Original = 0.01D
            End Select
            ' Searches for the requested net by changing the chosen line's Hours or Amount and
            ' recalculating after each step. Each time the direction turns, the step is halved,
            ' but it never goes below ln_Original. For example, with an amount line and a net
            ' below the target: +1000 overshoots, so subtract 1000 and the step becomes 500; the
            ' net is short again, so add 500 and the step becomes 250; this continues until it
            ' reaches one cent. The loop ends only when NetPay equals the requested value exactly.
            Do While mo_Py.NetPay <> ln_Requested
                If mo_Py.NetPay < ln_Requested Then
                    If lb_Hours Then
                        loInc.Hours += ln_Increment
                    Else
                        loInc.Amount += ln_Increment
                    End If
                    If Not lb_AddToBase Then            '5/28/06 moved until adding base to show on odd numbers
                        ln_Increment /= 2
                        If ln_Increment < ln_Original Then ln_Increment = ln_Original
                        lb_AddToBase = True
                    End If
                Else            'mo.NetPay is bigger than ln_Requested
                    If lb_Hours Then
                        loInc.Hours -= ln_Increment
                    Else
                        loInc.Amount -= ln_Increment
                    End If
                    If lb_AddToBase Then
                        ln_Increment /= 2
                        If ln_Increment < ln_Original Then ln_Increment = ln_Original
                        lb_AddToBase = False
                    End If
                End If
                mo_Py.Calculate(True)
            Loop
        End If
        ' Runs whether or not the dialog was accepted. The form is redrawn, focus goes back to the
        ' earnings grid, and the dialog, which was created here, is disposed.
        FillData()                         '37122363
        grdInc.Focus()
        Cursor.Current = Cursors.Default
        lfrmPyGrossUp.Dispose()


    End Sub

End Class
