#Region " Imports "

Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing

Imports RenbeTix.Support

#End Region

''''************************************************************************************************
''''-- Generate the variables used in the report and print on a form or plain paper.
''''************************************************************************************************

Partial Public Class clsRpTX_State_XX

#Region " Variables "

  '-- Alabama variables.
  Private Shared mu_RpData As RpDataType             'Used for the form header data.
  ''' <summary>
  ''' This is shared with GenerateWage, which writes the three month counts when asked.
  ''' AL_UCCR4_Generate resets it first.
  ''' </summary>
  Private Shared mu_RpEmCount As RpEmCountType       'Used for the form employment count data.
  Private Shared mc_RpIncomeTax(3) As Decimal        'Alabama state income tax for this quarter.
#End Region

#Region " Public Procedures "


  '************************************************************************************************
  '-- Generates the quarterly report totals
  '************************************************************************************************
  Private Shared Sub AL_UCCR4_Generate()

    Dim lo_Cmd As OleDbCommand
    Dim l_IdCoDedState As Integer
    Dim l_IdCoDedErTax As Integer
    Dim lo_PyAddup As clsRpTax.PyAddupType
    Dim lo_RpTax As RpTaxType
    Dim lo_Tax As RpTaxType
    Dim lo_EmCount As RpEmCountType

    '-- Initialize the employment count.
    lo_EmCount = New RpEmCountType
    ' Starting from a fresh record with zero counts keeps a previous run's counts from carrying
    ' over. GenerateWage(True) fills them afterwards.
    mu_RpEmCount = lo_EmCount
    mu_RpEmCount.Verbiage = "Number workers each month"
    mu_RpEmCount.Month1 = 0
    mu_RpEmCount.Month2 = 0
    mu_RpEmCount.Month3 = 0

    '-- Get the ID's for the state's state and employer paid tax deductions.
    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    l_IdCoDedState = clsCoDed.GetId(cEnum.DedAnchor.UnemployInsurance, "AL")
    l_IdCoDedErTax = clsCoDed.GetId(cEnum.DedAnchor.EmplTax, "AL")

    '-- Get the occurrences total for the state for the quarter.
    lo_PyAddup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

    '-- Get the total taxable wages for this quarter.
    mo_RpTaxAL = New ArrayList
    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    lo_Tax.Verbiage = "1. Total wages paid this quarter"
    lo_Tax.Amount = lo_PyAddup.DedData(l_IdCoDedState).Subject
    lo_Tax.Action = ppLineAction.None
    mo_RpTaxAL.Add(lo_Tax)

    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    lo_Tax.Verbiage = "2. Wages in excess of " & Format(lo_PyAddup.DedData(l_IdCoDedState).Wagebase, "$#,##0.00")
    ' These are wages above the base. Subject wages of 12,000 with 8,000 taxable give 4,000.
    lo_Tax.Amount = lo_PyAddup.DedData(l_IdCoDedState).Subject - lo_PyAddup.DedData(l_IdCoDedState).Pot
    lo_Tax.Action = ppLineAction.None
    mo_RpTaxAL.Add(lo_Tax)

    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    lo_Tax.Verbiage = "3. Net taxable wages"
    lo_Tax.Amount = lo_PyAddup.DedData(l_IdCoDedState).Pot
    lo_Tax.Action = ppLineAction.None
    mo_RpTaxAL.Add(lo_Tax)

    '-- Get the employers state payroll tax.
    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    ' The escaped percent sign prints Rate as stored, without multiplying by 100, so 2.7 shows as
    ' 2.70%.
    lo_Tax.Verbiage = "4. Employer tax @ " & Format(lo_PyAddup.DedData(l_IdCoDedState).Rate, "#0.00####\%")
    lo_Tax.Amount = lo_PyAddup.DedData(l_IdCoDedState).Amount
    lo_Tax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lo_Tax)

    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    lo_Tax.Verbiage = "5. Employee tax @ 0.00%"
    lo_Tax.Amount = 0
    lo_Tax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lo_Tax)

    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    lo_Tax.Verbiage = "6. Employment Security Assessment @ " & Format(lo_PyAddup.DedData(l_IdCoDedErTax).Rate, "#0.00####\%")
    lo_Tax.Amount = lo_PyAddup.DedData(l_IdCoDedErTax).Amount
    lo_Tax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lo_Tax)

    '-- Get the credit amount.
    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    lo_Tax.Verbiage = "7. Credit amount"
    lo_Tax.Action = ppLineAction.Subtract
    lo_Cmd.CommandText = "SELECT Sum([Amount]) AS Total" & _
                         " FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine" & _
                             " ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine" & _
                         " WHERE aPmt.Status = " & cEnum.PostStatus.Posted & _
                             " AND aCoDpo.Anchor = " & cEnum.DedAnchor.DelinquentTax & _
                             " AND aCoDpo.TaxState = 'AL'" & _
                             " AND aCoDpoLine.Anchor = " & cEnum.DedAnchorLine.InterestDue & _
                             " AND aPmt.QuarterApply = " & cGen.Quarter(go_RpController.DateEnd)
    ' Sum returns Null when no payment matches, which becomes 0. Otherwise the query runs again to
    ' read the value.
    If IsDBNull(lo_Cmd.ExecuteScalar) Then
      lo_Tax.Amount = 0
    Else
      lo_Tax.Amount = lo_Cmd.ExecuteScalar
    End If
    mo_RpTaxAL.Add(lo_Tax)

    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    lo_Tax.Verbiage = "8. Net tax due"
    lo_Tax.Amount = 0
    lo_Tax.Action = ppLineAction.Total
    mo_RpTaxAL.Add(lo_Tax)

    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    lo_Tax.Verbiage = "9. Interest"
    lo_Tax.Amount = 0
    lo_Tax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lo_Tax)

    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    lo_Tax.Verbiage = "10. Penalty due"
    lo_Tax.Amount = 0
    lo_Tax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lo_Tax)

    lo_RpTax = New RpTaxType
    lo_Tax = lo_RpTax
    lo_Tax.Verbiage = "11. Total amount paid"
    lo_Tax.Amount = 0
    lo_Tax.Action = ppLineAction.Total
    mo_RpTaxAL.Add(lo_Tax)

  End Sub

  '************************************************************************************************
  '-- Generates the final data for the quarterly report totals.
  '************************************************************************************************
  Private Shared Sub AL_UCCR4_GenerateFinal()

    Dim l_Idx As Integer
    Dim ls_Key As String
    Dim ls_Qtr As String
    Dim lo_Tax As RpTaxType

    ls_Key = "TX_" & go_RpController.State & "_StateUI"
    ' This gives setting names such as "Qtr 2 Interest". A missing setting reads as 0, and CDec
    ' raises an error on a non-numeric value.
    ls_Qtr = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

    lo_Tax = mo_RpTaxAL.Item(8)
    lo_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Qtr & "Interest", "0"))
    mo_RpTaxAL.Item(8) = lo_Tax

    lo_Tax = mo_RpTaxAL.Item(9)
    lo_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Qtr & "Penalty", "0"))
    mo_RpTaxAL.Item(9) = lo_Tax

    '-- Determine the total number of pages for the wage report.
    '-- Note 19 is max rows per page (18 rows with one more being a total).

    '-- Get the initial total count.
    mu_RpData.TotalPages = 1
    ' This counts one summary page plus one page per 18 employees, with the Total row sharing the
    ' last page. 18 employees give 2 pages, 19 give 3, and none give 1.
    For l_Idx = mo_RpWageAL.Count - 1 To 1 Step -18
      mu_RpData.TotalPages += 1
    Next

    '-- Set the total number of pages.
    go_RpController.TotalPages = mu_RpData.TotalPages
    ' Printing starts from the first page and the first wage row.
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0

  End Sub


#End Region

End Class
