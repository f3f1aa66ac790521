' Repairs the pot figures on calculated pay records, for one employee or every listed employee,
' and for one deduction or all company-paid tax deductions. The load handler fills the employee
' and deduction lists. The OK handler turns the choices into ids and calls FixPot once per
' employee. FixPot recalculates a second copy of each pay record in pay date order, carrying a
' running pot total into that copy's year-to-date rows. It then copies the resulting pot, and for
' company-paid deductions the rate and amount, into the record it saves.
Imports System.Data
Imports System.Data.OleDb
Imports RenbeTix.Support

Imports RenbeTix.Support.cEnum

Public Class frmUtPyRepairPots

  ''' <summary>
  ''' One command object is reused on the company's shared connection, so each reader is closed
  ''' before the next query runs.
  ''' </summary>
  Private Sub frmUtPyRepairPots_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim cmd As New OleDbCommand
    Dim rdr As OleDbDataReader
    Dim lc_Name As String

    ' Load the employees that have not been deleted into the combo box.
    cmd.Connection = go_Company.Connection
    ' Terminated employees are listed along with active ones, so their pay records can also be
    ' repaired.
    cmd.CommandText = _
      "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix" & _
      " FROM aEm WHERE Status =" & EmStatus.Active & _
      " OR Status =" & EmStatus.Terminated & _
      " ORDER BY ListPosition"

    rdr = cmd.ExecuteReader()

    ' Items are cListItem objects shown through their Display property, while the Id is kept for
    ' the repair.
    cboEm.DisplayMember = "Display"

    While rdr.Read()
      lc_Name = cGen.FormatName(go_Company.NameFormat, CStr(rdr("FirstName")), CStr(rdr("MiddleName")), CStr(rdr("LastName")), CStr(rdr("Prefix")), CStr(rdr("Suffix")))
      cboEm.Items.Add(New cListItem(lc_Name, CInt(rdr("Id"))))
      ' This runs on every pass, but only the first assignment changes anything, so the first
      ' employee stays preselected.
      If cboEm.Items.Count > 0 Then
        cboEm.SelectedIndex = 0
      End If
    End While
    rdr.Close()

    ' Load the non-deleted deductions into the combo box
    cmd.CommandText = _
      "SELECT Id, Title FROM aCoDed WHERE Status =" & cEnum.Status.Active & _
      " ORDER BY ListPosition"

    rdr = cmd.ExecuteReader()

    cboItem.DisplayMember = "Display"

    While rdr.Read()
      cboItem.Items.Add(New cListItem(CStr(rdr("Title")), CInt(rdr("Id"))))
      If cboItem.Items.Count > 0 Then
        cboItem.SelectedIndex = 0
      End If
    End While
    rdr.Close()
  End Sub

  ''' <summary>
  ''' An item id of 0 is the value FixPot reads as all company-paid tax deductions.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim lo_Item As cListItem
    Dim ll_IdCoded As Integer
    Dim ll_IdEm As Integer

    ' Get which coded fix to make
    If rdoItemAll.Checked Then
      ' All company paid taxes
      ll_IdCoded = 0
    Else
      ' One item
      lo_Item = CType(cboItem.SelectedItem, cListItem)
      ll_IdCoded = lo_Item.Id
    End If

    ' Fix employee record(s)
    If rdoEmOne.Checked Then
      ' One employee
      lo_Item = CType(cboEm.SelectedItem, cListItem)
      ll_IdEm = lo_Item.Id
      FixPot(ll_IdEm, ll_IdCoded)
    Else
      ' All employees
      Dim i As Integer
      ' The progress maximum is Count - 1 to match the zero-based index passed on each pass; with
      ' 5 employees the index runs from 0 to 4.
      fMain.ProgressStart("Repairing Payroll", cboEm.Items.Count - 1)
      For i = 0 To cboEm.Items.Count - 1
        fMain.ProgressUpdate(i, "")
        lo_Item = CType(cboEm.Items.Item(i), cListItem)
        ll_IdEm = lo_Item.Id
        FixPot(ll_IdEm, ll_IdCoded)

      Next

      fMain.ProgressEnd()

    End If

    ' All done
    MessageBox.Show("Payroll records repair complete.", "Payroll Repair Utility", MessageBoxButtons.OK, MessageBoxIcon.Information)
    Me.Close()
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' The employee list can only be used when one employee is chosen; the all-employees path reads
  ''' every item whatever is selected.
  ''' </summary>
  Private Sub rdoEmOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEmOne.CheckedChanged
    cboEm.Enabled = rdoEmOne.Checked
  End Sub

  Private Sub rdoItemOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoItemOne.CheckedChanged
    cboItem.Enabled = rdoItemOne.Checked
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  '*******************************************************************************
  '  Purpose: Show help topic for this form.
  '*******************************************************************************
  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled stops the default help handling, so only this form's topic is
    ' shown.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "UtPyRepair")
  End Sub

  ''' <summary>
  ''' lr_Pot starts at zero on each call, so running pot totals are kept per employee.
  ''' </summary>
  Private Sub FixPot(ByVal ai_IdEm As Integer, ByVal ai_IdCoDed As Integer)
    Dim lo_Cmd As OleDbCommand
    Dim lo_Ad As OleDbDataAdapter
    Dim lo_Rdr As OleDbDataReader
    Dim i As Integer
    ' The arrays are filled from index 1, so slot 0 stays unused and at most 280 deductions fit;
    ' the rate array's second index holds four rate columns.
    Dim li_Id(280) As Integer
    Dim ldec_Rate(280, 3) As Decimal
    Dim ldec_Wagebase(280) As Decimal
    Dim lr_Pot(280) As Decimal
    Dim li_Count As Integer

    ' Load deduction information into arrays
    lo_Cmd = New OleDbCommand()
    lo_Cmd.Connection = go_Company.Connection
    ' Do just one or all taxes?
    If ai_IdCoDed = 0 Then
      ' All taxes
      lo_Cmd.CommandText = _
        "SELECT Id, Rate0, Rate1, Rate2, Rate3, Wagebase FROM aCoDed" & _
        " WHERE TaxDed = " & cEnum.Boolean.True & _
        " AND Payer = " & cEnum.DedPayer.Company & _
        " ORDER BY ListPosition"

      ' This branch loads only deductions marked as taxes and paid by the company, in list order.
      lo_Rdr = lo_Cmd.ExecuteReader()

      li_Count = 0
      While lo_Rdr.Read()
        li_Count += 1
        li_Id(li_Count) = CInt(lo_Rdr("ID"))
        ldec_Rate(li_Count, 0) = CDec(lo_Rdr("Rate0"))
        ldec_Rate(li_Count, 1) = CDec(lo_Rdr("Rate1"))
        ldec_Rate(li_Count, 2) = CDec(lo_Rdr("Rate2"))
        ldec_Rate(li_Count, 3) = CDec(lo_Rdr("Rate3"))
        ldec_Wagebase(li_Count) = CDec(lo_Rdr("Wagebase"))
      End While
      lo_Rdr.Close()
    Else
      ' One of the taxes
      lo_Cmd.CommandText = _
        "SELECT Rate0, Rate1, Rate2, Rate3, Wagebase FROM aCoDed" & _
        " WHERE Id = " & ai_IdCoDed
      lo_Rdr = lo_Cmd.ExecuteReader()
      lo_Rdr.Read()
      ' Load information for the one tax.
      li_Count = 1
      ' The id comes from the argument because this query does not select it.
      li_Id(1) = ai_IdCoDed
      ldec_Rate(1, 0) = CDec(lo_Rdr("Rate0"))
      ldec_Rate(1, 1) = CDec(lo_Rdr("Rate1"))
      ldec_Rate(1, 2) = CDec(lo_Rdr("Rate2"))
      ldec_Rate(1, 3) = CDec(lo_Rdr("Rate3"))
      ldec_Wagebase(1) = CDec(lo_Rdr("Wagebase"))

      lo_Rdr.Close()
    End If

    ' Get list of the employee's pay records to do
    lo_Cmd.CommandText = _
      "SELECT Id FROM aPy WHERE Status = " & cEnum.PyStatus.Calculated & _
      " AND IdEm = " & ai_IdEm & _
      " ORDER BY PayDate"
    ' Filling a DataTable reads all pay ids up front, so no reader stays open while the loop loads
    ' and saves records.
    lo_Ad = New OleDbDataAdapter()
    lo_Ad.SelectCommand = lo_Cmd
    Dim lDt_Pys As New DataTable
    lo_Ad.Fill(lDt_Pys)

    Dim lo_Py As clsPy
    Dim lo_Ded As clsPyDed
    Dim lo_Row As DataRow
    Dim ll_Id As Integer
    Dim li_Quarter As Integer
    Dim lo_PyFix As clsPy
    Dim lo_DedFix As clsPyDed
    Dim lo_DedYTDFix As clsPyDedYTD

    ' Records arrive in pay date order, and the running pot totals depend on that order.
    For Each lo_Row In lDt_Pys.Rows
      ' Read pay record
      ll_Id = CInt(lo_Row("Id"))
      ' Two copies are read with different flags; only lo_Py is saved, and lo_PyFix is used just
      ' for recalculation.
      lo_Py = New clsPy(ll_Id, False)
      ' Read a copy for fixing
      lo_PyFix = New clsPy(ll_Id, True)

      ' Get quarter
      li_Quarter = cGen.Quarter(lo_Py.PayDate)

      ' Match deductions & fix
      For i = 1 To li_Count
        For Each lo_DedFix In lo_PyFix.DedAL
          If lo_DedFix.IdCoDed = li_Id(i) Then
            ' Check data - don't recalculate pot
            lo_DedFix.Wagebase = ldec_Wagebase(i)
            lo_DedFix.Rate = ldec_Rate(i, li_Quarter)

            For Each lo_DedYTDFix In lo_PyFix.DedYTDAL
              If lo_DedYTDFix.IdCoDed = lo_DedFix.IdCoDed Then
                ' The year-to-date pot becomes the sum of the pots from this employee's earlier
                ' records in this run. For pots of 100 and then 150, the second record gets 100
                ' here, and the total reaches 250 after it.
                lo_DedYTDFix.Pot = lr_Pot(i)
                Exit For
              End If
            Next lo_DedYTDFix
          End If
        Next lo_DedFix
      Next i

      ' The record is recalculated once, after the inputs for every selected deduction have been
      ' set.
      lo_PyFix.Calculate(False)

      For i = 1 To li_Count
        ' Here lo_DedFix walks the saved record's deductions and lo_Ded walks the recalculated
        ' copy's, matched by deduction id.
        For Each lo_DedFix In lo_Py.DedAL
          If lo_DedFix.IdCoDed = li_Id(i) Then
            For Each lo_Ded In lo_PyFix.DedAL
              If lo_DedFix.IdCoDed = lo_Ded.IdCoDed Then
                ' The pot is added to the running total for the next pay record before it is
                ' copied over.
                lr_Pot(i) += lo_Ded.Pot
                lo_DedFix.Pot = lo_Ded.Pot
                ' Fix rate data for company payed deds
                If lo_DedFix.Payer = DedPayer.Company Then
                  ' Employee-paid deductions keep their stored rate and amount; only their pot
                  ' changes.
                  lo_DedFix.Rate = lo_Ded.Rate
                  lo_DedFix.Amount = lo_Ded.Amount
                End If
                Exit For
              End If
            Next lo_Ded
          End If
        Next lo_DedFix
      Next i
      ' Save pay record
      lo_Py.Save()
    Next lo_Row
  End Sub
End Class
