' Gathers the figures for state payroll tax reports: which report identifiers a state offers,
' which employees had computed pays carrying the state's unemployment deduction, per-employee wage
' and withholding sums, monthly income tax totals and deposit sums, and XML fragments built from
' them. Every query built here runs on go_Company.Connection. Many members read the period, state
' and identifier from go_RpController, so the controller must be filled in before they are called.
' Each XML builder takes the caller's XmlDocument and returns one element for the caller to
' append. XML_UIWageList chains GetEmList and then GetWageListData for each employee to lay out
' numbered pages with page totals and grand totals.
Imports System.Data.OleDb
Imports System.Xml

''' <summary>
''' Every member is Shared, so callers use the class without creating an instance; the two nested
''' structures carry rows between its methods.
''' </summary>
Public Class clsRpTX_State

  ''' <summary>
  ''' Builds the ordered list of report identifiers for a state code in three passes: two
  ''' withholding reports, then the unemployment report where the state has one, then state-specific
  ''' extras. Each later pass grows the array with ReDim Preserve, which keeps earlier slots. For
  ''' "AE" and "AP" no pass assigns anything, so the result is Nothing. Callers must handle that as
  ''' well as arrays of two to six entries.
  ''' </summary>
  Friend Shared Function GetIdentifiers(ByVal as_State As String) As Support.cEnumR.RpIdentifier()

    ' Left as Nothing until a pass sizes it, which is what the "AE"/"AP" result rests on.
    Dim an_Identifiers() As Support.cEnumR.RpIdentifier

    ' First pass: every code except "AE" and "AP" gets slots 0 and 1, the employer withholding
    ' report and the direct special report.
    Select Case as_State
      Case "AE", "AP"
      Case Else
        ReDim an_Identifiers(1)
        an_Identifiers(0) = Support.cEnumR.RpIdentifier.RpTX_StateEmployerWitholdingTax
        an_Identifiers(1) = Support.cEnumR.RpIdentifier.RpTX_StateDirectSpecialTax
    End Select

    ' Second pass: codes outside the listed nine (and outside "AE"/"AP") gain slot 2 for the
    ' unemployment insurance report. The nine listed codes stay at two slots here; the third pass
    ' may fill their slot 2 with a state form instead.
    Select Case as_State
      Case "AE", "AP"

      Case "AK", "FL", "NV", "NH", "SD", "TN", "TX", "WA", "WY"
      Case Else
        ReDim Preserve an_Identifiers(2)
        an_Identifiers(2) = Support.cEnumR.RpIdentifier.RpTX_StateStateUnemployemntInsurance
    End Select

    ' Third pass: per-state extras. Most cases start at slot 3 because slot 2 already holds the
    ' unemployment report. FL, NH, NV, SD, TN, TX and WA start at slot 2 because the second pass
    ' skipped them. Codes with no case here, such as "AK" or "WY", keep whatever the first two
    ' passes produced.
    Select Case as_State
      Case "AL"
        ReDim Preserve an_Identifiers(4)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateEsa
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateIncomeTaxAl
      Case "AZ"
        ReDim Preserve an_Identifiers(4)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateJobTraining
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateIncomeTaxAz
      Case "CA"
        ReDim Preserve an_Identifiers(5)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateDeptOfDevelopmentalServices
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateIncomeTaxCa
        an_Identifiers(5) = Support.cEnumR.RpIdentifier.RpTX_StateSubsequentInjuryFund
      Case "CO"
        ReDim Preserve an_Identifiers(4)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateVoucher
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateIncomeTaxCo
      Case "CT"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateIncomeTaxCt
      Case "DC"
        ' Some extras exist only when go_Program.TechSupport is set. Without it DC, IA and ME end
        ' with three entries and FL with three instead of four.
        If go_Program.TechSupport Then
          ReDim Preserve an_Identifiers(3)
          an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateSummaryOfFundsDueFromEmployers
        End If
      Case "FL"
        ' FL is in the second pass's skip list, so slot 2 is free here. The array grows from two
        ' to three entries, and with TechSupport to four.
        ReDim Preserve an_Identifiers(2)
        an_Identifiers(2) = Support.cEnumR.RpIdentifier.RpTX_StateEmplUnempSwf
        If go_Program.TechSupport Then
          ReDim Preserve an_Identifiers(3)
          an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateEmplUnempSwfAr
        End If
      Case "GA"
        ReDim Preserve an_Identifiers(4)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateSumOfAmountsTaxPaidToState
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateEmployerUiStatement
      Case "HI"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateEmployersWithholdingStatementReconciliation
      Case "IA"
        If go_Program.TechSupport Then
          ReDim Preserve an_Identifiers(3)
          an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateEmployersContributionsAndIncomeReport
        End If
      Case "IL"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateReconciliationReportOfIncomeTaxWithheld
      Case "KY"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateSchedule
      Case "LA"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateEmployersWithholdingStatementReconciliationLa
      Case "MA"
        ReDim Preserve an_Identifiers(5)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateWorkingTogetherFund
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateSdf
        an_Identifiers(5) = Support.cEnumR.RpIdentifier.RpTX_StateWrrf
      Case "MD"
        ReDim Preserve an_Identifiers(4)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateWageListing
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateStateUiSurcharge
      Case "ME"
        If go_Program.TechSupport Then
          ReDim Preserve an_Identifiers(3)
          an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateRsf
        End If
      Case "MI"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateQuarterlyWageDetailReport
      Case "MN"
        ReDim Preserve an_Identifiers(4)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateQuarlyContributionReport
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateReconcilationOfWithholdings
      Case "MO"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateSurchargeReport
      Case "MT"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateEnterpriseReinvestmentFee
      Case "NC"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateEstimatedForm1Vpv1
      Case "NH"
        ReDim Preserve an_Identifiers(2)
        an_Identifiers(2) = Support.cEnumR.RpIdentifier.RpTX_StateEmployerStateStatement
      Case "NJ"
        ReDim Preserve an_Identifiers(4)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateStateReportOfEmployerContributionsAndEmployees
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateStateReportOfEmployerContributionsAndEmployeesAddSheet
      Case "NV"
        ReDim Preserve an_Identifiers(2)
        an_Identifiers(2) = Support.cEnumR.RpIdentifier.RpTX_StateEmploymentSecurityTaxReturn
      Case "NY"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateIncomeTaxNy
      Case "OH"
        ReDim Preserve an_Identifiers(4)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateWageDetailReportOh
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateQuarterlyTaxReturnOh
      Case "OK"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateWageReportOk
      Case "OR"
        ReDim Preserve an_Identifiers(5)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateCombinedPayrollTaxOr
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateWageDetailOr
        an_Identifiers(5) = Support.cEnumR.RpIdentifier.RpTX_StateTransitTaxOr
      Case "PA"
        ReDim Preserve an_Identifiers(4)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateContributionReportPa
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateWageReportPa
      Case "RI"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateTemporaryDisabilityComposite
      Case "SC"
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateVoucherMultipleEr
      Case "SD"
        ReDim Preserve an_Identifiers(2)
        an_Identifiers(2) = Support.cEnumR.RpIdentifier.RpTX_StateContributionReport
      Case "TN"
        ' TN fills slots 2 and 3 in one step, since it also skipped the unemployment slot.
        ' TechSupport extends it to six entries (0 through 5).
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(2) = Support.cEnumR.RpIdentifier.RpTX_StateWhlife
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateVoucherMultipleErsTnudc
        If go_Program.TechSupport Then
          ReDim Preserve an_Identifiers(5)
          an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateReportOfTotalEmploymentAndWages
          an_Identifiers(5) = Support.cEnumR.RpIdentifier.RpTX_StateReportOfDelinquentAccount
        End If

      Case "TX"
        ReDim Preserve an_Identifiers(2)
        an_Identifiers(2) = Support.cEnumR.RpIdentifier.RpTX_StateStateEmploymentTaxReturn
      Case "VA"
        ReDim Preserve an_Identifiers(4)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateEmployerDietHistory
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateNewEmployer
      Case "WA"
        ' Like TN, WA uses slot 2 for its own form and slot 3 for a second one, giving four
        ' entries.
        ReDim Preserve an_Identifiers(3)
        an_Identifiers(2) = Support.cEnumR.RpIdentifier.RpTX_StateEmployerAccidentFund
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateStation
      Case "WI"
        ReDim Preserve an_Identifiers(5)
        an_Identifiers(3) = Support.cEnumR.RpIdentifier.RpTX_StateQuarterlyReportOfContribPayable
        an_Identifiers(4) = Support.cEnumR.RpIdentifier.RpTX_StateApprenticeshipTrainingReport
        an_Identifiers(5) = Support.cEnumR.RpIdentifier.RpTX_StateReportableTaxableCompensation
    End Select

    ' The array length varies by state and by TechSupport; for example "CA" yields six entries and
    ' "CT" four.
    Return (an_Identifiers)
  End Function

  ''' <summary>
  ''' Returns one EmItemType per employee who has a computed pay carrying the report's unemployment
  ''' deduction, in list-position order (SSAN order for the Arizona income tax identifier). Which
  ''' deduction ids count, and whether a pay-date range applies, depends on
  ''' go_RpController.Identifier. XML_UIWageList and XML_UINumberOfEmployees take their employee
  ''' list from here.
  ''' </summary>
  Friend Shared Function GetEmList() As ArrayList
    Dim loCommand As New OleDb.OleDbCommand
    With loCommand
      .Connection = go_Company.Connection
    End With
    Dim loDataReader As OleDb.OleDbDataReader
    Dim lnIdCoDedOwed As Integer
    Dim lnIdCoDedIui As Integer
    Dim lnIdCoDedJs As Integer
    Dim lnIdCoDedEsa As Integer
    Dim lnIdCoDed As Integer
    Dim llBuff As New ArrayList
    ' As the XML methods below use it (month1 = quarter * 3 + 1), Quarter returns 0 to 3. A value
    ' of 3 here therefore selects the last quarter of the year for the NY branch.
    Dim lnQuarter As Integer = Support.cGen.Quarter(go_RpController.DateStart)
    Dim loEmItem As EmItemType
    ' EmItemType is a structure, so assigning loEmItemNew copies it. Each row therefore starts
    ' from a fresh default item and nothing carries over from the previous employee.
    Dim loEmItemNew As New EmItemType
    Dim lasSql() As String

    ' The Massachusetts employment tax return reads the Sui2-anchored deduction; every other
    ' identifier reads the state's Sui deduction. The id is spliced into each query below.
    Select Case go_RpController.Identifier
      Case Support.cEnumR.RpIdentifier.RpTX_StateEmploymentTaxReturnMa
        lnIdCoDed = clsCoDed.GetId(Support.cEnum.DedAnchor.Sui2, go_RpController.State)
      Case Else
        lnIdCoDed = clsCoDed.GetId(Support.cEnum.DedAnchor.Sui, go_RpController.State)
    End Select

    ' The developmental services and NY income tax reports also need the state's weekly income tax
    ' deduction. It is looked up by anchor and state through a positional "?" parameter; a null
    ' state is sent as an empty string.
    Select Case go_RpController.Identifier
      Case Support.cEnumR.RpIdentifier.RpTX_StateDeptOfDevelopmentalServices, Support.cEnumR.RpIdentifier.RpTX_StateIncomeTaxNy
        loCommand.CommandText = "SELECT IdHook FROM aCoDed WHERE Anchor = " & Support.cEnum.DedAnchor.IncomeTaxWk & " AND TaxState = ?"
        loCommand.Parameters.AddWithValue("TaxState", If(go_RpController.State, ""))
        lnIdCoDedIui = CInt(loCommand.ExecuteScalar)
        ' Clearing keeps the TaxState value from being bound to the "?" markers of the employee
        ' query built next.
        loCommand.Parameters.Clear()
    End Select

    ' The developmental services report widens the match to pays carrying either the unemployment
    ' or the weekly income tax deduction, within the report period.
    If go_RpController.Identifier = Support.cEnumR.RpIdentifier.RpTX_StateDeptOfDevelopmentalServices Then
      ' Period dates are passed as parameters, so the database reads them the same in every
      ' culture.
      lasSql = New String() {"SELECT DISTINCT aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, " _
                & "SSAN, Sex, MonthlyEmployment, aEm.Switches, aEm.ListPosition " _
                & "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " _
                & "WHERE aPy.Status = " & Support.cEnum.PayStatus.Computed & " AND aPy.PayDate BETWEEN ? AND ?" _
                & " AND (aPyDed.IdCoDed = " & lnIdCoDed _
                & " OR aPyDed.IdCoDed = " & lnIdCoDedIui _
                & ") ORDER BY aEm.ListPosition"}
      loCommand.CommandText = String.Concat(lasSql)
      ' OleDb binds "?" markers by position, not by name, so DateStart must be added before
      ' DateEnd to fill the BETWEEN bounds in order.
      loCommand.Parameters.AddWithValue("DateStart", go_RpController.DateStart)
      loCommand.Parameters.AddWithValue("DateEnd", go_RpController.DateEnd)
    ElseIf go_RpController.Identifier = Support.cEnumR.RpIdentifier.RpTX_StateIncomeTaxNy AndAlso lnQuarter = 3 Then
      ' These ids are fetched only for this branch; elsewhere the variables stay 0 and are never
      ' placed into SQL.
      lnIdCoDedOwed = clsCoDed.GetId(Support.cEnum.DedAnchor.IncomeTaxOwed, go_RpController.State)
      lnIdCoDedJs = clsCoDed.GetId(Support.cEnum.DedAnchor.JsRf, go_RpController.State)
      lnIdCoDedEsa = clsCoDed.GetId(Support.cEnum.DedAnchor.AlEsa, go_RpController.State)
      loCommand.CommandText = _
      "SELECT DISTINCT aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, SSAN, Sex, " & _
        "MonthlyEmployment, aEm.Switches, aEm.ListPosition " & _
        "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
          "WHERE aPy.Status = " & Support.cEnum.PayStatus.Computed & " " & _
            "AND (aPyDed.IdCoDed = " & lnIdCoDed & _
            " OR aPyDed.IdCoDed = " & lnIdCoDedIui & _
            " OR aPyDEd.IdCoDEd = " & lnIdCoDedOwed & _
            " OR aPyDEd.IdCoDEd = " & lnIdCoDedJs & _
            " OR aPyDEd.IdCoDEd = " & lnIdCoDedEsa & _
          ") ORDER BY aEm.ListPosition"
    ElseIf go_RpController.Identifier = Support.cEnumR.RpIdentifier.RpTX_StateIncomeTaxAz Then
      ' Same period filter and single deduction as the default branch, but ordered by SSAN instead
      ' of list position.
      lasSql = New String() {"SELECT DISTINCT aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, " _
                & "SSAN, Sex, MonthlyEmployment, aEm.Switches, aEm.ListPosition " _
                & "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " _
                & "WHERE aPy.Status = " & Support.cEnum.PayStatus.Computed & " " _
                & "AND aPy.PayDate BETWEEN " _
                & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " _
                & DTCHAR & go_RpController.DateEnd & DTCHAR _
                & " AND aPyDed.IdCoDed = " & lnIdCoDed _
                & " ORDER BY aEm.SSAN"}
      loCommand.CommandText = String.Concat(lasSql)
    Else
      ' Default: employees with a computed pay in the period that carries the unemployment
      ' deduction. Dates are concatenated between DTCHAR delimiters as text, unlike the
      ' parameterised branch above.
      lasSql = New String() {"SELECT DISTINCT aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, " _
                & "SSAN, Sex, MonthlyEmployment, aEm.Switches, aEm.ListPosition " _
                & "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " _
                & "WHERE aPy.Status = " & Support.cEnum.PayStatus.Computed & " " _
                & "AND aPy.PayDate BETWEEN " _
                & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " _
                & DTCHAR & go_RpController.DateEnd & DTCHAR _
                & " AND aPyDed.IdCoDed = " & lnIdCoDed _
                & " ORDER BY aEm.ListPosition"}
      loCommand.CommandText = String.Concat(lasSql)
    End If

    ' DISTINCT in each query collapses the many pay and deduction rows of one employee into a
    ' single row.
    loDataReader = loCommand.ExecuteReader
    While loDataReader.Read
      loEmItem = loEmItemNew
      With loEmItem
        ' Prefix and Sex are selected, but only Sex is copied into the item, so Prefix stays
        ' Nothing on every returned item.
        .IdEm = CInt(loDataReader("Id"))
        .FirstName = CStr(loDataReader("FirstName"))
        .MiddleName = CStr(loDataReader("MiddleName"))
        .LastName = CStr(loDataReader("LastName"))
        .Suffix = CStr(loDataReader("Suffix"))
        .SSAN = CStr(loDataReader("SSAN"))
        .Sex = CStr(loDataReader("Sex"))
        .MonthlyEmployment = CStr(loDataReader("MonthlyEmployment"))
        .Switches = CStr(loDataReader("Switches"))
      End With
      llBuff.Add(loEmItem)
    End While
    ' The reader is closed before returning so the shared company connection can run the next
    ' command.
    loDataReader.Close()
    Return (llBuff)
  End Function

  ''' <summary>
  ''' Sums one employee's period figures for one unemployment deduction (ai_IdUI) into an
  ''' RpWageListDataType. It makes three passes: income rows give total, subject, tips, hours and
  ''' weeks; deduction rows give taxable wages and move flagged deductions from subject to exempt;
  ''' optionally, withholding rows give WHPot and WHAmount. The Optional ids default to 0 and are
  ''' used only by the NY withholding query.
  ''' </summary>
  Public Shared Function GetWageListData(ByVal ai_IdUI As Integer, ByVal ai_IdEm As Integer, ByVal ab_DoWH As Boolean, _
  Optional ByVal ai_IdHook As Integer = Nothing, _
  Optional ByVal ai_IdNYCRes As Integer = Nothing, _
  Optional ByVal ai_IdYNKRes As Integer = Nothing, _
  Optional ByVal ai_IdYNKNon As Integer = Nothing) As RpWageListDataType
    Dim loCommand As OleDb.OleDbCommand
    Dim loDataReader As OleDb.OleDbDataReader
    ' The buffers hold figures for the pay currently being read. lldWeeksBuff and
    ' lldTotalWagesBuff (or llAmountBuffPA for PA) decide whether that pay's weeks are added to
    ' Weeks when the next pay begins. The llTotalWagesBuff pair carries each row's amount across
    ' into that sum.
    Dim lldTotalWagesBuff As Decimal = 0.0
    Dim lldWeeksBuff As Decimal = 0.0
    Dim llTotalWagesBuff As Decimal = 0
    Dim llAmountBuff As Decimal = 0
    Dim llTotalWagesBuffPA As Decimal = 0
    Dim llAmountBuffPA As Decimal = 0
    ' The state switches the tip rule (CA) and the per-pay weeks threshold (NJ, PA).
    Dim lbIsCA As Boolean = go_RpController.State = "CA"
    Dim lbIsNJ As Boolean = go_RpController.State = "NJ"
    Dim lbIsPA As Boolean = go_RpController.State = "PA"
    Dim lnIpy As Integer = 0
    ' Assigning Nothing to a structure gives its default, so every Decimal field starts at 0 and
    ' the += lines below accumulate from zero.
    Dim loData As RpWageListDataType = Nothing

    loCommand = New OleDb.OleDbCommand
    With loCommand
      .Connection = go_Company.Connection
      ' One row per income line of each computed pay in the period that also carries the
      ' unemployment deduction. ORDER BY aPy.Id groups all rows of one pay together, which the
      ' weeks logic below depends on.
      .CommandText = "SELECT aPy.Id, aPy.Weeks, aCoInc.ReportCode, aPyInc.Amount, aPyInc.Flags, " & _
        "aPyInc.Calculation, aPyInc.Hours " & _
        "FROM (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) INNER JOIN " & _
        "(aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy " & _
        "WHERE aPy.Status = " & Support.cEnum.PayStatus.Computed & _
        " AND aPyDed.IdCoDed = " & ai_IdUI & _
        " AND aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & _
          DTCHAR & go_RpController.DateEnd & DTCHAR & " AND aPy.IdEM = " & ai_IdEm & _
        " ORDER BY aPy.Id"
      loDataReader = .ExecuteReader
    End With

    While loDataReader.Read
      ' Rows whose report code has the SpouseWages bit are left out of TotalWages. Every other row
      ' adds its amount to the total and to both carry-over buffers.
      If ((CInt(loDataReader("ReportCode")) And Support.cEnum.ReportCode.SpouseWages) _
      <> Support.cEnum.ReportCode.SpouseWages) Then
        loData.TotalWages += CDec(loDataReader("Amount"))
        llTotalWagesBuff += CDec(loDataReader("Amount"))
        llTotalWagesBuffPA += CDec(loDataReader("Amount"))
      End If
      ' A row counts toward subject wages when BitCheck accepts its Flags string for the
      ' unemployment deduction id.
      If (Support.cGen.BitCheck(CStr(loDataReader("Flags")), ai_IdUI)) Then
        ' In CA, rows with the AllocatedTips bit are excluded from subject wages and Tips is never
        ' accumulated. Other states count every flagged row as subject wages, and rows with the
        ' Tips bit also add to Tips.
        If lbIsCA Then
          If ((CInt(loDataReader("ReportCode")) And Support.cEnum.ReportCode.AllocatedTips) _
                <> Support.cEnum.ReportCode.AllocatedTips) Then
            loData.SubjectWages += CDec(loDataReader("Amount"))
          End If
        Else
          loData.SubjectWages += CDec(loDataReader("Amount"))
          If ((CInt(loDataReader("ReportCode")) And Support.cEnum.ReportCode.Tips) _
                = Support.cEnum.ReportCode.Tips) Then
            loData.Tips += CDec(loDataReader("Amount"))
          End If
        End If
      End If
      ' Hours come only from regular-hours or salary calculation rows, and only when the row is
      ' flagged for the deduction.
      If CInt(loDataReader("Calculation")) = Support.cEnum.CalculationType.RegularHours Or _
      CInt(loDataReader("Calculation")) = Support.cEnum.CalculationType.SalaryDeduction Then
        If (Support.cGen.BitCheck(CStr(loDataReader("Flags")), ai_IdUI)) Then
          loData.Hours += CDec(loDataReader("Hours"))
        End If
      End If

      ' A change of pay Id means the previous pay is complete. Its weeks are flushed into Weeks if
      ' they pass the state test, and the buffers then restart from this row.
      If lnIpy <> CInt(loDataReader("Id")) Then
        ' A pay with zero or negative weeks adds nothing, and this check also keeps the divisions
        ' below from dividing by zero.
        If lldWeeksBuff > 0 Then
          If lbIsNJ Then
            ' NJ counts a pay's weeks only when its wages per week reach 123. For example, a
            ' 2-week pay with rows of 150 and 100 totals 250, and 250 / 2 = 125 passes, so 2 is
            ' added; a total of 240 gives 120 and adds nothing.
            If lldTotalWagesBuff / lldWeeksBuff >= 123 Then
              loData.Weeks += lldWeeksBuff
            End If
          ElseIf lbIsPA Then
            ' PA applies the same per-week test to its own running amount, with a threshold of 50.
            ' Other states add every pay's weeks.
            If llAmountBuffPA / lldWeeksBuff >= 50 Then
              loData.Weeks += lldWeeksBuff
            End If
          Else
            loData.Weeks += lldWeeksBuff
          End If
        End If

        ' The new pay's total starts from this row's raw amount, even if it carries the
        ' SpouseWages bit. The carry-over buffers are then zeroed so that amount is not added
        ' twice on the next row.
        lldWeeksBuff = CDec(loDataReader("Weeks"))
        llAmountBuff = 0
        lldTotalWagesBuff = CDec(loDataReader("Amount"))
        llTotalWagesBuff = 0
        llAmountBuffPA = CDec(loDataReader("Amount"))
        llTotalWagesBuffPA = 0
        lnIpy = CInt(loDataReader("Id"))
      Else
        ' Later rows of the same pay add the amount carried over from this row's first step, which
        ' is zero for SpouseWages rows, so those rows do not raise the pay total.
        lldTotalWagesBuff += llTotalWagesBuff
        llAmountBuffPA += llTotalWagesBuffPA
        llTotalWagesBuff = 0
        llTotalWagesBuffPA = 0
      End If
    End While
    loDataReader.Close()

    ' Before the deduction pass, exempt wages are whatever part of the total was not subject. For
    ' example, a total of 10000 with 9000 subject gives 1000 exempt.
    loData.ExemptWages = loData.TotalWages - loData.SubjectWages
    ' The last pay never sees an Id change inside the loop, so its weeks are flushed here by the
    ' same state test.
    If lldWeeksBuff > 0 Then
      If lbIsNJ Then
        If lldTotalWagesBuff / lldWeeksBuff >= 123 Then
          loData.Weeks += lldWeeksBuff
        End If
      ElseIf lbIsPA Then
        If llAmountBuffPA / lldWeeksBuff >= 50 Then
          loData.Weeks += lldWeeksBuff
        End If
      Else
        loData.Weeks += lldWeeksBuff
      End If
    End If


    With loCommand
      ' Second pass: payer or tax deductions on computed pays in the period that belong to this
      ' employee. The EXISTS clause keeps only pays that also carry the unemployment deduction.
      ' The first OleDbCommand is reused, with only its text replaced.
      .CommandText = "SELECT T1.Id, aPyDed.IdCoDed, aPyDed.Pot, aPyDed.Amount, aPyDed.Flags FROM " & _
        "aPy T1, aCoDed, aPyDed WHERE (aCoDed.Id = aPyDed.IdCoDed) AND (T1.Id = aPyDed.IdPy) AND " & _
        "(T1.Status =" & Support.cEnum.PayStatus.Computed & ") " & _
        "AND (T1.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
        " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & ") AND ((aCoDed.Payer = " & _
        Support.cEnum.Bool.True & ") OR (aCoDed.TaxDed = " & Support.cEnum.Bool.True & ")) " & _
        "AND (T1.IdEm = " & Str(ai_IdEm) & ") AND EXISTS (SELECT * FROM aPy T2, aCoDed, aPyDed " & _
        "WHERE (aCoDed.Id = aPyDed.IdCoDed) AND (T2.Id = aPyDed.IdPy) AND (aCoDed.Id = " & _
        ai_IdUI & ") AND (T1.Id = T2.Id))"
      loDataReader = .ExecuteReader()
    End With

    While loDataReader.Read
      ' The unemployment deduction's own rows give TaxableWages from their Pot column.
      If CInt(loDataReader("IdCoDed")) = ai_IdUI Then
        loData.TaxableWages += CDec(loDataReader("Pot"))
      End If
      ' A deduction flagged for the unemployment id moves its amount out of subject wages and into
      ' exempt wages. With the example above, a flagged 500 leaves subject at 8500 and exempt at
      ' 1500.
      If (Support.cGen.BitCheck(CStr(loDataReader("Flags")), ai_IdUI)) Then
        loData.SubjectWages -= CDec(loDataReader("Amount"))
        loData.ExemptWages += CDec(loDataReader("Amount"))
      End If
    End While
    loDataReader.Close()

    ' Subtracting flagged deductions can push subject wages below zero, so they are clamped at 0.
    If loData.SubjectWages < 0 Then
      loData.SubjectWages = 0
    End If

    ' Excess is the part of the total that is neither taxable nor exempt, clamped at 0. Continuing
    ' the example with 7000 taxable: 10000 - 7000 - 1500 = 1500.
    loData.ExcessWages = loData.TotalWages - loData.TaxableWages - loData.ExemptWages
    If loData.ExcessWages < 0 Then
      loData.ExcessWages = 0
    End If

    ' Excess subject wages are subject wages above the taxable base, clamped at 0: 8500 - 7000 =
    ' 1500 in the example.
    loData.ExcessSubjectWages = loData.SubjectWages - loData.TaxableWages
    If loData.ExcessSubjectWages < 0 Then
      loData.ExcessSubjectWages = 0
    End If

    ' Withholding figures are gathered only when asked for; XML_UIWageList calls with ab_DoWH
    ' False, so it never runs this pass.
    If ab_DoWH Then
      Select Case go_RpController.Identifier
        Case Support.cEnumR.RpIdentifier.RpTX_StateIncomeTaxNy
          ' NY takes no pay-date range: the 4th-quarter NYS-45 prints the year's withholding
          ' wages and tax (columns d and e), and the company file holds that one year.
          loCommand.CommandText = "SELECT aCoDed.IsPaired, aPyDed.Pot, aPyDed.Amount " & _
          "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed on aPy.Id = aPyDed.IdPy) " & _
          "ON aCoDed.Id = aPyDed.IdCoDed " & _
          "WHERE aPy.Status = " & Support.cEnum.PayStatus.Computed & _
          " AND (aCoDed.IdHook = " & ai_IdHook & _
          " OR aCoDed.Id = " & ai_IdNYCRes & _
          " OR aCoDed.Id = " & ai_IdYNKRes & _
          " OR aCoDed.Id = " & ai_IdYNKNon & _
          ") AND aPy.IdEm = " & ai_IdEm
        Case Else
          ' Other reports take the withholding deductions linked by IdHook, limited to the period
          ' and this employee.
          loCommand.CommandText = "SELECT aCoDed.IsPaired, aPyDed.Pot, aPyDed.Amount " & _
          "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed on aPy.Id = aPyDed.IdPy) " & _
          "ON aCoDed.Id = aPyDed.IdCoDed " & _
          "WHERE aPy.Status = " & Support.cEnum.PayStatus.Computed & _
          " AND aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
          " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
          " AND aCoDed.IdHook = " & ai_IdHook & " AND aPy.IdEm = " & ai_IdEm
      End Select

      loDataReader = loCommand.ExecuteReader
      While loDataReader.Read
        ' WHPot sums only deductions marked IsPaired, while WHAmount sums every matched row.
        If CBool(loDataReader("IsPaired")) Then
          loData.WHPot += CDec(loDataReader("Pot"))
        End If
        loData.WHAmount += CDec(loDataReader("Amount"))
      End While
      loDataReader.Close()
    End If

    ' The returned structure is a copy; a field this method does not set is still 0.
    Return (loData)
  End Function

  ''' <summary>
  ''' Returns five-element-free totals of state income tax withheld for each month of a quarter:
  ''' slots 0 to 2 are the three months and slot 3 is their sum. Each month sums the weekly, regular
  ''' and owed income tax deductions of computed pays dated within that month. XML_WHData passes the
  ''' quarter from Quarter(DateEnd).
  ''' </summary>
  Public Shared Function GetIncomeTaxData(ByVal ai_Quarter As Integer, ByVal as_State As String) As Decimal()
    Dim loCommand As OleDb.OleDbCommand
    ' Declared with upper bound 3, so the array has four slots: three months and the total.
    Dim lalIncomeTax(3) As Decimal
    Dim ldStart As Date
    Dim ldEnd As Date
    Dim ldMonth As Date
    ' The three deduction ids are looked up once for the state; each monthly query matches any of
    ' them.
    Dim lnWKCaCoDedId As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.IncomeTaxWk, as_State)
    Dim lnCaCoDedId As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.IncomeTax, as_State)
    Dim lnCoDedIdOwed As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.IncomeTaxOwed, as_State)

    loCommand = New OleDb.OleDbCommand
    loCommand.Connection = go_Company.Connection

    ' The loop steps from this first date one month at a time to reach the quarter's three months.
    ldStart = Support.cGenB.FirstDateOfQuarter(ai_Quarter)

    For lnI As Integer = 0 To 2
      ldMonth = ldStart.AddMonths(lnI)
      ' The month's end is computed from the month number alone; the range runs from ldMonth to
      ' that end.
      ldEnd = Support.cGenB.LastDateOfMonth(ldMonth.Month)
      With loCommand
        .CommandText = "SELECT SUM(aPyDed.Amount) FROM aPy INNER JOIN aPyDEd on " & _
          "aPy.Id = aPyDed.IdPy WHERE ((aPy.Status = " & Support.cEnum.PayStatus.Computed & ") AND " & _
          "(aPy.PayDate BETWEEN " & DTCHAR & ldMonth & DTCHAR & " AND " & DTCHAR & ldEnd & DTCHAR & _
          ")) AND (aPyDed.IdCoDed = " & lnWKCaCoDedId & " OR aPyDed.IdCoDed = " & lnCaCoDedId & _
          " OR aPyDed.IdCoDed = " & lnCoDedIdOwed & ")"
        ' SUM over no matching rows yields DBNull, which is stored as 0 so the total below still
        ' adds up.
        If IsDBNull(.ExecuteScalar) Then
          lalIncomeTax(lnI) = 0.0
        Else
          lalIncomeTax(lnI) = CDec(.ExecuteScalar)
        End If
      End With
    Next
    ' The total is the sum of the three monthly slots, for example 120 + 80 + 100 = 300.
    lalIncomeTax(3) = lalIncomeTax(0) + lalIncomeTax(1) + lalIncomeTax(2)
    Return (lalIncomeTax)
  End Function


  ''' <summary>
  ''' Sums the amounts of printed payment lines booked to one state deposit type and deposit line
  ''' type for a quarter. A deposit matches when its anchor and tax state match; a line matches when
  ''' its anchor matches; a payment matches when its QuarterApply equals ai_Quarter. No matching
  ''' rows returns 0.
  ''' </summary>
  Friend Shared Function GetDepositAmount(ByVal ae_DpoAnchor As Support.cEnum.DpoAnchor, _
  ByVal ae_DpoLineAnchor As Support.cEnum.DpoLineAnchor, ByVal as_State As String, _
  ByVal ai_Quarter As Integer) As Decimal
    Dim loCommand As New OleDb.OleDbCommand
    With loCommand
      .Connection = go_Company.Connection
      ' Joins payment lines to payments, deposits and deposit lines. Only payments with Printed
      ' status count; anchors and quarter are spliced in as numbers.
      .CommandText = "SELECT Sum([Amount]) AS Total" & _
        " FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON " & _
        "aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine WHERE" & _
        " aPmt.Status = " & Support.cEnum.PmtStatus.Printed & _
        " AND aCoDpo.Anchor = " & ae_DpoAnchor & _
        " AND aCoDpo.TaxState = ?" & _
        " AND aCoDpoLine.Anchor = " & ae_DpoLineAnchor & _
        " AND aPmt.QuarterApply = " & ai_Quarter
      ' The one "?" marker is the tax state; a null state is sent as an empty string.
      .Parameters.AddWithValue("TaxState", If(as_State, ""))
    End With
    ' SUM over an empty set gives DBNull, which maps to 0 rather than failing in CDec.
    If IsDBNull(loCommand.ExecuteScalar) Then
      Return (0)
    Else
      Return (CDec(loCommand.ExecuteScalar))
    End If
  End Function

#Region " XML Reports"

  ''' <summary>
  ''' Builds NumberOfEmployees from monthly counts stored in the company's year settings, not from
  ''' pay data. For state "CA" and quarter 2, it reads section "Report:TX_CA_StateUI", keys "Qtr 2
  ''' Month 1 Employee Count" to "Month 3", each defaulting to "0". The stored text is copied into
  ''' the elements unchanged.
  ''' </summary>
  Friend Shared Function XML_NumberOfEmployees(ByVal doc As XmlDocument, ByVal as_State As String, _
  ByVal ai_Quarter As Integer) As XmlElement
    Dim prefix As String = "Qtr " & ai_Quarter & " "
    Dim name As String = "TX_" & as_State & "_StateUI"
    Dim element As XmlElement = doc.CreateElement("NumberOfEmployees")
    Dim value As String
    Dim lo_NewElement As XmlElement

    value = go_Company.GetSettingYear("Report:" & name, prefix & "Month 1 Employee Count", _
    "0")
    lo_NewElement = doc.CreateElement("Month1")
    lo_NewElement.InnerText = value
    element.AppendChild(lo_NewElement)

    value = go_Company.GetSettingYear("Report:" & name, prefix & "Month 2 Employee Count", _
    "0")
    lo_NewElement = doc.CreateElement("Month2")
    lo_NewElement.InnerText = value
    element.AppendChild(lo_NewElement)

    value = go_Company.GetSettingYear("Report:" & name, prefix & "Month 3 Employee Count", _
    "0")
    lo_NewElement = doc.CreateElement("Month3")
    lo_NewElement.InnerText = value
    element.AppendChild(lo_NewElement)

    Return (element)
  End Function

  ''' <summary>
  ''' Builds ReportPeriod from go_RpController's dates: year, quarter, start, end and a due date,
  ''' with extra dates for CA, WA and MO. All dates are written as yyyy-MM-dd.
  ''' </summary>
  Friend Shared Function XML_ReportPeriod(ByVal doc As XmlDocument, _
  ByVal as_State As String) As XmlElement
    Dim ld_DueDate As Date
    Dim lo_NewElement As XmlElement
    Dim lo_Element As XmlElement = doc.CreateElement("ReportPeriod")

    'year
    lo_NewElement = doc.CreateElement("Year")
    lo_NewElement.InnerText = Format(go_RpController.DateEnd, "yyyy")
    lo_Element.AppendChild(lo_NewElement)

    'quarter
    lo_NewElement = doc.CreateElement("Quarter")
    ' Quarter returns 0 to 3, so 1 is added to print the quarter as 1 to 4.
    lo_NewElement.InnerText = CStr(Support.cGen.Quarter(go_RpController.DateEnd) + 1)
    lo_Element.AppendChild(lo_NewElement)

    'start date
    lo_NewElement = doc.CreateElement("StartDate")
    lo_NewElement.InnerText = Format(go_RpController.DateStart, "yyyy-MM-dd")
    lo_Element.AppendChild(lo_NewElement)

    'end date
    lo_NewElement = doc.CreateElement("EndDate")
    lo_NewElement.InnerText = Format(go_RpController.DateEnd, "yyyy-MM-dd")
    lo_Element.AppendChild(lo_NewElement)

    ' CA's due date is the day after the period end. Every other state, NC included, takes
    ' LastDateOfMonth of the date one month after DateEnd.
    Select Case as_State
      Case "CA"
        ld_DueDate = go_RpController.DateEnd.AddDays(1)
      Case "NC"
        ld_DueDate = Support.cGenB.LastDateOfMonth(go_RpController.DateEnd.AddMonths(1))
      Case Else
        ld_DueDate = Support.cGenB.LastDateOfMonth(go_RpController.DateEnd.AddMonths(1))
    End Select

    'due date
    lo_NewElement = doc.CreateElement("DueDate")
    lo_NewElement.InnerText = Format(ld_DueDate, "yyyy-MM-dd")
    lo_Element.AppendChild(lo_NewElement)

    ' CA and WA also get a delinquent date, taken from the month of the due date and moved off a
    ' weekend to the following Monday: Saturday adds 2 days and Sunday adds 1. For CA, a due date
    ' on the first of the month becomes the end of that month before the shift.
    Select Case as_State
      Case "CA", "WA"
        ld_DueDate = Support.cGenB.LastDateOfMonth(ld_DueDate)
        If ld_DueDate.DayOfWeek = DayOfWeek.Saturday Then
          ld_DueDate = ld_DueDate.AddDays(2)
        ElseIf ld_DueDate.DayOfWeek = DayOfWeek.Sunday Then
          ld_DueDate = ld_DueDate.AddDays(1)
        End If
        lo_NewElement = doc.CreateElement("DelinquentDate")
        lo_NewElement.InnerText = Format(ld_DueDate, "yyyy-MM-dd")
        lo_Element.AppendChild(lo_NewElement)
      ' MO gets two more dates from the months two and three after DateEnd, written as
      ' Percent10Date and Percent20Date.
      Case "MO"
        ld_DueDate = Support.cGenB.LastDateOfMonth(go_RpController.DateEnd.AddMonths(2))
        lo_NewElement = doc.CreateElement("Percent10Date")
        lo_NewElement.InnerText = Format(ld_DueDate, "yyyy-MM-dd")
        lo_Element.AppendChild(lo_NewElement)
        ld_DueDate = Support.cGenB.LastDateOfMonth(go_RpController.DateEnd.AddMonths(3))
        lo_NewElement = doc.CreateElement("Percent20Date")
        lo_NewElement.InnerText = Format(ld_DueDate, "yyyy-MM-dd")
        lo_Element.AppendChild(lo_NewElement)
    End Select

    Return (lo_Element)
  End Function

  ''' <summary>
  ''' Returns a GrandTotals element with fixed content: one page and zero wage and tax amounts. The
  ''' state argument does not change the output.
  ''' </summary>
  Friend Shared Function XML_GrandTotals(ByVal doc As XmlDocument, ByVal as_State As String) As XmlElement
    Dim lo_Element As XmlElement
    Dim lo_NewElement As XmlElement

    lo_Element = doc.CreateElement("GrandTotals")
    lo_NewElement = doc.CreateElement("Pages")

    lo_NewElement.InnerText = "1"
    lo_Element.AppendChild(lo_NewElement)

    lo_NewElement = doc.CreateElement("UIWages")
    lo_NewElement.InnerText = "0.00"
    lo_Element.AppendChild(lo_NewElement)


    lo_NewElement = doc.CreateElement("WHWages")
    lo_NewElement.InnerText = "0.00"
    lo_Element.AppendChild(lo_NewElement)

    lo_NewElement = doc.CreateElement("WHTax")
    lo_NewElement.InnerText = "0.00"
    lo_Element.AppendChild(lo_NewElement)
    Return (lo_Element)
  End Function

  ''' <summary>
  ''' Builds UIData from the period's pay totals. PyAddup returns per-deduction data indexed by
  ''' deduction id. Each element reads the state's unemployment deduction (ID), then each state case
  ''' appends its extra deductions. A state with no case gets only the six common elements.
  ''' </summary>
  Friend Shared Function XML_UIData(ByVal doc As XmlDocument, ByVal as_State As String) As XmlElement
    Dim prefix As String = "Qtr " & Support.cGen.Quarter(go_RpController.DateEnd) & " "
    Dim ID As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.Sui, as_State)
    Dim totals As clsRpTax.PyAddupType = _
      clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
    Dim lo_Root As XmlElement
    Dim lo_Element As XmlElement

    lo_Root = doc.CreateElement("UIData")

    '/////////////////////////////////////////////////////////////////////////////
    'All States
    '/////////////////////////////////////////////////////////////////////////////
    lo_Element = doc.CreateElement("Rate")
    ' "0.00####" prints at least two and at most six decimals, so a rate of 2.7 shows as "2.70"
    ' and 0.123456 keeps all six digits.
    lo_Element.InnerText = Format(totals.DedData(ID).Rate, "0.00####")
    lo_Root.AppendChild(lo_Element)

    lo_Element = doc.CreateElement("Wagebase")
    lo_Element.InnerText = Format(totals.DedData(ID).Wagebase, "0.00")
    lo_Root.AppendChild(lo_Element)

    lo_Element = doc.CreateElement("SubjectWages")
    lo_Element.InnerText = Format(totals.DedData(ID).Subject, "0.00")
    lo_Root.AppendChild(lo_Element)

    lo_Element = doc.CreateElement("ExcessWages")
    ' Excess is subject wages minus the taxable pot, not clamped here. A subject of 12000 and a
    ' pot of 7000 give "5000.00".
    lo_Element.InnerText = Format((totals.DedData(ID).Subject - totals.DedData(ID).Pot), "0.00")
    lo_Root.AppendChild(lo_Element)

    lo_Element = doc.CreateElement("TaxableWages")
    lo_Element.InnerText = Format(totals.DedData(ID).Pot, "0.00")
    lo_Root.AppendChild(lo_Element)

    lo_Element = doc.CreateElement("TaxDue")
    lo_Element.InnerText = Format(totals.DedData(ID).Amount, "0.00")
    lo_Root.AppendChild(lo_Element)

    '/////////////////////////////////////////////////////////////////////////////
    'State Dependant
    '/////////////////////////////////////////////////////////////////////////////
    Select Case as_State
      Case "AL"
        Dim lnID As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.AlEsa, "AL")
        lo_Element = doc.CreateElement("ESARate")
        lo_Element.InnerText = Format(totals.DedData(lnID).Rate, "0.00####")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("ESATaxDue")
        lo_Element.InnerText = Format(totals.DedData(lnID).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)

      Case "AZ"
        ' The job training figure is the amount of the Fit-anchored deduction for AZ.
        Dim lnID As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.Fit, "AZ")
        lo_Element = doc.CreateElement("JobTrainingTax")
        lo_Element.InnerText = Format(totals.DedData(lnID).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)

      Case "DC"
        Dim lnIdAa As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.Aa, "DC")
        lo_Element = doc.CreateElement("AARate")
        lo_Element.InnerText = Format(totals.DedData(lnIdAa).Rate, "0.00####")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("AATaxDue")
        lo_Element.InnerText = Format(totals.DedData(lnIdAa).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)

      Case "KY"
        lo_Element = doc.CreateElement("SCUFTaxDue")
        ' KY always reports a zero SCUF amount.
        lo_Element.InnerText = Format(0, "0.00")
        lo_Root.AppendChild(lo_Element)

      Case "IA"
        Dim lnIdReserve As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.IaReserve, "IA")
        lo_Element = doc.CreateElement("ReserveRate")
        lo_Element.InnerText = Format(totals.DedData(lnIdReserve).Rate, "0.00####")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("ReserveAmount")
        lo_Element.InnerText = Format(totals.DedData(lnIdReserve).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)

        Dim lnIdSurcharge As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.IaSurcharge, "IA")
        lo_Element = doc.CreateElement("SurchargeRate")
        lo_Element.InnerText = Format(totals.DedData(lnIdSurcharge).Rate, "0.00")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("SurchargeAmount")
        lo_Element.InnerText = Format(totals.DedData(lnIdSurcharge).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)

      Case "MA"
        Dim lnIDWtf As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.Mswtf, "MA")
        lo_Element = doc.CreateElement("WTFRate")
        lo_Element.InnerText = Format(totals.DedData(lnIDWtf).Rate, "0.00####")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("WTFTaxDue")
        lo_Element.InnerText = Format(totals.DedData(lnIDWtf).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)

      Case "NJ"
        ' NJ combines six employer-side deductions into one rate and computes the tax from the
        ' unemployment pot. It also reports disability and family leave as a second rate applied
        ' to the disability pot.
        Dim lnEmployerId As Integer = _
          clsCoDed.GetId(Support.cEnum.DedAnchor.Sui, "NJ")
        Dim lnIdNjWf As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.NjWf, "NJ")
        Dim lnIdNjWorker As Integer = _
          clsCoDed.GetId(Support.cEnum.DedAnchor.NjEmployeeTr, "NJ")
        Dim lnIdNjEmployerTr As Integer = _
          clsCoDed.GetId(Support.cEnum.DedAnchor.NjEmployerTr, "NJ")
        Dim lnIdOther As Integer = _
          clsCoDed.GetId(Support.cEnum.DedAnchor.NjOtherReserve, "NJ")
        Dim lnIdRecession As Integer = _
          clsCoDed.GetId(Support.cEnum.DedAnchor.NjRecessionReserve, "NJ")
        Dim lnIdDi As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.NjDi, "NJ")
        Dim lnIdFli As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.NjFli, "NJ")
        Dim rate As Decimal
        Dim combinedTax As Decimal

        lo_Element = doc.CreateElement("DITaxableWages")
        lo_Element.InnerText = Format(totals.DedData(lnIdDi).Pot, "0.00")
        lo_Root.AppendChild(lo_Element)

        '*****************************************************
        'combined rate and tax
        '*****************************************************
        rate = totals.DedData(lnEmployerId).Rate + totals.DedData(lnIdNjWf).Rate + _
          totals.DedData(lnIdNjWorker).Rate + totals.DedData(lnIdNjEmployerTr).Rate + _
          totals.DedData(lnIdOther).Rate + totals.DedData(lnIdRecession).Rate

        lo_Element = doc.CreateElement("CombinedRate")
        lo_Element.InnerText = Format(rate, "0.00####")
        lo_Root.AppendChild(lo_Element)

        ' Round's second argument is passed as given. The result is formatted to two decimals.
        combinedTax = Support.cGen.Round(totals.DedData(lnEmployerId).Pot * (rate / 100), 1)
        lo_Element = doc.CreateElement("CombinedTaxDue")
        lo_Element.InnerText = Format(combinedTax, "0.00")
        lo_Root.AppendChild(lo_Element)

        '*****************************************************
        'disability rate and tax
        '*****************************************************
        rate = totals.DedData(lnIdDi).Rate + totals.DedData(lnIdFli).Rate
        lo_Element = doc.CreateElement("DIRate")
        lo_Element.InnerText = Format(rate, "0.00####")
        lo_Root.AppendChild(lo_Element)

        combinedTax = Support.cGen.Round(totals.DedData(lnIdDi).Pot * (rate / 100), 1)
        lo_Element = doc.CreateElement("DITaxDue")
        lo_Element.InnerText = Format(combinedTax, "0.00")
        lo_Root.AppendChild(lo_Element)


      Case "SC"
        Dim lnID As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.ScEr, "SC")
        lo_Element = doc.CreateElement("CARate")
        lo_Element.InnerText = Format(totals.DedData(lnID).Rate, "0.00####")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("CATaxDue")
        lo_Element.InnerText = Format(totals.DedData(lnID).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)
      Case "SD"
        ' SD reads its investment fee deduction by the state argument rather than a literal code.
        ' Its second TaxDue element is the unemployment amount plus the fee, and it follows the
        ' common TaxDue already appended above.
        Dim lnID As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.InvestmentFee, as_State)
        lo_Element = doc.CreateElement("InvestmentFeeRate")
        lo_Element.InnerText = Format(totals.DedData(lnID).Rate, "0.00####")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("InvestmentFeeTaxDue")
        lo_Element.InnerText = Format(totals.DedData(lnID).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("TaxDue")
        lo_Element.InnerText = Format(totals.DedData(ID).Amount + totals.DedData(lnID).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)
      Case "TN"
        Dim lnID As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.JsRf, "TN")
        lo_Element = doc.CreateElement("JobSkillsFeeRate")
        lo_Element.InnerText = Format(totals.DedData(lnID).Rate, "0.00####")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("JobSkillsFeeTaxDue")
        lo_Element.InnerText = Format(totals.DedData(lnID).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)

      Case "WA"
        ' WA adds its EAF deduction and a SubTotal equal to the unemployment amount plus the EAF
        ' amount.
        Dim lnID As Integer = clsCoDed.GetId(Support.cEnum.DedAnchor.WaEaf, "WA")
        lo_Element = doc.CreateElement("EAFRate")
        lo_Element.InnerText = Format(totals.DedData(lnID).Rate, "0.00####")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("EAFTaxDue")
        lo_Element.InnerText = Format(totals.DedData(lnID).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)

        lo_Element = doc.CreateElement("SubTotal")
        lo_Element.InnerText = _
          Format(totals.DedData(ID).Amount + totals.DedData(lnID).Amount, "0.00")
        lo_Root.AppendChild(lo_Element)

    End Select

    Return (lo_Root)
  End Function

  ''' <summary>
  ''' Builds WHData with the three monthly income tax totals and their sum for the quarter of the
  ''' period end. GetIncomeTaxData does the querying.
  ''' </summary>
  Friend Shared Function XML_WHData(ByVal doc As XmlDocument, ByVal as_State As String) As XmlElement
    Dim total() As Decimal = {0, 0, 0, 0}
    Dim quarter As Integer = Nothing
    Dim lo_Total As XmlElement
    Dim lo_Month As XmlElement

    quarter = Support.cGen.Quarter(go_RpController.DateEnd)
    lo_Total = doc.CreateElement("WHData")
    ' The returned four-slot array replaces the initial zeros; slot 3 is already the sum.
    total = GetIncomeTaxData(quarter, as_State)

    lo_Month = doc.CreateElement("Month1")
    lo_Month.InnerText = Format(total(0), "0.00")
    lo_Total.AppendChild(lo_Month)

    lo_Month = doc.CreateElement("Month2")
    lo_Month.InnerText = Format(total(1), "0.00")
    lo_Total.AppendChild(lo_Month)

    lo_Month = doc.CreateElement("Month3")
    lo_Month.InnerText = Format(total(2), "0.00")
    lo_Total.AppendChild(lo_Month)

    lo_Month = doc.CreateElement("Total")
    lo_Month.InnerText = Format(total(3), "0.00")
    lo_Total.AppendChild(lo_Month)

    Return (lo_Total)
  End Function

  ''' <summary>
  ''' Builds UIAdjustments holding fixed default values per state: "0.00" for amounts and text
  ''' defaults for NJ. A state without a case returns an empty element.
  ''' </summary>
  Friend Shared Function XML_UIAdjustments(ByVal doc As XmlDocument, ByVal as_State As String) As XmlElement
    Dim parent As XmlElement = doc.CreateElement("UIAdjustments")
    Dim child As XmlElement

    Select Case as_State
      Case "AL"
        child = doc.CreateElement("Credit")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("NetTax")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Interest")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Penalty")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountDue")
        child.InnerText = "0.00"
        parent.AppendChild(child)

      Case "IL"
        child = doc.CreateElement("Interest")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Penalty")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Underpayment")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Overpayment")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountDue")
        child.InnerText = "0.00"
        parent.AppendChild(child)

      Case "KY"
        child = doc.CreateElement("Interest")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Penalty")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("PriorAmount")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountDue")
        child.InnerText = "0.00"
        parent.AppendChild(child)

      Case "MD"
        child = doc.CreateElement("Interest")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Penalty")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Balance")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Credit")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountDue")
        child.InnerText = "0.00"
        parent.AppendChild(child)

      Case "NC"
        child = doc.CreateElement("Interest0")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Penalty0")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Penalty1")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountDue")
        child.InnerText = "0.00"
        parent.AppendChild(child)

      Case "NJ"
        ' NJ's defaults are text and a count rather than amounts, and the element name is spelled
        ' as shown; a consumer looking for the child has to match that spelling.
        child = doc.CreateElement("DisabiltyPlan")
        child.InnerText = "S"
        parent.AppendChild(child)

        child = doc.CreateElement("PrivatePlanWorkers")
        child.InnerText = "0"
        parent.AppendChild(child)

        child = doc.CreateElement("OverpaymentOption")
        child.InnerText = "Refund"
        parent.AppendChild(child)

      Case "OH"
        child = doc.CreateElement("Forfeiture")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Interest")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountDue")
        child.InnerText = "0.00"
        parent.AppendChild(child)

      Case "SC"
        child = doc.CreateElement("Interest")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Penalty")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Credit")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountDue")
        child.InnerText = "0.00"
        parent.AppendChild(child)

      Case "SD"
        child = doc.CreateElement("Adjustment")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Interest0")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Penalty0")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Penalty1")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountDue")
        child.InnerText = "0.00"
        parent.AppendChild(child)

      Case "VA"
        child = doc.CreateElement("Balance")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Interest")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Penalty")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountDue")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Enclosed")
        child.InnerText = "0.00"
        parent.AppendChild(child)

      Case "WA"
        ' Every WA child, the officer count included, is written as "0.00".
        child = doc.CreateElement("OfficerExemptAmount")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("NumberOfExemptOfficers")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("LatePaymentPenalty")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("Interest")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("LateReportPenalty")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("PriorBalance")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountDue")
        child.InnerText = "0.00"
        parent.AppendChild(child)

        child = doc.CreateElement("AmountRemitted")
        child.InnerText = "0.00"
        parent.AppendChild(child)


    End Select

    Return (parent)
  End Function

  ''' <summary>
  ''' Lays out the unemployment wage list as Page1, Page2, and so on, each holding Employee lines
  ''' followed by page totals. It then adds GrandTotals and, on request, monthly employee counts.
  ''' Employees come from GetEmList in its order, and each one's figures come from GetWageListData
  ''' without withholding. Page length depends on the state, with a separate limit for the first
  ''' page.
  ''' </summary>
  Friend Shared Function XML_UIWageList(ByVal doc As XmlDocument, ByVal as_State As String, _
Optional ByVal ab_GetMonthlyEmployment As Boolean = False) As XmlElement
    Dim quarter As Integer = Support.cGen.Quarter(go_RpController.DateEnd)
    Dim countMonth1 As Integer = 0
    Dim countMonth2 As Integer = 0
    Dim countMonth3 As Integer = 0
    ' Quarter is 0 to 3, so these are calendar months 1 to 12. For quarter 1 they are 4, 5 and 6,
    ' the positions tested in each employee's MonthlyEmployment string.
    Dim month1 As Integer = (quarter * 3) + 1
    Dim month2 As Integer = (quarter * 3) + 2
    Dim month3 As Integer = (quarter * 3) + 3
    Dim loRoot As XmlElement
    Dim loTopElement As XmlElement
    Dim loLineElement As XmlElement
    Dim loSection As XmlElement
    Dim nextPage As Integer
    Dim llWageBuff As Decimal
    Dim llTaxableWagesBuff As Decimal
    Dim llTotalWagesBuff As Decimal
    Dim llTotalTaxableWagesBuff As Decimal
    Dim llTotalUiWages As Decimal
    Dim llTotalTaxableWages As Decimal
    Dim llWeeksBuff As Decimal
    Dim ln_IdUI As Integer
    Dim lb_SectNew As Boolean
    Dim lb_IsDirty As Boolean
    Dim lo_EmItem As EmItemType
    Dim loData As RpWageListDataType
    Dim lnMaxLinePerSect As Integer
    Dim lnMaxLinePerSectFirst As Integer
    Dim lnMaxLine As Integer
    Dim loEmList As ArrayList
    Dim lnEmployeeCount As Integer

    countMonth1 = 0
    countMonth2 = 0
    countMonth3 = 0

    loRoot = doc.CreateElement("UIWageList")

    loEmList = GetEmList()
    ln_IdUI = clsCoDed.GetId(Support.cEnum.DedAnchor.Sui, as_State)
    nextPage = 0

    lb_SectNew = True
    lb_IsDirty = False

    ' An empty employee list still produces one page, Page1, so the output always has at least one
    ' page. It is marked dirty so the code after the loop closes it with zero totals.
    If loEmList.Count = 0 Then
      nextPage += 1
      loSection = doc.CreateElement("Page" & nextPage)
      lb_IsDirty = True
    Else
      For Each lo_EmItem In loEmList
        ' A new page resets the line counter and the page totals. The grand totals llTotalUiWages
        ' and llTotalTaxableWages run across all pages.
        If lb_SectNew Then
          nextPage += 1
          lnMaxLine = 0
          llTotalWagesBuff = 0
          llTotalTaxableWagesBuff = 0
          loSection = doc.CreateElement("Page" & nextPage)
          lb_SectNew = False
        End If

        ' An employee can be counted in any or all of the three months, depending on the
        ' MonthlyEmployment bits.
        If Support.cGen.BitCheck(lo_EmItem.MonthlyEmployment, month1) Then
          countMonth1 += 1
        End If
        If Support.cGen.BitCheck(lo_EmItem.MonthlyEmployment, month2) Then
          countMonth2 += 1
        End If
        If Support.cGen.BitCheck(lo_EmItem.MonthlyEmployment, month3) Then
          countMonth3 += 1
        End If

        loLineElement = doc.CreateElement("Employee")

        'SSAN
        loTopElement = doc.CreateElement("SSAN")
        loTopElement.InnerText = lo_EmItem.SSAN
        loLineElement.AppendChild(loTopElement)

        'first
        loTopElement = doc.CreateElement("FirstName")
        loTopElement.InnerText = lo_EmItem.FirstName
        loLineElement.AppendChild(loTopElement)

        'middle
        loTopElement = doc.CreateElement("MiddleName")
        loTopElement.InnerText = lo_EmItem.MiddleName
        loLineElement.AppendChild(loTopElement)

        'last
        loTopElement = doc.CreateElement("LastName")
        loTopElement.InnerText = lo_EmItem.LastName
        loLineElement.AppendChild(loTopElement)

        ' Only WA lines carry the name suffix.
        Select Case as_State
          Case "WA"
            'suffix
            loTopElement = doc.CreateElement("Suffix")
            loTopElement.InnerText = lo_EmItem.Suffix
            loLineElement.AppendChild(loTopElement)
        End Select

        'switches
        loTopElement = doc.CreateElement("Switches")
        loTopElement.InnerText = lo_EmItem.Switches
        loLineElement.AppendChild(loTopElement)

        'UI Wage
        loData = GetWageListData(ln_IdUI, lo_EmItem.IdEm, False)

        loTopElement = doc.CreateElement("UIWages")
        Select Case as_State
          ' MD wages are rounded with Round.Up and written with CStr instead of the two-decimal
          ' format. The rounded value also flows into the page and grand totals.
          Case "MD"
            llWageBuff = Support.cGen.Round(loData.SubjectWages, Support.cEnum.Round.Up)
            loTopElement.InnerText = CStr(llWageBuff)
          Case Else
            llWageBuff = loData.SubjectWages
            loTopElement.InnerText = Format(llWageBuff, "0.00")
        End Select
        loLineElement.AppendChild(loTopElement)

        Select Case as_State
          ' NJ lines add the employee's weeks rounded with Round.Up; WA lines add hours rounded
          ' the same way. Both use llWeeksBuff as scratch.
          Case "NJ"
            'weeks
            loTopElement = doc.CreateElement("Weeks")
            llWeeksBuff = Support.cGen.Round(loData.Weeks, Support.cEnum.Round.Up)
            loTopElement.InnerText = CStr(llWeeksBuff)
            loLineElement.AppendChild(loTopElement)

          ' IA and OK lines add taxable wages. These feed a page total and a grand total of their
          ' own.
          Case "IA", "OK"
            loTopElement = doc.CreateElement("UITaxableWages")
            llTaxableWagesBuff = loData.TaxableWages
            loTopElement.InnerText = Format(llTaxableWagesBuff, "0.00")
            loLineElement.AppendChild(loTopElement)
            'totalling
            llTotalTaxableWagesBuff += llTaxableWagesBuff
            llTotalTaxableWages += llTaxableWagesBuff
          Case "WA"
            'Hours
            loTopElement = doc.CreateElement("Hours")
            llWeeksBuff = Support.cGen.Round(loData.Hours, Support.cEnum.Round.Up)
            loTopElement.InnerText = CStr(llWeeksBuff)
            loLineElement.AppendChild(loTopElement)
        End Select

        'totalling
        llTotalWagesBuff += llWageBuff
        llTotalUiWages += llWageBuff
        loSection.AppendChild(loLineElement)
        ' Dirty means the current page holds lines that no closing step has appended yet.
        lb_IsDirty = True

        '*****************************************************
        'page and grand totals buff assignment
        '*****************************************************
        Select Case as_State
          ' The table sets the first-page and later-page line limits. A state missing from the
          ' table leaves both at 0, so the test below closes a page after every employee.
          Case "AL"
            lnMaxLinePerSectFirst = 18
            lnMaxLinePerSect = 18
          Case "AZ"
            lnMaxLinePerSectFirst = 19
            lnMaxLinePerSect = 19
          Case "DC"
            lnMaxLinePerSectFirst = 26
            lnMaxLinePerSect = 26
          Case "FL"
            lnMaxLinePerSectFirst = 5
            lnMaxLinePerSect = 19
          Case "KY"
            lnMaxLinePerSectFirst = 5
            lnMaxLinePerSect = 25
          Case "IA"
            lnMaxLinePerSectFirst = 9
            lnMaxLinePerSect = 26
          Case "IL"
            lnMaxLinePerSectFirst = 37
            lnMaxLinePerSect = 18
          Case "LA"
            lnMaxLinePerSectFirst = 12
            lnMaxLinePerSect = 20
          Case "MA"
            lnMaxLinePerSectFirst = 21
            lnMaxLinePerSect = 23
          Case "MD"
            lnMaxLinePerSectFirst = 22
            lnMaxLinePerSect = 22
          Case "MI"
            lnMaxLinePerSectFirst = 20
            lnMaxLinePerSect = 20
          Case "MO"
            lnMaxLinePerSectFirst = 9
            lnMaxLinePerSect = 21
          Case "NC"
            lnMaxLinePerSectFirst = 10
            lnMaxLinePerSect = 22
          Case "NJ"
            lnMaxLinePerSectFirst = 25
            lnMaxLinePerSect = 25
          Case "OK"
            lnMaxLinePerSectFirst = 20
            lnMaxLinePerSect = 37
          Case "SC"
            lnMaxLinePerSectFirst = 11
            lnMaxLinePerSect = 23
          Case "SD"
            lnMaxLinePerSectFirst = 10
            lnMaxLinePerSect = 15
          Case "TN"
            lnMaxLinePerSectFirst = 9
            lnMaxLinePerSect = 24
          Case "VA"
            lnMaxLinePerSectFirst = 20
            lnMaxLinePerSect = 20
          Case "WA"
            lnMaxLinePerSectFirst = 6
            lnMaxLinePerSect = 6
        End Select

        lnMaxLine += 1
        lnEmployeeCount += 1
        ' A page closes when its line count reaches the limit. With FL (5, then 19), 30 employees
        ' fill Page1 with 5, Page2 with 19 and Page3 with 6, and the last page is closed after the
        ' loop.
        If (nextPage = 1 And lnMaxLine >= lnMaxLinePerSectFirst) _
          Or (nextPage > 1 And lnMaxLine >= lnMaxLinePerSect) Then
          'page totals
          loTopElement = doc.CreateElement("UIWages")

          Select Case as_State
            Case "MD"
              loTopElement.InnerText = CStr(llTotalWagesBuff)
            Case Else
              loTopElement.InnerText = Format(llTotalWagesBuff, "0.00")
          End Select

          loSection.AppendChild(loTopElement)

          Select Case as_State
            ' MA and NJ pages also report how many lines the page holds.
            Case "MA", "NJ"
              loTopElement = doc.CreateElement("EmployeeCount")
              loTopElement.InnerText = CStr(lnMaxLine)
              loSection.AppendChild(loTopElement)
            Case "IA", "OK"
              loTopElement = doc.CreateElement("UITaxableWages")
              loTopElement.InnerText = Format(llTotalTaxableWagesBuff, "0.00")
              loSection.AppendChild(loTopElement)
          End Select


          loRoot.AppendChild(loSection)

          ' Clearing dirty here and setting a new section pending means a page that filled exactly
          ' is not appended a second time after the loop.
          lb_IsDirty = False
          lb_SectNew = True
        End If
      Next
    End If

    'logic that keeps it from duplicating the last page

    If lb_IsDirty Then
      loTopElement = doc.CreateElement("UIWages")

      Select Case as_State
        Case "MD"
          loTopElement.InnerText = CStr(llTotalWagesBuff)
        Case Else
          loTopElement.InnerText = Format(llTotalWagesBuff, "0.00")
      End Select

      loSection.AppendChild(loTopElement)

      Select Case as_State
        Case "MA", "NJ"
          loTopElement = doc.CreateElement("EmployeeCount")
          loTopElement.InnerText = CStr(lnMaxLine)
          loSection.AppendChild(loTopElement)
        Case "IA", "OK"
          loTopElement = doc.CreateElement("UITaxableWages")
          loTopElement.InnerText = Format(llTotalTaxableWagesBuff, "0.00")
          loSection.AppendChild(loTopElement)
      End Select

      loRoot.AppendChild(loSection)

    End If

    'grand totals
    loSection = doc.CreateElement("GrandTotals")
    loTopElement = doc.CreateElement("Pages")
    ' Pages is the number of Page elements created, which is 1 for an empty list.
    loTopElement.InnerText = CStr(nextPage)
    loSection.AppendChild(loTopElement)

    loTopElement = doc.CreateElement("UIWages")

    Select Case as_State
      Case "MD"
        loTopElement.InnerText = CStr(llTotalUiWages)
      Case Else
        loTopElement.InnerText = Format(llTotalUiWages, "0.00")
    End Select

    loSection.AppendChild(loTopElement)

    Select Case as_State
      Case "IA", "OK"
        loTopElement = doc.CreateElement("UITaxableWages")
        loTopElement.InnerText = Format(llTotalTaxableWages, "0.00")
        loSection.AppendChild(loTopElement)
    End Select

    loTopElement = doc.CreateElement("EmployeeCount")
    ' The grand employee count is every listed employee. The page EmployeeCount for MA and NJ
    ' counts only that page's lines.
    loTopElement.InnerText = CStr(lnEmployeeCount)
    loSection.AppendChild(loTopElement)

    loRoot.AppendChild(loSection)

    ' Optional monthly counts reuse the tallies made during paging, so no second employee query is
    ' needed.
    If ab_GetMonthlyEmployment Then
      loSection = doc.CreateElement("NumberOfEmployees")
      loTopElement = doc.CreateElement("Month1")
      loTopElement.InnerText = CStr(countMonth1)
      loSection.AppendChild(loTopElement)

      loTopElement = doc.CreateElement("Month2")
      loTopElement.InnerText = CStr(countMonth2)
      loSection.AppendChild(loTopElement)

      loTopElement = doc.CreateElement("Month3")
      loTopElement.InnerText = CStr(countMonth3)
      loSection.AppendChild(loTopElement)

      loRoot.AppendChild(loSection)

    End If

    Return (loRoot)
  End Function

  ''' <summary>
  ''' Counts employees from GetEmList with the month bits set for each month of the period's
  ''' quarter, as XML_UIWageList does. It also adds a Total that sums the three counts, so an
  ''' employee present in all three months adds 3. Counts of 5, 6 and 4 give a Total of 15.
  ''' </summary>
  Friend Shared Function XML_UINumberOfEmployees(ByVal doc As XmlDocument, ByVal as_State As String) As XmlElement
    Dim quarter As Integer = Support.cGen.Quarter(go_RpController.DateEnd)
    Dim countMonth1 As Integer
    Dim countMonth2 As Integer
    Dim countMonth3 As Integer
    Dim month1 As Integer
    Dim month2 As Integer
    Dim month3 As Integer
    Dim lo_EmItem As EmItemType
    Dim lo_Element As XmlElement
    Dim lo_Root As XmlElement

    countMonth1 = 0
    countMonth2 = 0
    countMonth3 = 0
    month1 = (quarter * 3) + 1
    month2 = (quarter * 3) + 2
    month3 = (quarter * 3) + 3

    ' This runs the full employee query again, separate from any call XML_UIWageList makes.
    Dim loEmList As ArrayList = GetEmList()

    For Each lo_EmItem In loEmList
      If Support.cGen.BitCheck(lo_EmItem.MonthlyEmployment, month1) Then
        countMonth1 += 1
      End If
      If Support.cGen.BitCheck(lo_EmItem.MonthlyEmployment, month2) Then
        countMonth2 += 1
      End If
      If Support.cGen.BitCheck(lo_EmItem.MonthlyEmployment, month3) Then
        countMonth3 += 1
      End If
    Next

    lo_Root = doc.CreateElement("NumberOfEmployees")

    lo_Element = doc.CreateElement("Month1")
    lo_Element.InnerText = CStr(countMonth1)
    lo_Root.AppendChild(lo_Element)

    lo_Element = doc.CreateElement("Month2")
    lo_Element.InnerText = CStr(countMonth2)
    lo_Root.AppendChild(lo_Element)

    lo_Element = doc.CreateElement("Month3")
    lo_Element.InnerText = CStr(countMonth3)
    lo_Root.AppendChild(lo_Element)

    lo_Element = doc.CreateElement("Total")
    lo_Element.InnerText = CStr(countMonth1 + countMonth2 + countMonth3)
    lo_Root.AppendChild(lo_Element)

    Return (lo_Root)
  End Function

#End Region

#Region " Structures "

  ''' <summary>
  ''' One row of GetEmList. MonthlyEmployment is the string whose month positions BitCheck tests;
  ''' Prefix is never filled by GetEmList.
  ''' </summary>
  Friend Structure EmItemType
    Dim IdEm As Integer
    Dim Prefix As String
    Dim FirstName As String
    Dim MiddleName As String
    Dim LastName As String
    Dim Suffix As String
    Dim SSAN As String
    Dim Sex As String
    Dim MonthlyEmployment As String
    Dim Switches As String
  End Structure

  ''' <summary>
  ''' Per-employee totals from GetWageListData. ExemptWages is total minus subject plus flagged
  ''' deductions; ExcessWages and ExcessSubjectWages are clamped at 0; WHPot sums only paired
  ''' withholding rows.
  ''' </summary>
  Public Structure RpWageListDataType
    Dim TotalWages As Decimal
    Dim ExcessWages As Decimal
    Dim SubjectWages As Decimal
    Dim ExcessSubjectWages As Decimal
    Dim TaxableWages As Decimal
    Dim ExemptWages As Decimal
    Dim Hours As Decimal
    Dim Weeks As Decimal
    Dim UIRate As Decimal
    Dim UITotalTax As Decimal
    Dim WHPot As Decimal
    Dim WHAmount As Decimal
    Dim Tips As Decimal
  End Structure

#End Region

End Class
