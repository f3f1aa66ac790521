' Builds a combined state withholding report across several companies. Each company listed in
' go_RpController.IdCo is opened in turn, and the per-company State_WH report is run so that it
' fills the shared fields of clsRpTX_StateWH. Those results are merged into local accumulators for
' pay dates, months and quarters. The company that was open at the start is then reopened, and the
' totals are written back to the shared fields before Generate_Final renders the report.
Imports RenbeTix.Support

Public Class clsRpCON_StateWH

  Public Shared Sub Generate(ByVal as_State As String)

    Dim lo_RpCenAL As New System.Collections.ArrayList
    ' VB upper bounds are inclusive, so the months array holds indexes 0 to 12 (13 slots) and the
    ' quarters array holds 0 to 4 (5 slots).
    Dim lu_RpMonth(12) As clsRpTX_StateWH.RpMonthType
    Dim lu_RpQtr(4) As clsRpTX_StateWH.RpQuarterType
    Dim lu_PayDate, lu_RpPayDate As clsRpTX_StateWH.RpPayDateType
    Dim lb_FoundPayDate As Boolean
    Dim li_RpPayDate, li_RpPayDate2 As Integer
    Dim lo_RpController As clsRpController
    Dim le_OpenCoResult As cEnumB.OpenCoResults
    Dim li_IdCoSave As Integer
    Dim li_Row As Integer

    'Set cursor
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    fMain.ProgressStart("Generating Report:", go_RpController.IdCo.GetUpperBound(0))

    'Save current Company Id
    li_IdCoSave = go_Company.Id

    'Loop thru each company to extract Report data
    For li_Row = 0 To go_RpController.IdCo.GetUpperBound(0)
      fMain.ProgressUpdate(li_Row, "")

      'Open Company
      le_OpenCoResult = clsCMain.OpenCompany(cEnumB.OpenCoCaller.Report, go_RpController.IdCo(li_Row), "")
      If le_OpenCoResult = cEnumB.OpenCoResults.NormalOpen Or _
         le_OpenCoResult = cEnumB.OpenCoResults.SetupIncomplete Or le_OpenCoResult = cEnumB.OpenCoResults.AlreadyOpen Then

        'Generate Report for current company
        lo_RpController = New clsRpController(cEnumR.RpIdentifier.State_WH, as_State, 0, Nothing)
        lo_RpController.Generate(as_State)

        ' Only the company whose id matches the company open at the start seeds the accumulators
        ' by copying; every other company is merged into them.
        If go_RpController.IdCo(li_Row) = li_IdCoSave Then 'First Company
          For li_RpPayDate = 0 To clsRpTX_StateWH.mo_RpPayDateAL.Count - 1
            lo_RpCenAL.Add(clsRpTX_StateWH.mo_RpPayDateAL(li_RpPayDate))
          Next

          ' All 13 month slots are copied, including index 0 and each Name, so labels come only
          ' from the seeding company.
          For li_RpPayDate = 0 To 12
            lu_RpMonth(li_RpPayDate).Name = clsRpTX_StateWH.mu_RpMonth(li_RpPayDate).Name
            lu_RpMonth(li_RpPayDate).Pot = clsRpTX_StateWH.mu_RpMonth(li_RpPayDate).Pot
            lu_RpMonth(li_RpPayDate).Amount = clsRpTX_StateWH.mu_RpMonth(li_RpPayDate).Amount
            lu_RpMonth(li_RpPayDate).Deposit = clsRpTX_StateWH.mu_RpMonth(li_RpPayDate).Deposit
          Next li_RpPayDate

          For li_RpPayDate = 0 To 4
            lu_RpQtr(li_RpPayDate).Name = clsRpTX_StateWH.mu_RpQuarter(li_RpPayDate).Name
            lu_RpQtr(li_RpPayDate).Pot = clsRpTX_StateWH.mu_RpQuarter(li_RpPayDate).Pot
            lu_RpQtr(li_RpPayDate).Amount = clsRpTX_StateWH.mu_RpQuarter(li_RpPayDate).Amount
            lu_RpQtr(li_RpPayDate).Deposit = clsRpTX_StateWH.mu_RpQuarter(li_RpPayDate).Deposit
          Next li_RpPayDate
        Else 'Second or subsequent company

          ' Pay dates are matched by PayDate and only Pot and Amount are summed; for example, an
          ' Amount of 100 plus 50 on the same date becomes 150.
          For li_RpPayDate = 0 To clsRpTX_StateWH.mo_RpPayDateAL.Count - 1 'Loop thru one company
            lu_PayDate = CType(clsRpTX_StateWH.mo_RpPayDateAL(li_RpPayDate), clsRpTX_StateWH.RpPayDateType)
            lb_FoundPayDate = False

            For li_RpPayDate2 = 0 To lo_RpCenAL.Count - 1 'Loop thru first company
              lu_RpPayDate = CType(lo_RpCenAL(li_RpPayDate2), clsRpTX_StateWH.RpPayDateType)
              ' The inner loop does not stop at a match, so every entry with an equal PayDate
              ' receives the addition.
              If lu_PayDate.PayDate = lu_RpPayDate.PayDate Then
                lu_RpPayDate.Pot += lu_PayDate.Pot
                lu_RpPayDate.Amount += lu_PayDate.Amount
                lo_RpCenAL(li_RpPayDate2) = lu_RpPayDate
                lb_FoundPayDate = True
              End If
            Next li_RpPayDate2
            ' A pay date that is not already present is appended, keeping its own Deposit.
            If lb_FoundPayDate = False Then
              lo_RpCenAL.Add(lu_PayDate)
            End If
          Next li_RpPayDate

          ' Month index 0 is left out of the sum and keeps the seeding company's values, while the
          ' quarter loop below includes index 0.
          For li_RpPayDate = 1 To 12
            lu_RpMonth(li_RpPayDate).Pot += clsRpTX_StateWH.mu_RpMonth(li_RpPayDate).Pot
            lu_RpMonth(li_RpPayDate).Amount += clsRpTX_StateWH.mu_RpMonth(li_RpPayDate).Amount
            lu_RpMonth(li_RpPayDate).Deposit += clsRpTX_StateWH.mu_RpMonth(li_RpPayDate).Deposit
          Next li_RpPayDate

          For li_RpPayDate = 0 To 4
            lu_RpQtr(li_RpPayDate).Pot += clsRpTX_StateWH.mu_RpQuarter(li_RpPayDate).Pot
            lu_RpQtr(li_RpPayDate).Amount += clsRpTX_StateWH.mu_RpQuarter(li_RpPayDate).Amount
            lu_RpQtr(li_RpPayDate).Deposit += clsRpTX_StateWH.mu_RpQuarter(li_RpPayDate).Deposit
          Next li_RpPayDate

        End If 'First or subsequent
      End If 'OpenCompany
    Next li_Row

    'Restore current Company
    clsCMain.OpenCompany(cEnumB.OpenCoCaller.Closing, li_IdCoSave, "")

    'Pass data to report class
    clsRpTX_StateWH.mo_RpPayDateAL = lo_RpCenAL
    ' Replacing the shared fields with the accumulators makes Generate_Final report the merged
    ' totals instead of the last company opened.
    clsRpTX_StateWH.mu_RpMonth = lu_RpMonth
    clsRpTX_StateWH.mu_RpQuarter = lu_RpQtr

    'Generate Final Report
    clsRpTX_StateWH.Generate_Final()

    fMain.ProgressEnd()
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

  End Sub

End Class
