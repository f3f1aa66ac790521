#Region " Imports "

Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing

Imports RenbeTix.Support

#End Region

Partial Public Class clsRpTX_State_XX


#Region " Variables "

  '-- Multiple use variables.
  Private Shared mo_RpTaxAL As New ArrayList    'Generated quarterly report data for the targeted qualifier state.
  ''' <summary>
  ''' One row per employee in ListPosition order, then a single "Total:" row that GenerateWage
  ''' always appends last. PrintPage compares PrintIndex against this list's count.
  ''' </summary>
  Private Shared mo_RpWageAL As New ArrayList   'Generated quarterly report data for the targeted state employees.

#End Region

#Region " Public Procedures "

  '************************************************************************************************
  '-- Generates the quarterly report information.
  '************************************************************************************************
  Public Shared Sub Generate()

    ' Both lists are Shared and outlive a run, so they are emptied first. Otherwise the next
    ' report would print the previous report's rows.
    mo_RpTaxAL.Clear()
    mo_RpWageAL.Clear()
    Cursor.Current = Cursors.WaitCursor

    ' Order inside a case matters. For XX_UCCR4 the form step zeroes mu_RpEmCount before
    ' GenerateWage(True) fills the month counts; swapping them would print zero workers. Only this
    ' case asks for monthly employment counts.
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.XX_UCCR4    'Alabama State Unemployment Compensation Contribution Report (pg 1).
        AL_UCCR4_Generate()
        GenerateWage(True)
      Case cEnumR.RpIdentifier.CO_UITR1    'Colorado state Unemployment Insurance Tax Return (UITR-1).
        CO_UITR1_Generate()
      Case cEnumR.RpIdentifier.CO_UITR1a   'Colorado State Unemployment Insurance Tax Return Form (UITR-1a).
        CO_UITR1a_Generate()
      Case cEnumR.RpIdentifier.FL_UCT6     'Florida Employers Quarterly Tax and Wage Report (UCT-6).
        FL_UCT6_Generate()
        GenerateWage(False)
      Case cEnumR.RpIdentifier.GA_DOL4NI   'Georgia Department of Labor State Unemployment Insurance Tax Claim (form DOL-4NI).
        GA_DOL4NI_Generate()
      Case cEnumR.RpIdentifier.GA_DOL4NII  'Georgia Department of Labor New Hire Report (form G-1) (DOL-4NII).
        GA_DOL4NII_Generate()
      Case cEnumR.RpIdentifier.HI_UCB6     'Hawaii State Quarterly Tax Report (UCB-6).
        HI_UCB6_Generate()
        GenerateWage(False)
      Case cEnumR.RpIdentifier.MA_HIList   'Massachusetts Hazardous Industry Employment List.
        GenerateWage()
      Case cEnumR.RpIdentifier.MN_MDES1    'Minnesota New Hire Plan Form.
        MN_MDES1_Generate()
      Case cEnumR.RpIdentifier.MN_MDES1D   'Minnesota Employer Payroll Expense Form (MDES 1D).
        MN_MDES1D_Generate()
      Case cEnumR.RpIdentifier.MT_MTQ      'Montana Quarterly Report of Wages Paid Excel.
        MT_MTQ_Generate()
      Case cEnumR.RpIdentifier.NH_DES200   'New Hampshire Employers Quarterly Report (form DES-200).
        NH_DES200_Generate()
      Case cEnumR.RpIdentifier.NV_NUCS4072 'Nevada New Employee Document
        NV_NUCS4072_Generate()
        GenerateWage()
      Case cEnumR.RpIdentifier.OH_JFS66113 'Ohio Quarterly Certification (form JFS 66113).
        ' OH_JFS66113 has no case in GenerateFinal. Its final step runs here instead, right after
        ' the wage list is built.
        GenerateWage()
        OH_JFS66113_GenerateFinal()
      Case cEnumR.RpIdentifier.OR_Form132
        GenerateWage()
      Case cEnumR.RpIdentifier.PA_UC2      'Pennsylvania Employer's Quarterly UC 'Contribution and Wage Payment Report.
        PA_UC2_Generate()
      Case cEnumR.RpIdentifier.PA_UC2A     'Pennsylvania Employer's Quarterly UC 'Contribution and Wage Payment Report (facsimile).
        PA_UC2A_Generate()
      Case cEnumR.RpIdentifier.RI_TX17     'Rhode Island Employer's Quarterly UC Report (form TX-17).
        RI_TX17_Generate()
      Case cEnumR.RpIdentifier.SD_UID21    'South Dakota Employer's Quarterly UC Report (form UID21).
        SD_UID21_Generate()
        GenerateWage()
      Case cEnumR.RpIdentifier.TN_LB0456   'Tennessee Employer's Quarterly UC Report (form LB-0456).
        TN_LB0456_Generate()
      Case cEnumR.RpIdentifier.TN_LB0851
        GenerateWage()
      Case cEnumR.RpIdentifier.TX_C3       'Texas Employer's Quarterly UC Report Form (C-3) and (C-4ab).
        TX_C3_Generate()
        GenerateWage()
      Case cEnumR.RpIdentifier.WI_UC101    'Wisconsin Contribution and Payment Report (form UC-101).
        WI_UC101_Generate()
      Case cEnumR.RpIdentifier.WI_UC101A   'Wisconsin Contribution and Payment Report (form UC-101A).
        WI_UC101_Generate()
        WI_UC7823_Generate()
      Case cEnumR.RpIdentifier.WI_UC7823   'Wisconsin Employee List (form UC-7823).
        WI_UC7823_Generate()
    End Select

    Cursor.Current = Cursors.Default

  End Sub

  '************************************************************************************************
  '-- Generate the employee wage report data.
  '************************************************************************************************
  Private Shared Sub GenerateWage(Optional ByVal ab_GetMonthlyEmployment As Boolean = False)

    Dim lo_Cmd As New OleDbCommand
    Dim lo_Dr As OleDbDataReader
    Dim l_Idx As Integer
    Dim li_MonthE1Mask As Integer
    Dim li_MonthE2Mask As Integer
    Dim li_MonthE3Mask As Integer
    Dim hld_State As Integer
    Dim li_IdCoDed As Integer
    Dim lo_RpWage As RpWageType
    Dim lo_RpWageTtl As RpWageType
    Dim lo_RpWageData As clsRpTX_State.RpWageListDataType
    Dim l_TotalM1 As Integer
    Dim l_TotalM2 As Integer
    Dim l_TotalM3 As Integer

    With lo_Cmd
      .Connection = go_Company.Connection

      '-- Get the column mask for the three quarter months.
      l_Idx = cGen.Quarter(go_RpController.DateStart)
      l_TotalM1 = 0
      l_TotalM2 = 0
      l_TotalM3 = 0
      ' These are three consecutive positions, one per month of the quarter, checked against
      ' MonthlyEmployment by cGen.BitCheck. A quarter value of 2 gives 7, 8 and 9. They must be
      ' taken here, because l_Idx is reused as the loop counter below.
      li_MonthE1Mask = (l_Idx * 3) + 1
      li_MonthE2Mask = (l_Idx * 3) + 2
      li_MonthE3Mask = (l_Idx * 3) + 3

      '-- Get the state deduction id.
      Select Case go_RpController.Identifier
        ' The Massachusetts list selects employees by the state income tax deduction; every other
        ' report uses the state unemployment deduction. The same id goes to GetWageListData, so
        ' the wage figures follow the same deduction.
        Case cEnumR.RpIdentifier.MA_HIList   'Massachusetts Hazardous Industry Employment List.
          li_IdCoDed = clsCoDed.GetId(cEnum.DedAnchor.FitState, go_RpController.State)
        Case Else
          li_IdCoDed = clsCoDed.GetId(cEnum.DedAnchor.UnemployInsurance, go_RpController.State)
      End Select

      '-- Get the list of employees with occurrences that had the state deduction for the requested state for this date range.
      .CommandText = "SELECT DISTINCT aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, SSAN, " & _
                     "aEm.ListPosition, MonthlyEmployment " & _
                     "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                     "WHERE aPy.Status = " & cEnum.PostStatus.Posted & " AND " & _
                     "aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & _
                                         DTCHAR & go_RpController.DateEnd & DTCHAR & " AND " & _
                     "aPyDed.IdCoDed = " & li_IdCoDed & " " & _
                     "ORDER BY aEm.ListPosition"
      ' DISTINCT collapses the one-row-per-pay-deduction join to one row per employee.
      ' ListPosition is in the select list so it can order a DISTINCT query, and that order is the
      ' print order. Only posted pays count, and BETWEEN includes both end dates.
      lo_Dr = .ExecuteReader

      '-- Load the employee list.
      Do While lo_Dr.Read
        lo_RpWage = New RpWageType
        With lo_RpWage
          ' Each of these columns must hold a value. CType of a DBNull to Integer or String raises
          ' InvalidCastException and ends the run.
          .IdEm = CType(lo_Dr.Item("Id"), Integer)
          .FirstName = CType(lo_Dr.Item("FirstName"), String)
          .MiddleName = CType(lo_Dr.Item("MiddleName"), String)
          .LastName = CType(lo_Dr.Item("LastName"), String)
          .Suffix = CType(lo_Dr.Item("Suffix"), String)
          .SSAN = CType(lo_Dr.Item("SSAN"), String)
          .MonthlyEmployment = CType(lo_Dr.Item("MonthlyEmployment"), String)
        End With
        mo_RpWageAL.Add(lo_RpWage)
      Loop
      lo_Dr.Close()
    End With

    ' This is the accumulator for the summary row. Only LastName carries text, so the row reads
    ' "Total:" where a name would go.
    lo_RpWageTtl = New RpWageType
    With lo_RpWageTtl
      .SSAN = ""
      .Prefix = ""
      .FirstName = ""
      .MiddleName = ""
      .LastName = "Total:"
      .Suffix = ""
    End With

    '-- Get the tax wage data for each employee by quarter.
    fMain.ProgressStart("Generating Report:", mo_RpWageAL.Count)
    ' The total row is not in the list yet, so the loop and the progress count cover employees
    ' only.
    For l_Idx = 0 To mo_RpWageAL.Count - 1
      fMain.ProgressUpdate(l_Idx, "")
      lo_RpWage = mo_RpWageAL.Item(l_Idx)

      lo_RpWageData = clsRpTX_State.GetWageListData(li_IdCoDed, lo_RpWage.IdEm, True, hld_State, 0, 0, 0)
      ' Every amount taken for an employee is also added to the same field of the total row, so
      ' each total equals its column sum.
      lo_RpWage.TotalWages = lo_RpWageData.TotalWages
      lo_RpWageTtl.TotalWages += lo_RpWageData.TotalWages
      lo_RpWage.SubjectWages = lo_RpWageData.SubjectWages
      lo_RpWageTtl.SubjectWages += lo_RpWageData.SubjectWages
      lo_RpWage.ExemptWages = lo_RpWageData.ExemptWages
      lo_RpWageTtl.ExemptWages += lo_RpWageData.ExemptWages
      lo_RpWage.ExcessWages = lo_RpWageData.ExcessWages
      lo_RpWageTtl.ExcessWages += lo_RpWageData.ExcessWages
      lo_RpWage.Hours = lo_RpWageData.Hours
      lo_RpWageTtl.Hours += lo_RpWageData.Hours
      lo_RpWage.Weeks = lo_RpWageData.Weeks
      lo_RpWageTtl.Weeks += lo_RpWageData.Weeks
      lo_RpWage.WHPot = lo_RpWageData.WHPot
      lo_RpWageTtl.WHPot += lo_RpWageData.WHPot
      lo_RpWage.WHAmount = lo_RpWageData.WHAmount
      lo_RpWageTtl.WHAmount += lo_RpWageData.WHAmount
      lo_RpWage.Tips = lo_RpWageData.Tips
      lo_RpWageTtl.Tips += lo_RpWageData.Tips
      mo_RpWageAL.Item(l_Idx) = lo_RpWage

      ' Each employee adds at most one to each month, however many times they were paid in it.
      If ab_GetMonthlyEmployment Then
        If cGen.BitCheck(lo_RpWage.MonthlyEmployment, li_MonthE1Mask) Then
          l_TotalM1 += 1
        End If
        If cGen.BitCheck(lo_RpWage.MonthlyEmployment, li_MonthE2Mask) Then
          l_TotalM2 += 1
        End If
        If cGen.BitCheck(lo_RpWage.MonthlyEmployment, li_MonthE3Mask) Then
          l_TotalM3 += 1
        End If
      End If

    Next

    ' mu_RpEmCount is only overwritten when counts were asked for. Other reports leave it as it
    ' was.
    If ab_GetMonthlyEmployment Then
      mu_RpEmCount.Month1 = l_TotalM1
      mu_RpEmCount.Month2 = l_TotalM2
      mu_RpEmCount.Month3 = l_TotalM3
    End If

    ' It is added after the loop, so the total is always the last row. With no employees the list
    ' holds only this zero row.
    mo_RpWageAL.Add(lo_RpWageTtl)
    fMain.ProgressEnd()

  End Sub

  '************************************************************************************************
  '-- Generates the quarterly report totals
  '************************************************************************************************
  Public Shared Sub GenerateFinal()

    Dim l_Idx As Integer
    Dim l_Total As Decimal
    Dim l_Total2 As Decimal
    Dim lo_Tax As RpTaxType

    ' The state step runs before the totals pass below, because steps such as
    ' AL_UCCR4_GenerateFinal fill amounts (interest, penalty) that the pass must include. Reports
    ' with no case here, such as GA_DOL4NI or MA_HIList, get only the totals pass.
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.XX_UCCR4    'Alabama State Unemployment Compensation Contribution Report (pg 1).
        AL_UCCR4_GenerateFinal()
      Case cEnumR.RpIdentifier.CO_UITR1    'Colorado State Unemployment Insurance Tax Return by Employee.
        CO_UITR1_GenerateFinal()
      Case cEnumR.RpIdentifier.FL_UCT6     'Florida Employers Quarterly Tax and Wage Report (UCT-6).
        FL_UCT6_GenerateFinal()
      Case cEnumR.RpIdentifier.GA_DOL4NII  'Georgia New Hire register. Note that DOL-4NI is in the
        'STFgt090 module for the generate final function - cannot derive from
        'RunReports modules.
        GA_DOL4NII_GenerateFinal()
      Case cEnumR.RpIdentifier.HI_UCB6     'Hawaii State Quarterly Tax Report (UCB-6).
        HI_UCB6_GenerateFinal()
      Case cEnumR.RpIdentifier.MN_MDES1    'Minnesota New Hire Plan Form.
        MN_MDES1_GenerateFinal()
      Case cEnumR.RpIdentifier.MN_MDES1D   'Minnesota Employer Payroll Expense Form (MDES 1D).
        MN_MDES1D_GenerateFinal()
      Case cEnumR.RpIdentifier.MT_MTQ      'Montana Report of Contributions.
        MT_MTQ_GenerateFinal()
      Case cEnumR.RpIdentifier.NH_DES200   'New Hampshire Employers Quarterly Report (form DES-200).
        NH_DES200_GenerateFinal()
      Case cEnumR.RpIdentifier.NV_NUCS4072 'Nevada New Employee Document
        NV_NUCS4072_GenerateFinal()
      Case cEnumR.RpIdentifier.OR_Form132  'OR_Frm132 printout
        OR_Form132_GenerateFinal()
      Case cEnumR.RpIdentifier.PA_UC2      'Pennsylvania Employer's Quarterly UC 'Contribution and Wage Payment Report.
        PA_UC2_GenerateFinal()
      Case cEnumR.RpIdentifier.RI_TX17     'Rhode Island Employer's Quarterly UC Report (form TX-17).
        RI_TX17_GenerateFinal()
      Case cEnumR.RpIdentifier.SD_UID21    'South Dakota Employer's Quarterly UC Report (form UID21).
        SD_UID21_GenerateFinal()
      Case cEnumR.RpIdentifier.TN_LB0456   'Tennessee Employer's Quarterly UC Report (form LB-0456).
        TN_LB0456_GenerateFinal()
      Case cEnumR.RpIdentifier.TX_C3       'Texas Employer's Quarterly UC Report Form (C-3) and (C-4ab)
        TX_C3_GenerateFinal()
      Case cEnumR.RpIdentifier.WI_UC101    'Wisconsin Contribution and Payment Report (form UC-101).
        WI_UC101_GenerateFinal()
      Case cEnumR.RpIdentifier.WI_UC101A   'Wisconsin Contribution and Payment Report (form UC-101A).
        WI_UC101_GenerateFinal()
    End Select

    '-- Get the total for the tax data.
    l_Total = 0
    l_Total2 = 0
    For l_Idx = 0 To mo_RpTaxAL.Count - 1
      lo_Tax = mo_RpTaxAL.Item(l_Idx)
      Select Case lo_Tax.Action
        Case clsRpTX_State_XX.ppLineAction.Add
          l_Total += lo_Tax.Amount
          l_Total2 += lo_Tax.Amount2
        Case clsRpTX_State_XX.ppLineAction.Subtract
          l_Total -= lo_Tax.Amount
          l_Total2 -= lo_Tax.Amount2
        Case clsRpTX_State_XX.ppLineAction.Total
          lo_Tax.Amount = l_Total
          lo_Tax.Amount2 = l_Total2
          mo_RpTaxAL.Item(l_Idx) = lo_Tax

          'Added on 2/26/09 for FL UCT6.
        Case ppLineAction.Combine

          ' Combine puts both running totals into Amount2 and zeroes Amount, leaving the running
          ' totals unchanged. Totals of 50 and 20 give Amount2 = 70.
          lo_Tax.Amount = 0
          lo_Tax.Amount2 = l_Total + l_Total2
          mo_RpTaxAL.Item(l_Idx) = lo_Tax

      End Select
    Next

  End Sub

  '************************************************************************************************
  '-- Prints the quarterly report.
  '************************************************************************************************
  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
    Dim l_Top As Single

    ' Without permission only the heading and a notice print. HasMorePages is never set True on
    ' this path and starts False for each page, so printing stops here.
    If go_RpController.PermissionOK = False Then
      l_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, l_Top)
      Exit Sub
    End If
    ' This is set before the form routines, so the job ends after this page unless a routine below
    ' sets it to True.
    PArgs.HasMorePages = False

    ' There are three layouts. The work sheet (on screen, or the over-limits listing) gets the
    ' company heading; the fax copy and the preprinted form get none.
    If go_RpController.IsDisplayed Or go_RpController.FormOption = cEnumB.RpFormOption.PrintEmployeeOverLimits Then
      ' PrintIndex = 0 lets the first page print even with an empty wage list, where Count - 1 is
      ' -1. After that a page prints only while PrintIndex points at a wage row, the total row
      ' included.
      If go_RpController.PrintIndex = 0 Or go_RpController.PrintIndex <= mo_RpWageAL.Count - 1 Then
        '-- Print the header and title.
        go_RpController.PageNumber += 1
        ' When measuring, TotalPages counts the pages and PageBreak records each page's starting
        ' wage row under its page number.
        If go_RpController.MeasurePages Then
          go_RpController.TotalPages += 1
          go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If
        l_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
        l_Top += 15

        Select Case go_RpController.Identifier

          Case cEnumR.RpIdentifier.XX_UCCR4    'Alabama Employer's Concerning State Unemployment Compensation
            '                                  "Contribution Report and Payment, Wage Attachment" form.
            AL_UCCR4_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.CO_UITR1    'Colorado Employer's Unemployment Insurance Tax Return
            CO_UITR1_PrintWork(PArgs, l_Top) 'Tax Return by Employee
          Case cEnumR.RpIdentifier.CO_UITR1a    'Colorado Employer's Unemployment Insurance Tax Summary Report
            CO_UITR1a_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.FL_UCT6     'Florida Employers Quarterly Tax and Wage Report (UCT-6).
            FL_UCT6_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.GA_DOL4NI   'Georgia Department of Labor State Unemployment Insurance Tax Claim (form DOL-4NI).
            GA_DOL4NI_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.GA_DOL4NII   'Georgia New Hire register.
            GA_DOL4NII_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.HI_UCB6     'Hawaii State Monthly Quarterly Wage List (UCB-6,  control break).
            HI_UCB6_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.MA_HIList   'Massachusetts High Industry
            MA_HIList_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.MN_MDES1    'Minesota New Hire Plan Form
            MN_MDES1_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.MN_MDES1D   'Minnesota Employer Payroll Expense Form (MDES 1D).
            MN_MDES1D_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.MT_MTQ     'New 2/25/05
            MT_MTQ_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.NH_DES200   'Fixed 3/23/05
            NH_DES200_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.NV_NUCS4072 'NV_NUCS4072 Report
            NV_NUCS4072_PrintWork(PArgs, l_Top) '6/3/08
          Case cEnumR.RpIdentifier.OH_JFS66113 'Report 1385
            OH_JFS66113_PrintWork(PArgs, l_Top) '3/18/07
          Case cEnumR.RpIdentifier.OR_Form132  'OR_Frm 132
            OR_Form132_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.PA_UC2      'New 3/24/06
            PA_UC2_PrintWork(PArgs, l_Top) '3/24/06
          Case cEnumR.RpIdentifier.PA_UC2A
            PA_UC2A_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.RI_TX17     'Rhode Island Employers Quarterly UC report (form TX-17) data entry.
            RI_TX17_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.SD_UID21    'SD_UID21 Report
            SD_UID21_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.TN_LB0456   'Tennesse Employer's Quarterly UC Report (formLB-0456)
            TN_LB0456_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.TN_LB0851   'TN_LB0851 New 3/30/05
            TN_LB0851_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.TX_C3       'Texas Employers Quarterly UC Return Form C-3 (CF_001) C-4AB: Fixed 5/30/06 Fine tuning
            TX_C3_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.WI_UC101    'Wisconsin Contribution and Payment Report (form UC-101).
            WI_UC101_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.WI_UC101A 'Wisconsin Contribution and Payment Report (form UC-101A).
            WI_UC101A_PrintWork(PArgs, l_Top)
          Case cEnumR.RpIdentifier.WI_UC7823       'Wisconsin Employee List (form UC-7823).
            WI_UC7823_PrintWork(PArgs, l_Top)
        End Select
      End If
    ElseIf go_RpController.FormOption = cEnumB.RpFormOption.FaxOnForm Then
      If go_RpController.PrintIndex = 0 Or go_RpController.PrintIndex <= mo_RpWageAL.Count - 1 Then
        '-- Print the header and title.
        go_RpController.PageNumber += 1
        If go_RpController.MeasurePages Then
          go_RpController.TotalPages += 1
          go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If

        'Print any other forms here:
        Select Case CType(go_RpController.Identifier, cEnumR.RpIdentifier)
          ' Only these two reports have a fax copy. For any other report the page is counted but
          ' nothing is drawn.
          Case cEnumR.RpIdentifier.PA_UC2A     'New 3/24/06
            PA_UC2A_PrintFacsimile(PArgs)
          Case cEnumR.RpIdentifier.TN_LB0851   'TN_LB0851
            TN_LB0851_PrintFacsimile(PArgs)
        End Select
      End If

    Else
      If go_RpController.PrintIndex = 0 Or go_RpController.PrintIndex <= mo_RpWageAL.Count - 1 Then
        '-- Print the header and title.
        go_RpController.PageNumber += 1
        If go_RpController.MeasurePages Then
          go_RpController.TotalPages += 1
          go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If

        '-- Print the subreport.
        Select Case CType(go_RpController.Identifier, cEnumR.RpIdentifier)
          ' Reports without a case here also count a page and draw nothing.
          Case cEnumR.RpIdentifier.CO_UITR1    'Colorado state Unemployment Insurance Tax Return (UITR-1).
            CO_UITR1_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.CO_UITR1a    'Colorado state Unemployment Insurance Summary Tax Return (UITR-1A).
            CO_UITR1a_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.FL_UCT6     'Florida Employers Quarterly Tax and Wage Report (UCT-6).
            FL_UCT6_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.GA_DOL4NI   'Georgia Department of Labor State Unemployment Insurance Tax Claim (form DOL-4NI).
            GA_DOL4NI_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.GA_DOL4NII   'Georgia Department of Labor new hire form
            GA_DOL4NII_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.MN_MDES1D   'Minnesota Employer Payroll Expense Form (MDES 1 D).New 3/5/04
            MN_MDES1D_PrintForm(PArgs) 'New 3/17/05
          Case cEnumR.RpIdentifier.OH_JFS66113 'OH_JFS66113 (Report 1385)
            OH_JFS66113_PrintForm(PArgs) '3/18/07
          Case cEnumR.RpIdentifier.OR_Form132  'OR_Frm 132
            OR_Form132_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.PA_UC2      'New 3/24/06
            PA_UC2_PrintOnForm(PArgs)
          Case cEnumR.RpIdentifier.PA_UC2A
            PA_UC2A_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.SD_UID21    'SD_UID21 Report
            SD_UID21_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.TN_LB0456   'Tennesse Employer's Quarterly UC Report (formLB-0456)
            TN_LB0456_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.TN_LB0851   'TN_LB0851
            TN_LB0851_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.TX_C3       'Texas Employers Quarterly UC Return Form C-3 (CF_001) C-4AB: Fixed 5/30/06 Fine tuning
            TX_C3_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.WI_UC101    'Wisconsin Contribution and Payment Report (form UC-101).
            WI_UC101_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.WI_UC101A   'Wisconsin Contribution and Payment Report (form UC-101A).
            WI_UC101A_PrintForm(PArgs)
          Case cEnumR.RpIdentifier.WI_UC7823   'Wisconsin Employee List (form UC-7823).
            WI_UC7823_PrintForm(PArgs)
        End Select
      End If
    End If

  End Sub

  '************************************************************************************************
  '-- Reset all of the settings.
  '************************************************************************************************
  Public Shared Sub ReSet()
    go_RpController.PrintAll = False
    go_RpController.PageNumber = 0
    ' TotalPages restarts at 1, not 0, so a report that is never measured still counts one page.
    go_RpController.TotalPages = 1
  End Sub

#End Region

End Class
