' Sets up the payroll-entry form and loads one employee's pay into it. The Load handler reads
' company settings into flag fields, fills the frequency and department lists and lays out the
' income, leave and deduction grids. Fill relies on those lists, because it selects frequency
' indexes 0 to 7 and department items by Id, so Load must run before it. Fill takes the employee
' at mi_ToPayIndex in mo_ToPayAL, checks permission and pay-date order, and either builds and
' calculates a new clsPy or loads a saved one. It then backs this pay's figures out of the
' year-to-date lists and copies everything into the controls.
Option Explicit On
Option Strict On
Imports RenbeTix.clsEm
Imports RenbeTix.clsPy
Imports RenbeTix.Controls
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGenB
Imports System.Data.OleDb

Partial Public Class frmPyMod
  Inherits System.Windows.Forms.Form

#Region " Private Declarations "

#End Region

  Private Sub frmPyMod_Closing( _
     ByVal sender As Object, _
     ByVal e As System.ComponentModel.CancelEventArgs) _
  Handles Me.Closing

    ' Pops the shared form stack every time the form closes, whichever path Fill took.
    go_FormStack.Pop()

  End Sub

  Private Sub frmPyMod_Load( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
  Handles MyBase.Load

    Dim lo_Cmd As OleDbCommand
    Dim lo_Dr As OleDbDataReader
    Dim ls_Dp As String
    Dim ls_SQL As String
    Dim ls_Value As String

    mb_CheckNumberFlag = False
    mi_ToPayIndex = 0

    mb_AfterTheFactFlag = CBool(go_Company.GetSetting("Settings", "After the Fact", "False"))
    If mb_AfterTheFactFlag Then
      Text = " Enter Payroll Data - After-the-Fact"
    Else
      Text = " Enter Payroll Data"
    End If

    ls_Value = go_Company.GetSetting("Settings", "Zero Net Pay", "True")
    ' CBool would throw on an empty string, so a blank stored setting is read as True here,
    ' matching the default.
    If ls_Value = "" Then ls_Value = "1"
    mb_ZeroNetFlag = CBool(ls_Value)
    ls_Value = go_Company.GetSetting("Settings", "Negative Net Pay", "False")
    If ls_Value = "" Then ls_Value = "0"
    mb_NegativeNetFlag = CBool(ls_Value)

    ' The default "-1" is a numeric string, and CBool reads it as True.
    mb_MinWageFlag = CBool(go_Company.GetSetting("Settings", "Min Wage Warning", "-1"))
    mc_MinWage = CDec(go_Company.GetSetting("Settings", "Min Wage", Format(5.15D, "0.00")))

    ' A default of "0" reads as False for all three Add flags.
    mb_AddInc = CBool(go_Company.GetSetting("Settings", "Add Incomes", "0"))
    mb_AddTax = CBool(go_Company.GetSetting("Settings", "Add Taxes", "0"))
    mb_AddDed = CBool(go_Company.GetSetting("Settings", "Add Deductions", "0"))

    ' The order of these items must match the Select Case in Fill, which maps Daily to index 0
    ' through Annually to index 7; reordering either one selects the wrong frequency.
    With cboFrequency
      .Items.Clear()
      .Items.Add(FrequencyAsString(Frequency.Daily))
      .Items.Add(FrequencyAsString(Frequency.Weekly))
      .Items.Add(FrequencyAsString(Frequency.BiWeekly))
      .Items.Add(FrequencyAsString(Frequency.SemiMonthly))
      .Items.Add(FrequencyAsString(Frequency.Monthly))
      .Items.Add(FrequencyAsString(Frequency.Quarterly))
      .Items.Add(FrequencyAsString(Frequency.SemiAnnually))
      .Items.Add(FrequencyAsString(Frequency.Annually))
    End With

    ' Only departments with Status 1 are listed, in ListPosition order. Each item carries its
    ' Title for display and its Id, which Fill compares with the pay's IdDp.
    ls_SQL = "SELECT Id, Title FROM aDp WHERE Status = " & CStr(1) & " ORDER BY ListPosition"
    lo_Cmd = New OleDbCommand(ls_SQL, go_Company.Connection)
    lo_Dr = lo_Cmd.ExecuteReader()
    With cboDp
      .DisplayMember = "Display"
      .Items.Clear()
      While lo_Dr.Read()
        ls_Dp = CStr(lo_Dr("Title"))
        .Items.Add(New cListItem(ls_Dp, CInt(lo_Dr("Id"))))
      End While
    End With
    lo_Dr.Close()

    ' Gross Up
    lnkGrossUp.Top = lblSumNet.Top
    ' The gross-up link is laid over the net-sum label at the same size, and the label is sent
    ' back so the link draws on top; Fill decides whether the link is visible.
    lnkGrossUp.Left = lblSumNet.Left - 2
    lnkGrossUp.Size = lblSumNet.Size
    lnkGrossUp.TabStop = False
    lblSumNet.SendToBack()

    ' Incomes
    grdInc.Column(0).Width = 185
    grdInc.Column(0).Alignment = System.Drawing.ContentAlignment.MiddleLeft
    grdInc.Column(0).Text = "Income"

    ' Columns 1 and 2 get no header here; Fill sets them from the pay's HoursMap.
    grdInc.Column(1).Width = 60
    grdInc.Column(1).Alignment = System.Drawing.ContentAlignment.MiddleLeft

    grdInc.Column(2).Width = 60
    grdInc.Column(2).Alignment = System.Drawing.ContentAlignment.MiddleLeft

    grdInc.Column(3).Width = 70
    grdInc.Column(3).Alignment = System.Drawing.ContentAlignment.MiddleRight
    grdInc.Column(3).Text = "Amount"

    grdInc.ColumnCalc()

    ' Leaves
    grdLv.Column(0).Width = 185
    grdLv.Column(0).Alignment = System.Drawing.ContentAlignment.MiddleLeft
    grdLv.Column(0).Text = "Leave Type"

    grdLv.Column(1).Width = 120
    grdLv.Column(1).Alignment = System.Drawing.ContentAlignment.MiddleLeft
    grdLv.Column(1).Text = "Earned / Used"

    grdLv.Column(2).Width = 70
    grdLv.Column(2).Alignment = System.Drawing.ContentAlignment.MiddleRight
    grdLv.Column(2).Text = "Amount"

    grdLv.ColumnCalc()

    ls_Value = CStr(go_Company.GetSetting("Settings", "Check Leave", "False"))
    ' A blank Check Leave setting is treated as False rather than letting CBool throw.
    If ls_Value = "" Then ls_Value = "0"
    lnkLeave.Visible = CBool(ls_Value)

    ' Deductions
    grdDed.Column(0).Width = 185
    grdDed.Column(0).Alignment = System.Drawing.ContentAlignment.MiddleLeft
    grdDed.Column(0).Text = "Tax / Deduction"

    grdDed.Column(1).Width = 70
    grdDed.Column(1).Alignment = System.Drawing.ContentAlignment.MiddleRight
    grdDed.Column(1).Text = "Amount"

    grdDed.ColumnCalc()

  End Sub

  Private Sub frmPyMod_Activated( _
      ByVal sender As Object, _
      ByVal e As System.EventArgs) _
  Handles Me.Activated

    ' When the flag is set, focus goes to the income grid and a Tab keystroke is sent to move on
    ' from it. Clearing the flag makes this happen once per setting.
    If mb_FocusControl Then
      grdInc.Focus()
      SendKeys.Send("{TAB}")
      mb_FocusControl = False
    End If

  End Sub

  ''' <summary>
  ''' Returns Success once the pay is shown. It returns the permission or sequence dialog's result
  ''' when either dialog ends otherwise, and Unknown when the only employee to pay lacks Modify
  ''' permission.
  ''' </summary>
  Public Function Fill() As PayrollSequence

    Dim lo_FormJb As frmPyJbMod
    Dim lo_FormPermission As frmPyModPermission
    Dim lo_FormSequence As frmPyModSequence
    Dim li_Idx As Integer
    Dim ld_LastPayDate As Date
    Dim lo_Item As cListItem
    Dim lo_PyDed As clsPyDed
    Dim lo_PyDedYTD As clsPyDedYTD
    Dim lo_PyInc As clsPyInc
    Dim lo_PyIncYTD As clsPyIncYTD
    Dim lo_PyLv As clsPyLv
    Dim lo_PyLvYTD As clsPyLvYTD
    Dim ls_Message As String

    btnCancel.Text = "Cancel"
    mb_CalcOK = False

    lo_Item = DirectCast(mo_ToPayAL(mi_ToPayIndex), cListItem)
    If Not clsCMain.IsPermissionGranted( _
       go_Permissions, clsEm.GetGroup(lo_Item.Id), UserPermission.Modify) Then
      ' With several employees queued, the permission dialog decides how to proceed; with a single
      ' employee, the user is told and Fill stops.
      If mo_ToPayAL.Count > 1 Then
        ClearData()
        lo_FormPermission = New frmPyModPermission(lo_Item.Id)
        Try
          lo_FormPermission.ShowDialog()
          If lo_FormPermission.DialogResult <> PayrollSequence.Success Then
            Return (lo_FormPermission.DialogResult)
          End If
        Finally
          lo_FormPermission.Dispose()
        End Try
      Else
        ls_Message = _
          clsEm.GetName(lo_Item.Id, go_Company.NameFormat) & _
          vbCrLf & _
          vbCrLf
        ls_Message &= _
          "You do not have permission to enter or modify payroll data for this employee.  " & _
          "See your administrator."
        MessageBox.Show( _
          ls_Message, _
          "No Permission", _
          MessageBoxButtons.OK, _
          MessageBoxIcon.Exclamation _
        )
        Return (PayrollSequence.Unknown)
      End If
    End If

    ' IdAux of 0 means no saved pay record, so a new one is built; otherwise IdAux identifies the
    ' record to load.
    If lo_Item.IdAux = 0 Then

      ld_LastPayDate = clsEm.GetLastPayDate(lo_Item.Id)
      ' A pay date earlier than the employee's last pay date goes through the sequence dialog; the
      ' last argument is True only for the first employee in the list.
      If md_PayDate < ld_LastPayDate Then
        lo_FormSequence = New frmPyModSequence( _
          lo_Item.Id, ld_LastPayDate, md_PayDate, mi_ToPayIndex = 0)
        Try
          lo_FormSequence.ShowDialog()
          If lo_FormSequence.DialogResult <> PayrollSequence.Success Then
            Return (lo_FormSequence.DialogResult)
          End If
        Finally
          lo_FormSequence.Dispose()
        End Try
      End If

      ' The new pay is calculated at once, and Delete is disabled because nothing is saved yet.
      mo_Py = New clsPy(md_PayDate, md_BeginDate, md_EndDate, lo_Item.Id)
      mo_Py.Calculate(True)

      btnDelete.Enabled = False

    Else

      mo_Py = New clsPy(lo_Item.IdAux, True)
      If mo_Py.PayByJob Then
        mo_Py.LoadJobs(False)
      End If
      ' The status comes from the list item, not the loaded record; Historical pays cannot be
      ' deleted.
      mo_Py.Status = lo_Item.Status

      Select Case lo_Item.Status
        Case Status.Historical
          btnDelete.Enabled = False
        Case Else
          btnDelete.Enabled = True
      End Select

    End If

    ' For saved pays, each line's figures are subtracted from its matching year-to-date entry, so
    ' the totals below exclude this pay. For example, a YTD income of 5000 with 400 on this pay
    ' becomes 4600.
    If mo_Py.Status = Status.Active Or mo_Py.Status = Status.Historical Then

      For Each lo_PyInc In mo_Py.IncAL
        ' Hours below 0.000001 in size are snapped to zero so rounding residue does not reach the
        ' grid.
        If Math.Abs(lo_PyInc.Hours) < 0.000001D Then
          lo_PyInc.Hours = 0D
        End If
        For Each lo_PyIncYTD In mo_Py.IncYTDAL
          If lo_PyIncYTD.IdCoInc = lo_PyInc.IdCoInc Then
            With lo_PyIncYTD
              .Amount -= lo_PyInc.Amount
              ' The Hours field holds hours, pieces or sales depending on the calculation; other
              ' calculations adjust Amount only. Exit For stops at the first matching YTD entry.
              Select Case lo_PyInc.Calculation
                Case IncCalculation.ByHours, IncCalculation.SalaryHours
                  .Hours -= lo_PyInc.Hours
                Case IncCalculation.ByPieces
                  .Pieces -= lo_PyInc.Hours
                Case IncCalculation.BySales
                  .Sales -= lo_PyInc.Hours
              End Select
              Exit For
            End With
          End If
        Next lo_PyIncYTD
      Next lo_PyInc

      For Each lo_PyLv In mo_Py.LvAL
        If Math.Abs(lo_PyLv.Amount) < 0.000001D Then
          lo_PyLv.Amount = 0D
        End If
        For Each lo_PyLvYTD In mo_Py.LvYTDAL
          If lo_PyLvYTD.IdCoLv = lo_PyLv.IdCoLv Then
            ' Leave is matched on both type and earned/used direction, and every matching YTD
            ' entry is adjusted.
            If lo_PyLvYTD.UseEarn = lo_PyLv.UseEarn Then
              With lo_PyLvYTD
                .Amount -= lo_PyLv.Amount
              End With
            End If
          End If
        Next lo_PyLvYTD
      Next lo_PyLv

      For Each lo_PyDed In mo_Py.DedAL
        For Each lo_PyDedYTD In mo_Py.DedYTDAL
          If lo_PyDedYTD.IdCoDed = lo_PyDed.IdCoDed Then
            With lo_PyDedYTD
              .Pot -= lo_PyDed.Pot
              .Amount -= lo_PyDed.Amount
            End With
          End If
        Next lo_PyDedYTD
        ' this has to be outside
        Select Case lo_PyDed.Calculation
          ' Codes 200-203 and 210-213 are shifted by 1000, so 201 becomes 1201. Inside the inner
          ' loop the shift would repeat once for each matching YTD entry.
          Case 200, 201, 202, 203, _
             210, 211, 212, 213
            With lo_PyDed
              .Calculation += 1000
            End With
        End Select
      Next lo_PyDed

      ' A historical pay keeps its old check number and switches as void values; its check number
      ' becomes -1, which shows as None below.
      If mo_Py.Status = Status.Historical Then
        mo_Py.VoidCheckNumber = mo_Py.CheckNumber
        mo_Py.CheckNumber = -1
        mo_Py.VoidSwitches = mo_Py.Switches
        mo_Py.Switches = "00"
      End If

    End If

    ms_EmName = lo_Item.Display
    txtEmployee.Text = ms_EmName

    ' frequency begin
    ' an employee's frequency lock is always true on payroll
    chkFrequencyLock.Checked = True
    Select Case mo_Py.Frequency
      Case Is = Frequency.Daily
        cboFrequency.SelectedIndex = 0
      Case Is = Frequency.Weekly
        cboFrequency.SelectedIndex = 1
      Case Is = Frequency.BiWeekly
        cboFrequency.SelectedIndex = 2
      Case Is = Frequency.SemiMonthly
        cboFrequency.SelectedIndex = 3
      Case Is = Frequency.Monthly
        cboFrequency.SelectedIndex = 4
      Case Is = Frequency.Quarterly
        cboFrequency.SelectedIndex = 5
      Case Is = Frequency.SemiAnnually
        cboFrequency.SelectedIndex = 6
      Case Is = Frequency.Annually
        cboFrequency.SelectedIndex = 7
    End Select
    ' frequency end

    For li_Idx = 0 To cboDp.Items.Count - 1
      ' If no department Id matches, the combo keeps whatever selection it had.
      If DirectCast(cboDp.Items(li_Idx), cListItem).Id = mo_Py.IdDp Then
        cboDp.SelectedIndex = li_Idx
        Exit For
      End If
    Next li_Idx
    ' With fewer than two departments there is nothing to choose, so the picker is hidden.
    If cboDp.Items.Count < 2 Then
      lblDp.Visible = False
      cboDp.Visible = False
    Else
      lblDp.Visible = True
      cboDp.Visible = True
    End If

    If mo_Py.CheckNumber = -1D Then
      txtCheckNumber.Text = "None"
    Else
      txtCheckNumber.Text = CStr(mo_Py.CheckNumber)
    End If
    chkCleared.Checked = mo_Py.Cleared
    dtpBeginDate.Value = mo_Py.BeginDate
    dtpEndDate.Value = mo_Py.EndDate
    txtWeeks.Text = Format(mo_Py.Weeks, "0.00")

    ' YTD totals are rebuilt from the backed-out lists. Non-monetary incomes are left out of
    ' gross, but their hours, pieces and sales still count.
    mc_TotalGrossYTD = 0D
    mc_TotalHoursYTD = 0D
    mc_TotalPiecesYTD = 0D
    mc_TotalSalesYTD = 0D
    For li_Idx = 0 To mo_Py.IncYTDAL.Count - 1
      lo_PyIncYTD = DirectCast(mo_Py.IncYTDAL(li_Idx), clsPyIncYTD)
      If Not lo_PyIncYTD.NonMonetary Then
        mc_TotalGrossYTD += lo_PyIncYTD.Amount
      End If
      mc_TotalHoursYTD += lo_PyIncYTD.Hours
      mc_TotalPiecesYTD += lo_PyIncYTD.Pieces
      mc_TotalSalesYTD += lo_PyIncYTD.Sales
    Next li_Idx

    mc_TotalLvEarnedYTD = 0D
    mc_TotalLvUsedYTD = 0D
    For li_Idx = 0 To mo_Py.LvYTDAL.Count - 1
      lo_PyLvYTD = DirectCast(mo_Py.LvYTDAL(li_Idx), clsPyLvYTD)
      ' Any direction other than Earned counts as used.
      If lo_PyLvYTD.UseEarn = LvUseEarn.Earned Then
        mc_TotalLvEarnedYTD += lo_PyLvYTD.Amount
      Else
        mc_TotalLvUsedYTD += lo_PyLvYTD.Amount
      End If
    Next li_Idx

    mc_TotalEmTaxYTD = 0D
    mc_TotalEmDedYTD = 0D
    mc_TotalCoDedYTD = 0D
    For li_Idx = 0 To mo_Py.DedYTDAL.Count - 1
      lo_PyDedYTD = DirectCast(mo_Py.DedYTDAL(li_Idx), clsPyDedYTD)
      If lo_PyDedYTD.Payer = DedPayer.Employee Then
        Select Case lo_PyDedYTD.TaxDed
          Case Is = TaxDed.Tax
            mc_TotalEmTaxYTD += lo_PyDedYTD.Amount
          Case Is = TaxDed.Deduction
            mc_TotalEmDedYTD += lo_PyDedYTD.Amount
        End Select
      Else
        ' For company-paid entries only deductions are totaled; company taxes are ignored.
        Select Case lo_PyDedYTD.TaxDed
          Case Is = TaxDed.Tax
          Case Is = TaxDed.Deduction
            mc_TotalCoDedYTD += lo_PyDedYTD.Amount
        End Select
      End If
    Next li_Idx

    ' SetupGrids begin
    grdInc.Column(1).Text = mo_Py.HoursMap
    ' The Rate header is set only when there is an hours heading, and cleared otherwise.
    If mo_Py.HoursMap.Length > 0 Then
      grdInc.Column(2).Text = "Rate"
    Else
      grdInc.Column(2).Text = ""
    End If
    ' Income rows cannot be added by hand when pay comes from time or job records.
    If mo_Py.PayByTime Or mo_Py.PayByJob Then
      mb_AddIncOK = False
    Else
      mb_AddIncOK = True
    End If
    FillGrids()
    ' SetupGrids end

    If mo_Py.PayByTime Then
      grdInc.Enabled = False
      btnJobCosting.Enabled = False
      lnkGrossUp.Visible = False
    ElseIf mo_Py.PayByJob Then
      grdInc.Enabled = False
      btnJobCosting.Enabled = True
      ' A new pay-by-job pay opens the job-entry dialog at once, with this form pushed on the form
      ' stack. It is then recalculated with False and the grids are refilled from the entered
      ' jobs.
      If mo_Py.Id = 0 Then
        go_FormStack.Push(Me)
        lo_FormJb = New frmPyJbMod(mo_Py)
        lo_FormJb.ShowDialog()
        lo_FormJb.Dispose()
        mo_Py.Calculate(False)
        FillGrids()
        btnNext.Focus()
      End If
      lnkGrossUp.Visible = False
    Else
      grdInc.Enabled = True
      btnJobCosting.Enabled = False
      lnkGrossUp.Visible = True
      grdInc.Focus()
    End If
    If mo_Py.DDAL.Count > 0 Then
      btnDD.Enabled = True
    Else
      btnDD.Enabled = False
    End If

    ' EdCheck runs only for pays not yet saved.
    If mo_Py.Id = 0 Then
      EdCheck(lo_Item.Id, md_PayDate)
    End If

    ' The change flags are cleared after all filling, so anything set while populating the
    ' controls starts out False.
    mb_DedChanged = False
    mb_LvChanged = False

    Return (PayrollSequence.Success)

  End Function

End Class
